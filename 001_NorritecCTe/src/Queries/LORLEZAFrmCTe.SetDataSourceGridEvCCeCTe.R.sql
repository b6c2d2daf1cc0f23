SELECT "U_tpAmb", "U_chCTe", "U_nSeqEvento", "U_CodeRetEveCte", "Code" FROM "@LORLEZA_CTE_EVCCECTE" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "U_nSeqEvento", "Code"
