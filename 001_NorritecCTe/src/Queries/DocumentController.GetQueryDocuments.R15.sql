WHERE T0."CANCELED" = 'N' AND COALESCE(NF."ChaveAcesso", '') <> ''
