SELECT "Code", "U_nLacre" FROM "@LORLEZA_CTE_AQ_LACRE" WHERE "U_CodeDetCont" = '{0}' ORDER BY "Code"
