AND T0."ObjType" = '13' AND T0."QtdNaoEnvPN" > 0
