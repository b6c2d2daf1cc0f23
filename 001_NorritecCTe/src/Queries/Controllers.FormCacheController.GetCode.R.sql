SELECT "Code" FROM "@LORLEZA_FRM_CACHE" WHERE "U_FormName" = '{0}' AND "U_Namespace" = '{1}' AND "U_Version" = '{2}'
