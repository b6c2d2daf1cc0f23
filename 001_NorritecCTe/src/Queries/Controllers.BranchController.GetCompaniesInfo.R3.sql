SELECT 1 AS "Id", "CompnyName" AS "Nome", "TaxIdNum" AS "CNPJ" FROM "OADM"
