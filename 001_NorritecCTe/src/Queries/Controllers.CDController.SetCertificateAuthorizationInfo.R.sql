SELECT "Code", "U_NS", "U_UA", "U_AA", "U_NS" AS "SerialNumber", "U_UA" AS "AuthorizedUser", "U_AA" AS "UserAuthorizer" FROM "@LORLEZA_CD1" WHERE "U_NS" = @SN ORDER BY "Code"
