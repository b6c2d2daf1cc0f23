SELECT "Code" FROM "@LORLEZA_CTE_COMP" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' AND "U_xNome" = '{2}'
