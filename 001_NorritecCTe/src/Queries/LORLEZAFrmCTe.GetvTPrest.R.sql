SELECT COALESCE(SUM("U_vComp"), 0) AS "vTPrest" FROM "@LORLEZA_CTE_COMP" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}'
