-- Stand-in company database: the SAP Business One tables that the add-on's code and the DI API
-- stand-in (stubs/SAPbobsCOM) use (only those, only the columns used, SAP's own names). The
-- add-on's own "@LORLEZA_*" tables are made by its version steps through UserTablesMD, not here.
-- Tables are made with IF NOT EXISTS; scripts run after this one add their columns with
-- ALTER TABLE ... ADD COLUMN IF NOT EXISTS.

CREATE TABLE IF NOT EXISTS "OADM" ("CompnyName" varchar(100), "TaxIdNum" varchar(32));
CREATE TABLE IF NOT EXISTS "OBPL" ("BPLId" integer PRIMARY KEY, "BPLName" varchar(100));
CREATE TABLE IF NOT EXISTS "OCRY" ("Code" varchar(3) PRIMARY KEY, "Name" varchar(100));
CREATE TABLE IF NOT EXISTS "OITM" ("ItemCode" varchar(50) PRIMARY KEY, "ItemName" varchar(200));
CREATE TABLE IF NOT EXISTS "NNM1" ("ObjectCode" varchar(20), "Series" integer, "SeriesName" varchar(8), PRIMARY KEY ("ObjectCode", "Series"));

-- User tables, user fields and their valid values (UserTablesMD, UserFieldsMD).
CREATE TABLE IF NOT EXISTS "OUTB" ("TableName" varchar(50) PRIMARY KEY, "Descr" varchar(100), "TblNum" integer, "ObjectType" varchar(1));
CREATE TABLE IF NOT EXISTS "CUFD" ("TableID" varchar(50), "FieldID" integer, "AliasID" varchar(50), "Descr" varchar(254),
    "TypeID" varchar(1), "EditType" varchar(1), "SizeID" integer, "EditSize" integer, "Dflt" varchar(254), "NotNull" varchar(1),
    PRIMARY KEY ("TableID", "FieldID"));
CREATE TABLE IF NOT EXISTS "UFD1" ("TableID" varchar(50), "FieldID" integer, "IndexID" integer, "FldValue" varchar(254), "Descr" varchar(254),
    PRIMARY KEY ("TableID", "FieldID", "IndexID"));

-- Users, formatted searches, user queries and their categories.
CREATE TABLE IF NOT EXISTS "OUSR" ("USERID" integer PRIMARY KEY, "USER_CODE" varchar(25) UNIQUE, "U_NAME" varchar(155),
    "E_Mail" varchar(100), "PortNum" varchar(50));
CREATE TABLE IF NOT EXISTS "CSHS" ("IndexID" integer PRIMARY KEY, "FormID" varchar(20), "ItemID" varchar(50), "ColID" varchar(50),
    "Action" varchar(1), "QueryId" integer, "Refresh" varchar(1), "FrceRfrsh" varchar(1), "ByField" varchar(1));
CREATE TABLE IF NOT EXISTS "OQCN" ("CategoryId" integer PRIMARY KEY, "CatName" varchar(100), "PermMask" varchar(20));
CREATE TABLE IF NOT EXISTS "OUQR" ("IntrnalKey" integer PRIMARY KEY, "QCategory" integer, "QName" varchar(100), "QString" text);

-- Internal messages: the message, its recipients' inbox rows, its data columns and lines.
CREATE TABLE IF NOT EXISTS "OALR" ("Code" integer PRIMARY KEY, "Type" varchar(1), "Subject" varchar(254), "UserText" text,
    "UserSign" integer, "RecDate" timestamp);
CREATE TABLE IF NOT EXISTS "OAIB" ("AlertCode" integer, "UserSign" integer, "Opened" varchar(1), "RecDate" timestamp,
    PRIMARY KEY ("AlertCode", "UserSign"));
CREATE TABLE IF NOT EXISTS "ALR2" ("Code" integer, "Location" integer, "ColName" varchar(50), "Link" varchar(1),
    PRIMARY KEY ("Code", "Location"));
CREATE TABLE IF NOT EXISTS "ALR3" ("Code" integer, "Location" integer, "Line" integer, "Value" varchar(254), "ObjType" varchar(20),
    "KeyStr" varchar(254), PRIMARY KEY ("Code", "Location", "Line"));

-- Business partners: header, addresses, contact employees, fiscal tax IDs.
CREATE TABLE IF NOT EXISTS "OCRD" ("CardCode" varchar(50) PRIMARY KEY, "CardName" varchar(100), "E_Mail" varchar(100),
    "Phone1" varchar(20), "Phone2" varchar(20), "BillToDef" varchar(50), "ShipToDef" varchar(50));
CREATE TABLE IF NOT EXISTS "CRD1" ("CardCode" varchar(50), "Address" varchar(50), "AdresType" varchar(1), "AddrType" varchar(100),
    "Street" varchar(100), "StreetNo" varchar(100), "Block" varchar(100), "Building" varchar(100), "ZipCode" varchar(20),
    "City" varchar(100), "County" varchar(100), "State" varchar(3), "Country" varchar(3), PRIMARY KEY ("CardCode", "Address", "AdresType"));
CREATE TABLE IF NOT EXISTS "OCPR" ("CntctCode" integer PRIMARY KEY, "CardCode" varchar(50), "Name" varchar(50), "E_MailL" varchar(100));
CREATE TABLE IF NOT EXISTS "CRD7" ("CardCode" varchar(50), "Address" varchar(50) DEFAULT '', "AddrType" varchar(1) DEFAULT 'S',
    "TaxId0" varchar(32), "TaxId1" varchar(32), "TaxId4" varchar(32), "TaxId8" varchar(32), PRIMARY KEY ("CardCode", "Address", "AddrType"));

-- Marketing documents, one set of tables for each object type: O<X> header, <X>1 lines,
-- <X>2 line expenses, <X>3 expenses, <X>6 installments, <X>9 drawn down payments,
-- <X>12 tax and address extension.
DO $$
DECLARE p text;
BEGIN
  FOREACH p IN ARRAY ARRAY['INV','RIN','DLN','RDN','PCH','RPC','PDN','RPD'] LOOP
    EXECUTE format('CREATE TABLE IF NOT EXISTS %I ("DocEntry" integer PRIMARY KEY, "DocNum" integer, "ObjType" varchar(20),
        "CardCode" varchar(50), "CardName" varchar(100), "DocDate" timestamp, "TaxDate" timestamp, "DocTotal" numeric(19,6),
        "DpmAmnt" numeric(19,6), "DpmAppl" numeric(19,6), "BPLId" integer, "BPLName" varchar(100), "SeqCode" integer,
        "Serial" integer, "SeriesStr" varchar(3), "GroupNum" integer, "CANCELED" varchar(1) DEFAULT ''N'')', 'O' || p);
    EXECUTE format('CREATE TABLE IF NOT EXISTS %I ("DocEntry" integer, "LineNum" integer, "ItemCode" varchar(50),
        "Dscription" varchar(200), "LineTotal" numeric(19,6), "VatSum" numeric(19,6), "TaxOnly" varchar(1) DEFAULT ''N'',
        "CFOPCode" varchar(6), "CSTCode" varchar(6), "BaseEntry" integer, "BaseType" integer, PRIMARY KEY ("DocEntry", "LineNum"))', p || '1');
    EXECUTE format('CREATE TABLE IF NOT EXISTS %I ("DocEntry" integer, "LineNum" integer, "GroupNum" integer,
        "ExpnsCode" integer, "LineTotal" numeric(19,6), PRIMARY KEY ("DocEntry", "LineNum", "GroupNum"))', p || '2');
    EXECUTE format('CREATE TABLE IF NOT EXISTS %I ("DocEntry" integer, "LineNum" integer, "ExpnsCode" integer,
        "LineTotal" numeric(19,6), PRIMARY KEY ("DocEntry", "LineNum"))', p || '3');
    EXECUTE format('CREATE TABLE IF NOT EXISTS %I ("DocEntry" integer, "InstlmntID" integer, "DueDate" timestamp,
        "InsTotal" numeric(19,6), PRIMARY KEY ("DocEntry", "InstlmntID"))', p || '6');
    EXECUTE format('CREATE TABLE IF NOT EXISTS %I ("DocEntry" integer, "LineNum" integer, "BaseAbs" integer,
        "DrawnSum" numeric(19,6), "DocDate" timestamp, PRIMARY KEY ("DocEntry", "LineNum"))', p || '9');
    EXECUTE format('CREATE TABLE IF NOT EXISTS %I ("DocEntry" integer PRIMARY KEY, "StreetS" varchar(100),
        "StreetNoS" varchar(100), "BlockS" varchar(100), "BuildingS" varchar(100), "ZipCodeS" varchar(20),
        "CountyS" varchar(100), "StateS" varchar(3), "CountryS" varchar(3), "AddrTypeS" varchar(100), "CountryB" varchar(3),
        "TaxId0" varchar(32), "TaxId1" varchar(32), "TaxId4" varchar(32), "TaxId8" varchar(32), "Brand" varchar(100),
        "GrsWeight" numeric(19,6), "NetWeight" numeric(19,6), "PackDesc" varchar(100), "QoP" integer, "ShipUnitNo" integer)', p || '12');
  END LOOP;
END $$;

-- The company's user (Company.UserName, by default "manager").
INSERT INTO "OUSR" ("USERID", "USER_CODE", "U_NAME") VALUES (1, 'manager', 'manager') ON CONFLICT DO NOTHING;
