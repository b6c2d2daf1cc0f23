SELECT "BPLId" FROM "OBPL"
WHERE SUBSTRING(REPLACE(REPLACE(REPLACE("TaxIdNum", '.', ''), '/', ''), '-', ''), 1, 12) = SUBSTRING(REPLACE(REPLACE(REPLACE('{0}', '.', ''), '/', ''), '-', ''), 1, 12)
ORDER BY "BPLId"
