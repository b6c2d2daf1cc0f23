SELECT "Code" FROM "@LORLEZA_CTE_INFOUTROS" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' AND "U_tpDoc" = '{2}' AND "U_nDoc" = '{3}'
