SELECT T."Name" AS "Tipo de Imposto",
       COALESCE(100 - SUM(T4."BaseSum") * 100 / NULLIF(SUM(T1."LineTotal"), 0), 0) AS "Percentual de redução BC",
       SUM(T4."BaseSum") AS "Valor da BC", T4."TaxRate" AS "Alíquota", SUM(T4."TaxSum") AS "Valor do Imposto",
       SUM({2}) AS "Crédito Outorgado/Presumido"
FROM "{1}4" T4
INNER JOIN "OSTT" T ON T."AbsId" = T4."StaType"
LEFT JOIN "{1}1" T1 ON T1."DocEntry" = T4."DocEntry" AND T1."LineNum" = T4."LineNum"
WHERE T4."DocEntry" = {0}
GROUP BY T."Name", T4."TaxRate"
ORDER BY T."Name", T4."TaxRate"
