SELECT "U_tpEvento" AS "Evento", "U_nSeqEvento" AS "Seq.", "U_tpAmb" AS "Ambiente", "U_cStat" AS "Status", "U_xMotivo" AS "Motivo", "U_nRec" AS "Protocolo", "U_dhRecbto" AS "Data", "Code"
FROM "@LORLEZA_CTE_RETEVECTE" WHERE "U_DocEntry" = {0} AND "U_ObjType" = '{1}' ORDER BY "U_Ordenador", "Code"
