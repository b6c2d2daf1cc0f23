SELECT "U_nLacre", "U_CodeDetCont", "Code" FROM "@LORLEZA_CTE_AQ_LACRE" WHERE "U_CodeDetCont" = '{0}' ORDER BY "Code"
