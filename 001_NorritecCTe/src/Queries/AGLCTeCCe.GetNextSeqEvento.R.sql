SELECT COALESCE(MAX("U_nSeqEvento"), 0) AS "Maior" FROM "@LORLEZA_CTE_EVCCECTE" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}'
