SELECT "U_placa" AS "Placa", "U_RENAVAM" AS "RENAVAM", "U_tpVeic" AS "Tipo", "U_UF" AS "UF", "Code" FROM "@LORLEZA_CTE_CAD_VEIC" ORDER BY "U_placa"
