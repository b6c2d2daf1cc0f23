SELECT "BPLId" FROM "OBPL"
WHERE REPLACE(REPLACE(REPLACE("TaxIdNum", '.', ''), '/', ''), '-', '') = REPLACE(REPLACE(REPLACE('{0}', '.', ''), '/', ''), '-', '')
ORDER BY "BPLId"
