SELECT T."Name" AS "Tipo de Imposto", ICMS_UFDEST."TaxRate" AS "Alíquota", ICMS_UFDEST."TaxSum" AS "Valor do Imposto",
       {2} AS "vBCUFDest", {3} AS "pFCPUFDest", {4} AS "pICMSUFDest", {5} AS "pICMSInter", 100.0 AS "pICMSInterPart",
       {6} AS "vFCPUFDest", {7} AS "vICMSUFDest", {8} AS "vICMSUFRemet"
FROM "{1}4" ICMS_UFDEST
INNER JOIN "OSTT" T ON T."AbsId" = ICMS_UFDEST."StaType"
WHERE ICMS_UFDEST."DocEntry" = {0} AND T."Name" LIKE '%UF%Dest%'
