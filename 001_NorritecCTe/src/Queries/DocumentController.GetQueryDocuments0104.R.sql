SELECT 'N' AS "Sel", M."NfmCode" AS "Modelo", T0."SeriesStr" AS "Série da Nota", T0."Serial" AS "Número da Nota", T0."DocDate" AS "Data de Lançamento",
       (SELECT MAX(L."CFOPCode") FROM "{0}1" L WHERE L."DocEntry" = T0."DocEntry") AS "CFOP",
       COALESCE((SELECT SUM(X."BaseSum") FROM "{0}4" X INNER JOIN "OSTT" S ON S."AbsId" = X."StaType" WHERE X."DocEntry" = T0."DocEntry" AND S."Name" = 'ICMS'), 0) AS "Base ICMS",
       COALESCE((SELECT SUM(X."TaxSum") FROM "{0}4" X INNER JOIN "OSTT" S ON S."AbsId" = X."StaType" WHERE X."DocEntry" = T0."DocEntry" AND S."Name" = 'ICMS'), 0) AS "Valor ICMS",
       COALESCE((SELECT SUM(X."BaseSum") FROM "{0}4" X INNER JOIN "OSTT" S ON S."AbsId" = X."StaType" WHERE X."DocEntry" = T0."DocEntry" AND S."Name" = 'ICMS-ST'), 0) AS "Base ICMS-ST",
       COALESCE((SELECT SUM(X."TaxSum") FROM "{0}4" X INNER JOIN "OSTT" S ON S."AbsId" = X."StaType" WHERE X."DocEntry" = T0."DocEntry" AND S."Name" = 'ICMS-ST'), 0) AS "Valor ICMS-ST",
       COALESCE((SELECT SUM(L."LineTotal") FROM "{0}1" L WHERE L."DocEntry" = T0."DocEntry"), 0) AS "Vl Total Produto",
       T0."DocTotal" AS "Total", COALESCE(T0."Weight", 0) AS "Peso Total", COALESCE(C."Suframa", '') AS "SUFRAMA",
       '' AS "Nr. Romaneio", COALESCE(T0."NumAtCard", '') AS "Nr. Pedido",
       T0."DocEntry" AS "Sequência Documento", T0."ObjType" AS "Tipo Documento", T0."CardCode" AS "Cód. PN", T0."CardName" AS "Nome PN", T0."DocEntry", T0."ObjType" {1}
FROM "O{0}" T0
INNER JOIN "ONFM" M ON M."AbsEntry" = T0."Model"
LEFT JOIN "OCRD" C ON C."CardCode" = T0."CardCode"
WHERE T0."CANCELED" = 'N'
