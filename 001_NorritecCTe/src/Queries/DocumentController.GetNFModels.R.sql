SELECT "NfmCode" AS "Código", "NfmName" AS "Modelo", "AbsEntry" FROM "ONFM" ORDER BY "NfmCode"
