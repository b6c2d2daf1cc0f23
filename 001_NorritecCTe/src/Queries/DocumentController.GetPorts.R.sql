SELECT "U_xNome" AS "Porto", "Code" FROM "@LORLEZA_CTE_PORTOS" ORDER BY "U_xNome"
