 ORDER BY T0."DocNum"
