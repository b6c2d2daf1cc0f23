SELECT I."Code", I."U_nProt", I."U_nProtIE", I."U_tpEvento", COALESCE(R."U_cStat", 0) AS "U_cStat"
FROM "@LORLEZA_CTE_INFINSUC" I
LEFT JOIN "@LORLEZA_CTE_RETEVECTE" R ON R."Code" = I."U_CodeRetEveCte"
WHERE I."U_DocEntry" = {0} AND I."U_ObjType" = '{1}'
ORDER BY I."U_nSeqEvento" DESC, I."Code" DESC
