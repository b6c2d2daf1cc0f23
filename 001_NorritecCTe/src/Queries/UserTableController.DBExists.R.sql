SELECT COUNT(*) AS "Qty" FROM sys.databases WHERE name = '{0}'
