SELECT "Code", "U_xCampo", "U_xTexto", "U_DocEntry", "U_ObjType" FROM "@LORLEZA_CTE_OBSCONT" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
