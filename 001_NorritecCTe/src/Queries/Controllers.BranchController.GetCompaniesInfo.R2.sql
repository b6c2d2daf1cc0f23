SELECT B."BPLId" AS "Id", B."BPLName" AS "Nome", B."TaxIdNum" AS "CNPJ"
FROM "OBPL" B INNER JOIN "USR6" U ON U."BPLId" = B."BPLId"
WHERE U."UserCode" = '{0}' AND COALESCE(B."Disabled", 'N') <> 'Y'
ORDER BY B."BPLId"
