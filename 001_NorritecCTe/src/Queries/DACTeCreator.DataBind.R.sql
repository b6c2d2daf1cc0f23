SELECT C."Code", C."U_nCont", L."U_nLacre", C."U_DocEntry", C."U_ObjType"
FROM "@LORLEZA_CTE_AQ_DETCONT" C
LEFT JOIN "@LORLEZA_CTE_AQ_LACRE" L ON L."U_CodeDetCont" = C."Code"
WHERE C."U_DocEntry" = {0} AND C."U_ObjType" = '{1}'
ORDER BY C."Code", L."Code"
