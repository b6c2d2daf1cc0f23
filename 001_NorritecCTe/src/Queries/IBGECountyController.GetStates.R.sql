SELECT "Code" AS "UF", "Name" AS "Estado" FROM "OCST" WHERE "Country" = 'BR' ORDER BY "Code"
