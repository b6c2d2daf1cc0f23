SELECT COALESCE("BaseEntry", 0) AS "BaseEntry", COALESCE("BaseType", -1) AS "BaseType" FROM "{0}1" WHERE "DocEntry" = {1} ORDER BY COALESCE("BaseEntry", 0) DESC, "LineNum"
