{0} AND T0."BPLId" = {1}
