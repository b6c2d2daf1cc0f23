, T0."BPLId" AS "Filial"
