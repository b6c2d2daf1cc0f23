-- Stand-in company database: the SAP Business One tables that the add-on's code, its queries and
-- the DI API stand-in use (only those, only the columns used, SAP's own names).
CREATE TABLE "OADM" ("CompnyName" varchar(100), "TaxIdNum" varchar(32));
