SELECT "Code", "Name", "U_NS", "U_DV", "U_Apelido", "U_Senha", "U_CD", "U_EN", "U_InstId" FROM "{0}" ORDER BY "Code"
