INSERT INTO "@LORLEZA_IBPT" ("Code", "Name", "U_NCM_NBS", "U_EX", "U_Tabela", "U_AliqNac", "U_AliqImp", "U_AliqEst", "U_AliqMun", "U_Chave", "U_Vs", "U_Fonte", "U_UF")
VALUES ('{0}', '{1}', '{2}', '{3}', '{4}', '{5}', '{6}', '{7}', '{8}', '{9}', '{10}', '{11}', '{12}')
