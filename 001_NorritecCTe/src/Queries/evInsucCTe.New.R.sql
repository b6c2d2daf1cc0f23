SELECT "Code", "U_nProt", "U_nProtIE" FROM "@LORLEZA_CTE_INFINSUC" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' AND "U_tpEvento" = '{2}' ORDER BY "U_nSeqEvento" DESC, "Code" DESC
