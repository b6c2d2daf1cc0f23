SELECT "U_xBalsa", "Code" FROM "@LORLEZA_CTE_BALSA" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
