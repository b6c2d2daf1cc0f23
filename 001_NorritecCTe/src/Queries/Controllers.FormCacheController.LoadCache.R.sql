SELECT "Code", "U_FormName", "U_Namespace", "U_Version", "U_Xml", "U_Xml2", "U_Xml3" FROM "@LORLEZA_FRM_CACHE" WHERE "U_Namespace" = '{0}' AND "U_Version" = '{1}' ORDER BY "Code"
