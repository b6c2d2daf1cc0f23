SELECT COALESCE(MAX("U_nSeqEvento"), 0) AS "Maior", '{0}' AS "U_tpEvento" FROM "@LORLEZA_CTE_INFINSUC" WHERE "U_tpEvento" = '{0}' AND "U_DocEntry" = {1} AND "U_ObjType" = '{2}'
