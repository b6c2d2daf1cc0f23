AND T0."ObjType" = '13' AND T0."CANCELED" = 'N' AND T0."Qtd100" = 0 AND T0."U_tpEmis" IN ('5', '7', '8') AND COALESCE(T0."U_CteImp", 'N') = 'Y'
