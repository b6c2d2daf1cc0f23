SELECT CASE WHEN COUNT(*) > 0 THEN 'N' ELSE 'Y' END AS "U_IsHosted" FROM sys.databases WHERE name = 'DBInvOne'
