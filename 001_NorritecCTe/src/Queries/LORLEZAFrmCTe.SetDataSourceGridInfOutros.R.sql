SELECT "U_tpDoc", "U_descOutros", "U_nDoc", "U_dEmi", "U_vDocFisc", "U_dPrev", "U_tpUT", "Code" FROM "@LORLEZA_CTE_INFOUTROS" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
