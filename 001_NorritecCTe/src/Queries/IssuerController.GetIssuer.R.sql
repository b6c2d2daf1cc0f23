SELECT COALESCE(B."U_LORLEZA_RS", '1') AS "TipoRS", B."BPLName" AS "RS", B."BPLFrName" AS "RS2", B."TaxIdNum" AS "CNPJ", '' AS "CPF",
       COALESCE(N."CNAECode", '') AS "CNAECode", B."U_LORLEZA_RNTRC" AS "RNTRC", B."U_LORLEZA_COTM" AS "COTM",
       B."TaxIdNum2" AS "IE", B."AddtnlId" AS "IEST", B."TaxIdNum3" AS "IM",
       CONCAT(CONCAT(COALESCE(B."AddrType", ''), ' '), COALESCE(B."Street", '')) AS "Logradouro", B."StreetNo" AS "Numero", B."Building" AS "Complemento",
       B."Block" AS "Bairro", B."County" AS "Mun_SAP", B."ZipCode" AS "CEP", B."U_LORLEZA_DDD" AS "DDD", B."U_LORLEZA_Phone" AS "Telefone",
       B."State" AS "UF", B."U_LORLEZA_EMail" AS "E_Mail"
FROM "OBPL" B
LEFT JOIN "OCNA" N ON N."AbsId" = B."DflCNAE"
WHERE B."BPLId" = {0}
