SELECT "TblNum" FROM "OUTB" WHERE "TableName" = '{0}'
