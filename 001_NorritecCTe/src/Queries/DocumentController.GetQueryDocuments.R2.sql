 AND T0."SeqCode" = '{0}'
