SELECT N."Code", N."U_chave", N."U_PIN", N."U_dPrev", N."U_tpUT", N."U_Cfop", COALESCE(S."U_nSeqEvento", 0) AS "U_nSeqEvento"
FROM "@LORLEZA_CTE_INFNFE" N
LEFT JOIN "@LORLEZA_CTE_INSUCNFE" S ON S."U_chNFe" = N."U_chave" AND S."U_DocEntry" = N."U_DocEntry" AND S."U_ObjType" = N."U_ObjType"
WHERE N."U_DocEntry" = {0} AND N."U_ObjType" = '{1}'
ORDER BY N."Code"
