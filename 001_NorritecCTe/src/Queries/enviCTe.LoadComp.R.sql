SELECT "Code", "U_xNome", "U_vComp", "U_nComp", "U_DocEntry", "U_ObjType" FROM "@LORLEZA_CTE_COMP" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
