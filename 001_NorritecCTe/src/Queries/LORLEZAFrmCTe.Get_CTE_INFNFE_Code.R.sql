SELECT "Code" FROM "@LORLEZA_CTE_INFNFE" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' AND "U_chave" = '{2}'
