SELECT "Descrip" FROM "OCFP" WHERE "Code" = '{0}'
