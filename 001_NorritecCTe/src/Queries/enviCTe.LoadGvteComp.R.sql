SELECT "Code", "U_chave", "U_tpComp", "U_vComp", "U_xComp" FROM "@LORLEZA_CTE_INFGTVE" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' AND "U_chave" = '{2}' ORDER BY "Code"
