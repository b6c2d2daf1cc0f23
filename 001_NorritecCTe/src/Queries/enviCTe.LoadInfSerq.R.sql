SELECT "Code", "U_DescServ", "U_qCarga", "U_DocEntry", "U_ObjType" FROM "@LORLEZA_CTE_INF_OS" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
