SELECT "Code", "U_RNTRC", "U_dPrev", "U_lota", "U_CIOT", "U_DocEntry", "U_ObjType" FROM "@LORLEZA_CTE_RODO" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
