SELECT "U_cUnidPara", "U_tpMed" FROM "@LORLEZA_CTE_UN_DE_PARA" WHERE "U_cUnidDe" = '{0}'
