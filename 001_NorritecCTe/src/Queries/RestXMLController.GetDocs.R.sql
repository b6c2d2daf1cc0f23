SELECT E."U_ObjType" AS "ObjType", E."U_DocEntry" AS "DocEntry", CAST(E."U_cStat" AS VARCHAR(10)) AS "Status", E."U_XmlRet" AS "XML", D."DocDate" AS "DocDate",
       COALESCE(I."U_chCte", '') AS "AccessKey", D."BPLId" AS "BPLId", D."JrnlMemo" AS "JournalMemo", COALESCE(I."U_mod", '') AS "Modelo", E."U_XmlRet" AS "XmlRet", E."U_XmlEnv" AS "XmlEnv"
FROM "@LORLEZA_CTE_RETEVECTE" E
INNER JOIN "O{0}" D ON D."DocEntry" = E."U_DocEntry" AND D."ObjType" = E."U_ObjType"
LEFT JOIN "@LORLEZA_CTE_IDE" I ON I."U_DocEntry" = E."U_DocEntry" AND I."U_ObjType" = E."U_ObjType"
WHERE E."U_cStat" IN (100, 101, 102, 134, 135, 136) AND (E."U_tpEvento" <> 'CteRecepcaoEvento' OR E."U_XmlEnv" LIKE '%110111%') AND D."DocDate" BETWEEN '{1}' AND '{2}' {3} {4}
UNION ALL
