UPDATE "@LORLEZA_CTE_VS" SET "U_PassBD" = NULL WHERE "Code" = '1' AND "U_PassBD" = ''
