 AND T0."Model" IN (SELECT "AbsEntry" FROM "ONFM" WHERE "NfmCode" = '{0}')
