SELECT "Code", "U_NS", "U_DV", "U_Apelido", "U_Senha", "U_CD", "U_EN", "U_InstId" FROM "@LORLEZA_CD" WHERE "U_NS" = @SN
