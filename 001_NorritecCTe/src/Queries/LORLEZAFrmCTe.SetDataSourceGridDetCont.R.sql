SELECT "U_nCont", "Code" FROM "@LORLEZA_CTE_AQ_DETCONT" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
