 AND T0."CardCode" = '{0}'
