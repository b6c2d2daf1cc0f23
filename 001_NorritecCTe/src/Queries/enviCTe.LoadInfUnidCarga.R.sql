SELECT "Code", "U_tpUnidCarga", "U_idUnidCarga", "U_qtdRat" FROM "@LORLEZA_CTE_INFUNIDCARG" WHERE "U_CodeDoc" = '{0}' AND "U_ModDoc" = '{1}' AND COALESCE("U_CodeUT", '') = '{2}' ORDER BY "Code"
