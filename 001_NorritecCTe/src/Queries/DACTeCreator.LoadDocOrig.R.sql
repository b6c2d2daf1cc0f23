SELECT 'NFE' AS "U_tpDoc", "U_chave" AS "U_chave", '' AS "U_mod", '' AS "U_serie", SUBSTRING("U_chave", 26, 9) AS "U_nDoc", "Code"
FROM "@LORLEZA_CTE_INFNFE" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}'
UNION ALL
SELECT 'NF', '', "U_mod", "U_serie", "U_nDoc", "Code" FROM "@LORLEZA_CTE_INFNF" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}'
UNION ALL
SELECT "U_tpDoc", '', '', '', "U_nDoc", "Code" FROM "@LORLEZA_CTE_INFOUTROS" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}'
