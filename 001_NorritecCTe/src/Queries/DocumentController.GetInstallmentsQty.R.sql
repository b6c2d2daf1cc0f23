SELECT COALESCE("InstNum", 0) AS "InstNum" FROM {1}"OCTG" WHERE "GroupNum" = {0}
