SELECT 1 AS "Existe" FROM {0}"ENTIDADE" WHERE "IdFilial" = {1} AND "CompanyDB" = '{2}'
