SELECT "U_serie", "U_nDoc", "U_unidRat", "U_CodeDetCont", "Code" FROM "@LORLEZA_CTE_AQ_INFNF" WHERE "U_CodeDetCont" = '{0}' ORDER BY "Code"
