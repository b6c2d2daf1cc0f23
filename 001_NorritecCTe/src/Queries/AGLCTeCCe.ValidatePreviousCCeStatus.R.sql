SELECT C."Code", COALESCE(R."U_cStat", 0) AS "cStat"
FROM "@LORLEZA_CTE_EVCCECTE" C
LEFT JOIN "@LORLEZA_CTE_RETEVECTE" R ON R."Code" = C."U_CodeRetEveCte"
WHERE C."U_DocEntry" = {0} AND C."U_ObjType" = '{1}' AND C."Code" <> '{2}'
ORDER BY C."U_nSeqEvento" DESC, C."Code" DESC
