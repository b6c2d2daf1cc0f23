 AND T0."DocNum" = {0}
