SELECT "Code", "U_cUnid", "U_tpMed", "U_qCarga", "U_DocEntry", "U_ObjType" FROM "@LORLEZA_CTE_INFQ" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
