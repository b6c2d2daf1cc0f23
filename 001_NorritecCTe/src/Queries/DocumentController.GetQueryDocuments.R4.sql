 AND T0."TaxDate" BETWEEN '{0}' AND '{1}'
