SELECT "U_serie", "U_nOcc", "U_dEmi", "U_CNPJ", "U_cInt", "U_IE", "U_UF", "U_fone", "Code" FROM "@LORLEZA_CTE_OCC" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
