AND T0."ObjType" = '13' AND T0."Qtd100" > 0 AND T0."QtdCanc" = 0 AND COALESCE(T0."U_CteImp", 'N') <> 'Y'
