SELECT "NfmCode" AS "Code", CONCAT(CONCAT("NfmCode", ' - '), "NfmName") AS "Nome" FROM "ONFM" ORDER BY "NfmCode"
