SELECT A."Code" FROM "OALR" A INNER JOIN "OAIB" B ON B."AlertCode" = A."Code" WHERE B."UserSign" = {0} AND CAST(A."UserText" AS VARCHAR(4000)) = '{1}'
