SELECT I."U_grupoAlterado", I."U_campoAlterado", I."U_valorAlterado", I."U_nroItemAlterado"
FROM "@LORLEZA_CTE_INFCORRECAO" I
INNER JOIN "@LORLEZA_CTE_EVCCECTE" C ON C."Code" = I."U_CodeCCeCTe"
WHERE C."U_DocEntry" = {0} AND C."U_ObjType" = '{1}' AND C."Code" <> '{2}'
  AND C."U_nSeqEvento" = (SELECT MAX(P."U_nSeqEvento") FROM "@LORLEZA_CTE_EVCCECTE" P WHERE P."U_DocEntry" = {0} AND P."U_ObjType" = '{1}' AND P."Code" <> '{2}')
ORDER BY I."Code"
