SELECT "Code", "U_nONU", "U_qTotEmb", "U_qTotProd", "U_uniAP", "U_DocEntry", "U_ObjType" FROM "@LORLEZA_CTE_PERIAEREO" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
