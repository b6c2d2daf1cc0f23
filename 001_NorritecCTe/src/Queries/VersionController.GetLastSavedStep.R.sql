SELECT "U_NumUltimoPasso" FROM "@LORLEZA_CTE_VS" WHERE "Code" = '1'
