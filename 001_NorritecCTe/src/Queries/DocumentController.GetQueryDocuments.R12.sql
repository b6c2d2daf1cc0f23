 AND T0."BPLId" = {0}
