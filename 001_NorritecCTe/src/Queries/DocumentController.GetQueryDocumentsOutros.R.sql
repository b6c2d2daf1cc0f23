SELECT 'N' AS "Sel", CASE WHEN M."NfmCode" IN ('00', '10', '59', '65') THEN M."NfmCode" ELSE '99' END AS "Tipo de documento originário",
       CASE WHEN M."NfmCode" IN ('00', '10', '59', '65') THEN '' ELSE M."NfmName" END AS "Descrição quando 99-Outros",
       CAST(T0."Serial" AS VARCHAR(20)) AS "Número do Documento", T0."TaxDate" AS "Data de Emissão", T0."DocTotal" AS "Valor do documento",
       T0."DocEntry" AS "Sequência Documento", T0."ObjType" AS "Tipo Documento", T0."DocNum" AS "Nº doc", T0."CardCode" AS "Cód. PN", T0."CardName" AS "Nome PN", T0."DocEntry", T0."ObjType" {1}
FROM "O{0}" T0
INNER JOIN "ONFM" M ON M."AbsEntry" = T0."Model"
WHERE T0."CANCELED" = 'N'
