SELECT "IntrnalKey" FROM "OUQR" WHERE "QName" = '{0}' AND "QCategory" = {1}
