SELECT C."State" AS "UF", C."Name" AS "Município", C."IbgeCode" AS "Código IBGE", COALESCE(P."U_LORLEZA_BACEN", '') AS "Código País", COALESCE(P."Name", '') AS "País", C."AbsId"
FROM "OCNT" C LEFT JOIN "OCRY" P ON P."Code" = C."Country"
ORDER BY C."State", C."Name"
