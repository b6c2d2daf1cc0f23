SELECT "USER_CODE" AS "Usuário", "U_NAME" AS "Nome", "SUPERUSER" AS "Super Usuário", 'N' AS "Autorizado", CAST('' AS VARCHAR(254)) AS "Autorizador"
FROM "OUSR" WHERE COALESCE("Locked", 'N') <> 'Y' ORDER BY "USER_CODE"
