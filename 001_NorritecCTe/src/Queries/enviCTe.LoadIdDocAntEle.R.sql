SELECT "Code", "U_chave" FROM "@LORLEZA_CTE_IDDOCANTELE" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' AND "U_CodeEmissor" = '{2}' ORDER BY "Code"
