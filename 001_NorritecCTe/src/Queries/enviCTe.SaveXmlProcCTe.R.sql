SELECT "Code", "U_tpEvento", "U_cStat", "U_XmlEnv", "U_XmlRet" FROM "@LORLEZA_CTE_RETEVECTE" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "U_Ordenador", "Code"
