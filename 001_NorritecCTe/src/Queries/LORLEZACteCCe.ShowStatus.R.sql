SELECT R."Code", R."U_cStat", R."U_xMotivo", R."U_nRec" FROM "@LORLEZA_CTE_EVCCECTE" C INNER JOIN "@LORLEZA_CTE_RETEVECTE" R ON R."Code" = C."U_CodeRetEveCte" WHERE C."Code" = '{0}'
