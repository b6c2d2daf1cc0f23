SELECT T4."DocEntry" AS "Documento", '{1}' AS "Tabela",
       MAX(CASE WHEN T."Name" LIKE 'PIS%' THEN T4."TaxRate" ELSE 0 END) AS "Alíquota PIS",
       SUM(CASE WHEN T."Name" LIKE 'PIS%' THEN T4."TaxSum" ELSE 0 END) AS "VL_PIS",
       MAX(CASE WHEN T."Name" LIKE 'COFINS%' THEN T4."TaxRate" ELSE 0 END) AS "Alíquota COFINS",
       SUM(CASE WHEN T."Name" LIKE 'COFINS%' THEN T4."TaxSum" ELSE 0 END) AS "VL_COFINS",
       MAX(CASE WHEN T."Name" LIKE 'IR%' THEN T4."TaxRate" ELSE 0 END) AS "Alíquota IRRF",
       SUM(CASE WHEN T."Name" LIKE 'IR%' THEN T4."TaxSum" ELSE 0 END) AS "VL_IRRF_RET",
       MAX(CASE WHEN T."Name" LIKE 'CSLL%' THEN T4."TaxRate" ELSE 0 END) AS "Alíquota CSLL",
       SUM(CASE WHEN T."Name" LIKE 'CSLL%' THEN T4."TaxSum" ELSE 0 END) AS "VL_CSLL_RET",
       MAX(CASE WHEN T."Name" LIKE 'INSS%' THEN T4."TaxRate" ELSE 0 END) AS "Alíquota INSS",
       SUM(CASE WHEN T."Name" LIKE 'INSS%' THEN T4."TaxSum" ELSE 0 END) AS "VL_INSS_RET"
FROM "{1}4" T4
INNER JOIN "OSTT" T ON T."AbsId" = T4."StaType"
WHERE T4."DocEntry" = {0}
GROUP BY T4."DocEntry"
