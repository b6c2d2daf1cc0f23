SELECT "U_xSolic", "U_CNPJPAA", "U_SignatureValue", "U_Modulus", "U_Exponent", "Code" FROM "@LORLEZA_CTE_INFNFF" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
