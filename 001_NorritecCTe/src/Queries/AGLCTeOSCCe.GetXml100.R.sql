SELECT "Code", "U_XmlEnv", "U_XmlRet" FROM "@LORLEZA_CTE_RETEVECTE" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' AND "U_cStat" = 100 ORDER BY "U_Ordenador" DESC, "Code" DESC
