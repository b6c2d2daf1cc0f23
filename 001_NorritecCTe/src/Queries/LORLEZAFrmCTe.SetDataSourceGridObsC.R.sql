SELECT "U_xCampo", "U_xTexto", "Code" FROM "@LORLEZA_CTE_OBSCONT" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
