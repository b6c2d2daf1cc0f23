T0."DocDate" >= '{0}' AND T0."IdeCode" IS NOT NULL
