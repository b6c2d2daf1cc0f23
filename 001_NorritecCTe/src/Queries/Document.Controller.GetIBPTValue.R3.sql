COALESCE(T."U_AliqImp", 0) + COALESCE(T."U_AliqEst", 0) + COALESCE(T."U_AliqMun", 0)
