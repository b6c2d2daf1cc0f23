SELECT "U_CNPJ", "U_CPF", "Code" FROM "@LORLEZA_CTE_AUTXML" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
