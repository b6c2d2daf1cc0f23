SELECT E."Code", E."U_cStat", E."U_XmlEnv", I."U_cUF", I."U_tpAmb", I."U_UFEnv", I."U_tpEmis", I."U_chCte" AS "U_chCTe"
FROM "@LORLEZA_CTE_RETEVECTE" E
INNER JOIN "@LORLEZA_CTE_IDE" I ON I."U_DocEntry" = E."U_DocEntry" AND I."U_ObjType" = E."U_ObjType"
WHERE E."U_DocEntry" = {0} AND E."U_ObjType" = '{1}' AND E."U_tpEvento" IN ('CteRecepcao', 'CteRecepcaoOS', 'CteRetRecepcao') AND E."U_cStat" IN (100, 204)
ORDER BY E."U_Ordenador" DESC, E."Code" DESC
