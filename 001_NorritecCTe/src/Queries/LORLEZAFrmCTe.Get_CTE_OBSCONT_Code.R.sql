SELECT "Code" FROM "@LORLEZA_CTE_OBSCONT" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' AND "U_xCampo" = '{2}'
