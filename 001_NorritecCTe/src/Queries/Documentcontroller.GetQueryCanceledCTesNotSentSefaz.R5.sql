ORDER BY T0."DocDate", T0."DocNum"
