SELECT COALESCE(MAX("U_Ordenador"), 0) AS "Ordenador" FROM "@LORLEZA_CTE_RETEVECTE" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}'
