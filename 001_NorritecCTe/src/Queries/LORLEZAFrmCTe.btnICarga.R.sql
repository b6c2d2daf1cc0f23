SELECT "Code", "U_chave", "U_XML" FROM "@LORLEZA_CTE_INFNFE" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' AND "U_XML" IS NOT NULL ORDER BY "Code"
