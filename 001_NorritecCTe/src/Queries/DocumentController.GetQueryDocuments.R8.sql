 AND T0."Serial" = {0}
