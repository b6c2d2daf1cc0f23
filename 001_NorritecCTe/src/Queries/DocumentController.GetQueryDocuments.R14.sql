INNER JOIN {1}"NFE_DOCUMENTO" NF ON NF."DocEntry" = T0."DocEntry" AND NF."ObjType" = T0."ObjType" AND NF."CompanyDB" = '{2}'
