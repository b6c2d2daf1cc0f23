SELECT "ExpnsName" FROM "OEXD" WHERE "ExpnsCode" = {0}
