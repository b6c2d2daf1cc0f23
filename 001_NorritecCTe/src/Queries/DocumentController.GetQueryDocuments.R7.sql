 AND T0."SeriesStr" = '{0}'
