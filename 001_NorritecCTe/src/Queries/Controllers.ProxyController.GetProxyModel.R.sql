SELECT "Code", "U_ServerNameOrIP", "U_User", "U_Password", "U_Port" FROM "@LORLEZA_PROXY" ORDER BY "Code"
