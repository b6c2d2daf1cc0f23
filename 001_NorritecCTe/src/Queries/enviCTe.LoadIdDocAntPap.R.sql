SELECT "Code", "U_tpDoc", "U_serie", "U_subser", "U_nDoc", "U_dEmi" FROM "@LORLEZA_CTE_IDDOCANTPAP" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' AND "U_CodeEmissor" = '{2}' ORDER BY "Code"
