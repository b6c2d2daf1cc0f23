SELECT "Code", "U_cStat" FROM "@LORLEZA_CTE_RETEVECTE" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' AND "U_tpEvento" IN ('CteRecepcao', 'CteRetRecepcao') ORDER BY "U_Ordenador" DESC, "Code" DESC
