 AND T0."DocDate" BETWEEN '{0}' AND '{1}'
