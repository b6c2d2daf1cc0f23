SELECT "U_xPass", "Code" FROM "@LORLEZA_CTE_PASS" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
