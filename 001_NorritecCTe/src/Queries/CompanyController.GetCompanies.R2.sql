SELECT 1 AS "Id", "CompnyName" AS "Nome" FROM "OADM"
