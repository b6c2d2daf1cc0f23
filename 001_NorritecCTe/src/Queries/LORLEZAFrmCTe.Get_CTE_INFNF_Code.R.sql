SELECT "Code" FROM "@LORLEZA_CTE_INFNF" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' AND "U_mod" = '{2}' AND "U_serie" = '{3}' AND "U_nDoc" = '{4}'
