SELECT "Code" FROM "@LORLEZA_CTE_RETEVECTE" WHERE "U_tpEvento" = '{0}' AND "U_nSeqEvento" = {1} AND "U_tpAmb" = '{2}' AND "U_cStat" = {3} AND "U_DocEntry" = {4} AND "U_ObjType" = '{5}'
