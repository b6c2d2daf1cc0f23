SELECT "U_respSeg", "U_xSeg", "U_nApol", "U_nAver", "U_vCarga", "Code" FROM "@LORLEZA_CTE_SEG" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
