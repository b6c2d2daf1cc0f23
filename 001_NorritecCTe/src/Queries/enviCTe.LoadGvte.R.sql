SELECT DISTINCT "U_chave" AS "U_Chave" FROM "@LORLEZA_CTE_INFGTVE" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "U_chave"
