SELECT "TableName" AS "NmTbl", "Descr" AS "Descrição" FROM "OUTB" WHERE "TableName" LIKE '%{0}%' ORDER BY "TableName"
