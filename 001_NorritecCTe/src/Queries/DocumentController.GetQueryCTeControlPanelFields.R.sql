T0."DocEntry" AS "Numerador", T0."DocNum" AS "Nº doc", T0."Serial" AS "Nº CT-e", T0."DocDate" AS "Data", T0."CardCode" AS "Cód. PN", T0."CardName" AS "Nome PN",
T0."DocTotal" AS "Total", COALESCE(T0."U_chCte", T0."ChvExt") AS "Chave de acesso", T0."LastStat" AS "Status", T0."TipoDoc" AS "Tipo doc",
COALESCE(T0."U_mod", T0."NfmCode") AS "Modelo", T0."ObjType", T0."isIns", COALESCE(T0."EventCode", CAST(T0."DocEntry" AS VARCHAR(20))) AS "Code", T0."BPLId", T0."U_verCte"
