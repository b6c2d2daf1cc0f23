SELECT E."Code", E."U_cStat", E."U_xMotivo", E."U_DocEntry", E."U_ObjType", I."U_chCte" AS "U_chCTe"
FROM "@LORLEZA_CTE_RETEVECTE" E
LEFT JOIN "@LORLEZA_CTE_IDE" I ON I."U_DocEntry" = E."U_DocEntry" AND I."U_ObjType" = E."U_ObjType"
WHERE E."Code" = '{0}'
