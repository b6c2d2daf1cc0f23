SELECT "U_CNPJ", "U_CPF", "U_IE", "U_UF", "U_xNome", "U_CardCode", "Code" FROM "@LORLEZA_CTE_EMIDOCANT" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
