COALESCE(T."U_AliqNac", 0) + COALESCE(T."U_AliqEst", 0) + COALESCE(T."U_AliqMun", 0)
