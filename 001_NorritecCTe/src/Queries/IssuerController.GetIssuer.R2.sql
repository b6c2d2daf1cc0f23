SELECT '1' AS "TipoRS", O."CompnyName" AS "RS", O."PrintHeadr" AS "RS2", O."TaxIdNum" AS "CNPJ", '' AS "CPF",
       COALESCE(N."CNAECode", '') AS "CNAECode", O."U_LORLEZA_RNTRC" AS "RNTRC", O."U_LORLEZA_COTM" AS "COTM",
       O."TaxIdNum2" AS "IE", O."TaxIdNum4" AS "IEST", O."TaxIdNum3" AS "IM",
       CONCAT(CONCAT(COALESCE(A."AddrType", ''), ' '), COALESCE(A."Street", '')) AS "Logradouro", A."StreetNo" AS "Numero", A."Building" AS "Complemento",
       A."Block" AS "Bairro", A."County" AS "Mun_SAP", A."ZipCode" AS "CEP", '' AS "DDD", O."Phone1" AS "Telefone",
       A."State" AS "UF", O."E_Mail" AS "E_Mail"
FROM "OADM" O
CROSS JOIN "ADM1" A
LEFT JOIN "OCNA" N ON N."AbsId" = O."CNAEId"
