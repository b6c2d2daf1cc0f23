SELECT "U_grupoAlterado", "U_campoAlterado", "U_valorAlterado", "U_nroItemAlterado", "Code" FROM "@LORLEZA_CTE_INFCORRECAO" WHERE "U_CodeCCeCTe" = '{0}' ORDER BY "Code"
