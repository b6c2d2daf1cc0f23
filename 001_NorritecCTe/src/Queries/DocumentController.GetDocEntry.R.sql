SELECT "DocEntry" FROM "{0}" WHERE "Series" = {1} AND "DocNum" = {2}
