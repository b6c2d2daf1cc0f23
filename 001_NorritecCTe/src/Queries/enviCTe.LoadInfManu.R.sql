SELECT "Code", "U_cInfManu", "U_DocEntry", "U_ObjType" FROM "@LORLEZA_CTE_INFMANU" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
