SELECT "Code", "U_nLacre" FROM "@LORLEZA_CTE_LACUNIDTRAN" WHERE COALESCE("U_CodeUT", '') = '{0}' AND "U_CodeUC" = '{1}' ORDER BY "Code"
