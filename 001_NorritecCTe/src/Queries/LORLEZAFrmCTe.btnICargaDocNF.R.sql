SELECT "Code", "U_nDoc", "U_DocEntryOri", "U_ObjTypeOri" FROM "@LORLEZA_CTE_INFNF" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' AND COALESCE("U_DocEntryOri", 0) > 0 ORDER BY "Code"
