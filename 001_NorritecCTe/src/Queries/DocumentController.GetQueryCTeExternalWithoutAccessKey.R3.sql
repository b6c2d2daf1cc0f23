AND T0."ObjType" = '18' AND T0."IdeCode" IS NULL AND T0."ChvExt" = ''
