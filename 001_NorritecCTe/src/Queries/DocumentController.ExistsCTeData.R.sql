SELECT "Code" FROM "@LORLEZA_CTE_IDE" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}'
