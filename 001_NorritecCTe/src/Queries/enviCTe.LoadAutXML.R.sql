SELECT "Code", "U_CNPJ", "U_CPF", "U_DocEntry", "U_ObjType" FROM "@LORLEZA_CTE_AUTXML" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
