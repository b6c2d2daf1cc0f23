SELECT 'NFE' AS "U_tpDoc", N."U_chCte" AS "U_chave", '' AS "U_mod", '' AS "U_serie", SUBSTRING(N."U_chCte", 26, 9) AS "U_nDoc", N."Code"
FROM "@LORLEZA_CTE_AQ_INFNFE" N WHERE N."U_DocEntry" = {0} AND N."U_ObjType" = '{1}'
UNION ALL
SELECT 'NF', '', '', F."U_serie", F."U_nDoc", F."Code" FROM "@LORLEZA_CTE_AQ_INFNF" F WHERE F."U_DocEntry" = {0} AND F."U_ObjType" = '{1}'
