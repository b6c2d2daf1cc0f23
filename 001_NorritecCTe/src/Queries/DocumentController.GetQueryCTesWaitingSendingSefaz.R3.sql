AND T0."ObjType" = '13' AND T0."CANCELED" = 'N' AND T0."Qtd100" = 0 AND COALESCE(T0."U_tpEmis", '1') NOT IN ('5', '7', '8') AND COALESCE(T0."LastStat", 0) = 0
