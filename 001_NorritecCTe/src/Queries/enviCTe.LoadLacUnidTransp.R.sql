SELECT "Code", "U_nLacre" FROM "@LORLEZA_CTE_LACUNIDTRAN" WHERE "U_CodeUT" = '{0}' AND COALESCE("U_CodeUC", '') = '{1}' ORDER BY "Code"
