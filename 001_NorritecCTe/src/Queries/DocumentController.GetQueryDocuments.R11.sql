 AND M."NfmCode" IN ('{0}')
