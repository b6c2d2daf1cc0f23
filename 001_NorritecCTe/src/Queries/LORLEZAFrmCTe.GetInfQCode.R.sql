SELECT "Code" FROM "@LORLEZA_CTE_INFQ" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' AND "U_cUnid" = '{2}' AND "U_tpMed" = '{3}'
