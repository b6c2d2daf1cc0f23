SELECT R.*, I."U_UFIni", I."U_UFFim"
FROM "@LORLEZA_CTE_RODO_OS" R
LEFT JOIN "@LORLEZA_CTE_IDE" I ON I."U_DocEntry" = R."U_DocEntry" AND I."U_ObjType" = R."U_ObjType"
WHERE R."U_DocEntry" = {0} AND R."U_ObjType" = '{1}'
