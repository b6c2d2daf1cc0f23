SELECT "U_xUFPer", "Code" FROM "@LORLEZA_CTE_PERCUR" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
