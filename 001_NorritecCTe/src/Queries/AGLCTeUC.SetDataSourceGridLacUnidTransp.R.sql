SELECT "U_nLacre", "U_CodeUT", "U_CodeUC", "Code" FROM "@LORLEZA_CTE_LACUNIDTRAN" WHERE "U_CodeUC" = '{0}' AND COALESCE("U_CodeUT", '') = '{1}' ORDER BY "Code"
