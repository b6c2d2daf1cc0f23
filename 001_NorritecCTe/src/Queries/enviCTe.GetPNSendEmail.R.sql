SELECT COALESCE(D."CardCode", '') AS "PNNF", COALESCE(R."U_CardCode", '') AS "REM", COALESCE(X."U_CardCode", '') AS "EXPED",
       COALESCE(B."U_CardCode", '') AS "RECEB", COALESCE(T."U_CardCode", '') AS "DEST"
FROM "@LORLEZA_CTE_RETEVECTE" E
LEFT JOIN (SELECT "DocEntry", "ObjType", "CardCode" FROM "OINV" UNION ALL SELECT "DocEntry", "ObjType", "CardCode" FROM "ODLN"
           UNION ALL SELECT "DocEntry", "ObjType", "CardCode" FROM "ORDN" UNION ALL SELECT "DocEntry", "ObjType", "CardCode" FROM "ORIN"
           UNION ALL SELECT "DocEntry", "ObjType", "CardCode" FROM "OPDN" UNION ALL SELECT "DocEntry", "ObjType", "CardCode" FROM "ORPD"
           UNION ALL SELECT "DocEntry", "ObjType", "CardCode" FROM "OPCH" UNION ALL SELECT "DocEntry", "ObjType", "CardCode" FROM "ORPC") D
       ON D."DocEntry" = E."U_DocEntry" AND D."ObjType" = E."U_ObjType"
LEFT JOIN "@LORLEZA_CTE_REM" R ON R."U_DocEntry" = E."U_DocEntry" AND R."U_ObjType" = E."U_ObjType"
LEFT JOIN "@LORLEZA_CTE_EXPED" X ON X."U_DocEntry" = E."U_DocEntry" AND X."U_ObjType" = E."U_ObjType"
LEFT JOIN "@LORLEZA_CTE_RECEB" B ON B."U_DocEntry" = E."U_DocEntry" AND B."U_ObjType" = E."U_ObjType"
LEFT JOIN "@LORLEZA_CTE_DEST" T ON T."U_DocEntry" = E."U_DocEntry" AND T."U_ObjType" = E."U_ObjType"
WHERE E."Code" = '{0}'
