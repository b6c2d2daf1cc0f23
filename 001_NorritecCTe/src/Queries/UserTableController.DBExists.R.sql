SELECT COUNT(*) AS "Qtd" FROM sys.databases WHERE name = '{0}'
