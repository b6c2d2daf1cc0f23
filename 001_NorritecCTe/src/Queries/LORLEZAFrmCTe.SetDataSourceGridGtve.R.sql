SELECT "U_chave", "U_tpComp", "U_vComp", "U_xComp", "U_XML", "Code" FROM "@LORLEZA_CTE_INFGTVE" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
