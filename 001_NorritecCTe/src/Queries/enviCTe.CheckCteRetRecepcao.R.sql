SELECT E."Code", E."U_tpAmb", E."U_nRec", I."U_UFEnv", I."U_tpEmis", I."U_cUF"
FROM "@LORLEZA_CTE_RETEVECTE" E
INNER JOIN "@LORLEZA_CTE_IDE" I ON I."U_DocEntry" = E."U_DocEntry" AND I."U_ObjType" = E."U_ObjType"
WHERE E."U_DocEntry" = {0} AND E."U_ObjType" = '{1}' AND E."U_tpEvento" = 'CteRecepcao' AND COALESCE(E."U_nRec", '') <> ''
ORDER BY E."U_Ordenador" DESC, E."Code" DESC
