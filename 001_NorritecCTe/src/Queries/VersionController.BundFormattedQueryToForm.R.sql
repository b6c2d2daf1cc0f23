SELECT "IndexID" FROM "CSHS" WHERE "FormID" = '{0}' AND "ItemID" = '{1}' AND "ColID" = '{2}'
