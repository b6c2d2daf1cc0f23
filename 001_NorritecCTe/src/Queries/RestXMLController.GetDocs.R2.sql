AND D."BPLId" = {0}
