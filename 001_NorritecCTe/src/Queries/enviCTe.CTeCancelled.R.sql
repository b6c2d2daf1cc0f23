SELECT "Code" FROM "@LORLEZA_CTE_RETEVECTE" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' AND "U_tpEvento" = 'CteRecepcaoEvento' AND "U_cStat" IN (101, 135, 136) AND "U_XmlEnv" LIKE '%110111%'
