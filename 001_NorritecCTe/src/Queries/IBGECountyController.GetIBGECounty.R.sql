SELECT "IbgeCode", "Name", "State" FROM "OCNT" WHERE "AbsId" = {0}
