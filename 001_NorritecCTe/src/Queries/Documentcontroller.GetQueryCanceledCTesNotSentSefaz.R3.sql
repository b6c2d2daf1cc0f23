AND T0."ObjType" = '13' AND T0."CANCELED" = 'Y' AND T0."Qtd100" > 0 AND T0."QtdCanc" = 0
