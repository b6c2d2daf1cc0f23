SELECT 'N' AS "Sel", T0."DocEntry", T0."ObjType", T0."DocNum" AS "Nº doc", T0."DocDate" AS "Data de Lançamento", T0."CardCode" AS "Cód. PN", T0."CardName" AS "Nome PN",
       NF."ChaveAcesso" AS "Chave acesso", COALESCE(C."Suframa", '') AS "SUFRAMA", T0."DocTotal" AS "Total" {1}
FROM "O{0}" T0
LEFT JOIN "OCRD" C ON C."CardCode" = T0."CardCode"
{2}
{3}
