SELECT "Code", "U_chNFe", "U_nSeqEvento" FROM "@LORLEZA_CTE_INSUCNFE" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' AND "U_nSeqEvento" = '{2}' ORDER BY "Code"
