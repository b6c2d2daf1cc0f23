SELECT "U_nLacre", "U_CodeUT", "U_CodeUC", "Code" FROM "@LORLEZA_CTE_LACUNIDTRAN" WHERE "U_CodeUT" = '{0}' AND COALESCE("U_CodeUC", '') IN ('', '*') ORDER BY "Code"
