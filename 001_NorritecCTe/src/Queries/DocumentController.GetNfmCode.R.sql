SELECT "NfmCode" FROM "ONFM" WHERE "AbsEntry" = {0}
