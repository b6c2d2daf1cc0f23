SELECT T4."DocEntry" FROM "{1}4" T4 INNER JOIN "OSTT" T ON T."AbsId" = T4."StaType" WHERE T4."DocEntry" = {0} AND T."Name" LIKE '%UF%Dest%'
