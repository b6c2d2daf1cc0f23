SELECT "TableName" AS "NmTbl", "Descr" AS "Descrição" FROM "OUTB" ORDER BY "TableName"
