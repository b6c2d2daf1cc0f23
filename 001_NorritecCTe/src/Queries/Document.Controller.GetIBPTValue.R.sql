SELECT {0} AS "Aliquota"
FROM "@LORLEZA_IBPT" T
INNER JOIN "ONCM" N ON N."NcmCode" = T."U_NCM_NBS"
INNER JOIN "OITM" I ON I."NCMCode" = N."AbsEntry"
WHERE I."ItemCode" = '{1}' AND T."U_UF" = '{2}'
