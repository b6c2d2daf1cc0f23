SELECT {0}
FROM (
    SELECT D."DocEntry", D."DocNum", D."ObjType", D."DocDate", D."CardCode", D."CardName", D."BPLId", D."isIns", D."CANCELED", D."DocTotal", D."Serial",
           D."TypeName" AS "TipoDoc", COALESCE(M."NfmCode", '') AS "NfmCode", COALESCE(D."U_LORLEZA_CHV_CTE", '') AS "ChvExt",
           I."Code" AS "IdeCode", I."U_chCte", I."U_verCte", I."U_tpEmis", I."U_CteImp", I."U_mod",
           (SELECT MAX(E."U_cStat") FROM "@LORLEZA_CTE_RETEVECTE" E
             WHERE E."U_DocEntry" = D."DocEntry" AND E."U_ObjType" = D."ObjType" AND E."U_tpEvento" IN ('CteRecepcao', 'CteRecepcaoOS', 'CteRetRecepcao')
               AND E."U_Ordenador" = (SELECT MAX(E2."U_Ordenador") FROM "@LORLEZA_CTE_RETEVECTE" E2
                                       WHERE E2."U_DocEntry" = D."DocEntry" AND E2."U_ObjType" = D."ObjType" AND E2."U_tpEvento" IN ('CteRecepcao', 'CteRecepcaoOS', 'CteRetRecepcao'))) AS "LastStat",
           (SELECT COUNT(*) FROM "@LORLEZA_CTE_RETEVECTE" E WHERE E."U_DocEntry" = D."DocEntry" AND E."U_ObjType" = D."ObjType" AND E."U_cStat" = 100) AS "Qtd100",
           (SELECT COUNT(*) FROM "@LORLEZA_CTE_RETEVECTE" E WHERE E."U_DocEntry" = D."DocEntry" AND E."U_ObjType" = D."ObjType"
              AND E."U_tpEvento" = 'CteRecepcaoEvento' AND E."U_cStat" IN (101, 135, 136) AND E."U_XmlEnv" LIKE '%110111%') AS "QtdCanc",
           (SELECT COUNT(*) FROM "@LORLEZA_CTE_RETEVECTE" E WHERE E."U_DocEntry" = D."DocEntry" AND E."U_ObjType" = D."ObjType"
              AND E."U_cStat" IN (100, 101, 135, 136) AND COALESCE(E."U_EnvPN", 'N') <> 'Y') AS "QtdNaoEnvPN",
           (SELECT MIN(E."Code") FROM "@LORLEZA_CTE_RETEVECTE" E WHERE E."U_DocEntry" = D."DocEntry" AND E."U_ObjType" = D."ObjType"
              AND E."U_cStat" IN (100, 101, 135, 136) AND COALESCE(E."U_EnvPN", 'N') <> 'Y') AS "EventCode"
    FROM (SELECT "DocEntry", "DocNum", "ObjType", "DocDate", "CardCode", "CardName", "BPLId", "isIns", "CANCELED", "DocTotal", "Serial", "Model", "U_LORLEZA_CHV_CTE", 'NF de saída' AS "TypeName" FROM "OINV"
          UNION ALL
          SELECT "DocEntry", "DocNum", "ObjType", "DocDate", "CardCode", "CardName", "BPLId", "isIns", "CANCELED", "DocTotal", "Serial", "Model", NULL, 'NF de entrada' FROM "OPCH") D
    LEFT JOIN "ONFM" M ON M."AbsEntry" = D."Model"
    LEFT JOIN "@LORLEZA_CTE_IDE" I ON I."U_DocEntry" = D."DocEntry" AND I."U_ObjType" = D."ObjType"
) T0
WHERE {1} {2}
{3}
