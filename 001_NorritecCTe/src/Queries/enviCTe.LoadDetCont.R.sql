SELECT "Code", "U_nCont", "U_DocEntry", "U_ObjType" FROM "@LORLEZA_CTE_AQ_DETCONT" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
