SELECT "Code", "U_vTar", "U_dIni", "U_dFim", "U_DocEntry", "U_ObjType" FROM "@LORLEZA_CTE_DUTO" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
