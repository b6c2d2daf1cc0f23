SELECT "U_chassi", "U_cCor", "U_xCor", "U_cMod", "U_vUnit", "U_vFrete", "Code" FROM "@LORLEZA_CTE_VEICNOVOS" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
