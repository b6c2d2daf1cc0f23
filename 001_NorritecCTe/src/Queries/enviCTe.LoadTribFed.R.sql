SELECT F."Code", F."U_vPIS", F."U_vCOFINS", F."U_vIRRF", F."U_vINSS", F."U_vCSLL", I."U_tpCTe", I."U_modal"
FROM "@LORLEZA_CTE_IMP_FEDERAL" F
LEFT JOIN "@LORLEZA_CTE_IDE" I ON I."U_DocEntry" = F."U_DocEntry" AND I."U_ObjType" = F."U_ObjType"
WHERE F."U_DocEntry" = {0} AND F."U_ObjType" = '{1}'
