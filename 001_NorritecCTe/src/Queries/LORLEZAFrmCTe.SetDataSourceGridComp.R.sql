SELECT "U_nComp", "U_xNome", "U_vComp", "Code" FROM "@LORLEZA_CTE_COMP" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
