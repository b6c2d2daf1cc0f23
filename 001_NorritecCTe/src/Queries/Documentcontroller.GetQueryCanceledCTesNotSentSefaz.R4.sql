COUNT(*) AS "Qtd"
