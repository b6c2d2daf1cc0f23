SELECT "Code", "U_CST", "U_pRedBC", "U_vBC", "U_pICMS", "U_vICMS", "U_vCred", "U_DocEntry", "U_ObjType" FROM "@LORLEZA_CTE_ICMS" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
