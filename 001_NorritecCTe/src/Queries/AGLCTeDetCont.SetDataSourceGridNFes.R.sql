SELECT "U_chCte", "U_unidRat", "U_CodeDetCont", "Code" FROM "@LORLEZA_CTE_AQ_INFNFE" WHERE "U_CodeDetCont" = '{0}' ORDER BY "Code"
