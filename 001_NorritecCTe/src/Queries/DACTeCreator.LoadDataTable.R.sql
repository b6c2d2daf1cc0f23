SELECT {4} * FROM "{0}" WHERE "U_DocEntry" = {1} AND "U_ObjType" = '{2}' {3}
