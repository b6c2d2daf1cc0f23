SELECT M."NfmCode" FROM "O{0}" D INNER JOIN "ONFM" M ON M."AbsEntry" = D."Model" WHERE D."DocEntry" = {1}
