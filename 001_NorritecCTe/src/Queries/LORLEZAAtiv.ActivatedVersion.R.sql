SELECT "U_Ativacao" FROM "{0}" WHERE "Code" = '1' AND COALESCE(CAST("U_Ativacao" AS VARCHAR(5000)), '') <> ''
