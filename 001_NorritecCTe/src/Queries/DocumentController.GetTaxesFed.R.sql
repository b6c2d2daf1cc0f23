SELECT T4."DocEntry" AS "Documento", '{1}' AS "Tabela",
       MAX(CASE WHEN T."Name" LIKE 'PIS%' THEN T4."TaxRate" ELSE 0 END) AS "Alíquota PIS",
       SUM(CASE WHEN T."Name" LIKE 'PIS%' THEN T4."TaxSum" ELSE 0 END) AS "Valor PIS",
       MAX(CASE WHEN T."Name" LIKE 'COFINS%' THEN T4."TaxRate" ELSE 0 END) AS "Alíquota COFINS",
       SUM(CASE WHEN T."Name" LIKE 'COFINS%' THEN T4."TaxSum" ELSE 0 END) AS "Valor COFINS",
       MAX(CASE WHEN T."Name" LIKE 'IR%' THEN T4."TaxRate" ELSE 0 END) AS "Alíquota IRRF",
       SUM(CASE WHEN T."Name" LIKE 'IR%' THEN T4."TaxSum" ELSE 0 END) AS "Valor IRRF",
       MAX(CASE WHEN T."Name" LIKE 'CSLL%' THEN T4."TaxRate" ELSE 0 END) AS "Alíquota CSLL",
       SUM(CASE WHEN T."Name" LIKE 'CSLL%' THEN T4."TaxSum" ELSE 0 END) AS "Valor CSLL",
       MAX(CASE WHEN T."Name" LIKE 'INSS%' THEN T4."TaxRate" ELSE 0 END) AS "Alíquota INSS",
       SUM(CASE WHEN T."Name" LIKE 'INSS%' THEN T4."TaxSum" ELSE 0 END) AS "Valor INSS"
FROM "{1}4" T4
INNER JOIN "OSTT" T ON T."AbsId" = T4."StaType"
WHERE T4."DocEntry" = {0}
GROUP BY T4."DocEntry"
