SELECT "CategoryId" FROM "OQCN" WHERE "CatName" = 'LORLEZA CT-e'
