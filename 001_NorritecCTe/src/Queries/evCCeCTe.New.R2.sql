SELECT "Code", "U_tpAmb", "U_chCTe", "U_nSeqEvento", "U_DocEntry", "U_ObjType" FROM "@LORLEZA_CTE_EVCCECTE" WHERE "Code" = '{0}'
