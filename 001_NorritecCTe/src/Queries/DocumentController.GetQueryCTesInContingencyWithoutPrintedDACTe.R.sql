T0."DocDate" >= '{0}' AND T0."NfmCode" IN ({1})
