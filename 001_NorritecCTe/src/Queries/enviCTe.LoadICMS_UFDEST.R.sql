SELECT U."Code", U."U_vBCUFFim", U."U_pFCPUFFim", U."U_pICMSUFFim", U."U_pICMSInter", U."U_pICMSInterPart", U."U_vFCPUFFim", U."U_vICMSUFFim", U."U_vICMSUFIni", I."U_tpCTe", I."U_tpDocNf"
FROM "@LORLEZA_CTE_ICMS_UFDEST" U
LEFT JOIN "@LORLEZA_CTE_IDE" I ON I."U_DocEntry" = U."U_DocEntry" AND I."U_ObjType" = U."U_ObjType"
WHERE U."U_DocEntry" = {0} AND U."U_ObjType" = '{1}'
