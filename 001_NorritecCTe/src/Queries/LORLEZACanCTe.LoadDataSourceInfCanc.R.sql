SELECT "Code", "U_verCte", "U_chCte" FROM "@LORLEZA_CTE_IDE" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}'
