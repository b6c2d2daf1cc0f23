SELECT "Code", "U_xPass", "U_DocEntry", "U_ObjType" FROM "@LORLEZA_CTE_PASS" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
