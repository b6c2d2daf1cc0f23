SELECT T."Name" AS "Tipo de Imposto", ICMS_UFDEST."TaxRate" AS "Alíquota", ICMS_UFDEST."TaxSum" AS "Valor do Imposto",
       ICMS_UFDEST."BaseSum" AS "vBCUFDest", {2} AS "pFCPUFDest", {3} AS "pICMSUFDest", {4} AS "pICMSInter", {5} AS "pICMSInterPart",
       {6} AS "vFCPUFDest", ICMS_UFDEST."TaxSum" AS "vICMSUFDest", {7} AS "vICMSUFRemet"
FROM "{1}4" ICMS_UFDEST
INNER JOIN "OSTT" T ON T."AbsId" = ICMS_UFDEST."StaType"
WHERE ICMS_UFDEST."DocEntry" = {0} AND T."Name" LIKE 'ICMS%'
