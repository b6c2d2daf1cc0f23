SELECT "U_tpUnidTransp", "U_idUnidTransp", "U_qtdRat", "U_CodeDoc", "U_ModDoc", "Code" FROM "@LORLEZA_CTE_INFUNIDTRAN" WHERE "U_CodeDoc" = '{0}' AND "U_ModDoc" = '{1}' ORDER BY "Code"
