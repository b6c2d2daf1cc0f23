SELECT "FieldID" FROM "CUFD" WHERE ("TableID" = '{0}' OR "TableID" = '@{0}') AND "AliasID" = '{1}'
