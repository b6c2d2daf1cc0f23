SELECT "U_chave", SUBSTRING("U_chave", 26, 9) AS "NF", SUBSTRING("U_chave", 23, 3) AS "Serie", "U_Cfop", "U_PIN", "U_dPrev", "U_tpUT", "Code"
FROM "@LORLEZA_CTE_INFNFE" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "Code"
