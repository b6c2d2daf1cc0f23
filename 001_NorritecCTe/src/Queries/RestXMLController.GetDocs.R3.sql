AND D."CardCode" = '{0}'
