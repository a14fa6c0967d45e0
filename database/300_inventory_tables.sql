-- Inventory tables (MariaDB, run with sql_mode=MSSQL).
-- Columns come from 029_TalviTraInventory (ReportDate, Material, Element, Isotope, ConciseNote,
-- Process, ProcessDetail collections and TalviTra/Import.vb), 006_NSMaterial base classes,
-- 005_NSAuditInventoryInventory (audit columns), 021_BusinessLogic/InventoryBusinessLogic.vb
-- (InventoryProcess and InventoryProcessDetail column order), 026 InventoryRules.vb and 030 SQL.
-- InventoryPeriodID, MaterialID, ElementID, IsotopeID and ProcessID are numbered
-- by NSDataLogic.AssignIDs (Max+n); AUTO_INCREMENT only serves rows inserted without an ID.

-- ReportDate/Collection.vb, Obj.vb
CREATE TABLE [InventoryReportDate] (
  [InventoryPeriodID] int NOT NULL AUTO_INCREMENT,
  [RIS] varchar(10),
  [GeneratedData] varchar(10),
  [InventoryDate] datetime,
  [DateClosed] datetime,
  PRIMARY KEY ([InventoryPeriodID])
);

-- Material/Collection.vb mappings, TalviTra/Import.vb SetValue names (Project, OwnerCode)
CREATE TABLE [InventoryMaterial] (
  [MaterialID] int NOT NULL AUTO_INCREMENT,
  [InventoryPeriodID] int,
  [Project] varchar(20),
  [OwnerCode] varchar(10),
  [cccn] varchar(10),
  [Scrap] varchar(10),
  [ANSIScrapCode] varchar(10),
  [cuea_prod] varchar(10),
  [cuea_cat] varchar(10),
  [SequenceNumber] int,
  [BatchNumber] varchar(50),
  [NumberOfItems] int,
  [KeyMeasurementPoint] varchar(10),
  [MeasurementBasis] varchar(10),
  [OtherKeyMeasurementPoint] varchar(10),
  [MeasurementMethod] varchar(10),
  [CompCode] varchar(10),
  [FacilityCompCode] varchar(10),
  [IAEACompCode] varchar(10),
  [crpt_ccn] varchar(10),
  [ProcessCode] varchar(10),
  [Location] varchar(50),
  [SiteMBA] varchar(10),
  PRIMARY KEY ([MaterialID]),
  KEY [IX_InventoryMaterial_InventoryPeriodID] ([InventoryPeriodID])
);

-- Element/Collection.vb, NS_Material.Element
CREATE TABLE [InventoryElement] (
  [MaterialID] int,
  [ElementID] int NOT NULL AUTO_INCREMENT,
  [ElementWeight] double,
  PRIMARY KEY ([ElementID]),
  KEY [IX_InventoryElement_MaterialID] ([MaterialID])
);

-- 006 Isotope/*.vb, Isotope/Collection.vb
CREATE TABLE [InventoryIsotope] (
  [ElementID] int,
  [IsotopeID] int NOT NULL AUTO_INCREMENT,
  [IsotopeType] varchar(10),
  [MaterialType] varchar(10),
  [GenericMaterialType] varchar(10),
  [IsotopeWeight] double,
  [IsotopeWeightPercent] double,
  [IsotopeLOE] double,
  PRIMARY KEY ([IsotopeID]),
  KEY [IX_InventoryIsotope_ElementID] ([ElementID])
);

-- 006 ConciseNote/*.vb, ConciseNote collection
CREATE TABLE [InventoryConciseNotes] (
  [ConciseNotesID] int NOT NULL AUTO_INCREMENT,
  [InventoryPeriodID] int,
  [MaterialID] int,
  [LineNumber] int,
  [EntryReference] varchar(20),
  [ConciseNoteText] text,
  PRIMARY KEY ([ConciseNotesID])
);
-- The key is numbered by the database whatever key the program sends, as SQL Server numbers an
-- identity column (SqlBulkCopy leaves it out of the rows it sends).
CREATE TRIGGER [InventoryConciseNotes_NewKey] BEFORE INSERT ON [InventoryConciseNotes] FOR EACH ROW SET NEW.[ConciseNotesID] = NULL;

-- 021 InventoryBusinessLogic.vb column order, 006 Process/Collection.vb
CREATE TABLE [InventoryProcess] (
  [InventoryPeriodID] int,
  [MaterialID] int,
  [ProcessID] int NOT NULL AUTO_INCREMENT,
  [SubmittedBy] varchar(50),
  [ReportedByRIS] varchar(10),
  [Status] varchar(10),
  [RunNumber] int,
  [RIS] varchar(10),
  [WorkDate] datetime,
  [SequenceNumber] int,
  [ProcessCode] varchar(10),
  [ChangedByUserId] varchar(50),
  PRIMARY KEY ([ProcessID]),
  KEY [IX_InventoryProcess_MaterialID] ([MaterialID])
);

-- 021 InventoryBusinessLogic.vb column order, 006 ProcessDetail (no key column: rows are found by ProcessID)
CREATE TABLE [InventoryProcessDetail] (
  [ProcessID] int,
  [ErrorID] int,
  [LineNumber] int,
  [ExcludeError] char(1),
  [ExcludeComments] varchar(255),
  KEY [IX_InventoryProcessDetail_ProcessID] ([ProcessID], [ErrorID], [LineNumber])
);

-- the rules read Description by ErrorID (026 InventoryRules.vb)
CREATE TABLE [InventoryErrorCode] (
  [ErrorID] int NOT NULL,
  [Description] varchar(255),
  [ShortDescription] varchar(100),
  PRIMARY KEY ([ErrorID])
);

-- Audit copies (Get_InventoryAuditDataAll)
CREATE TABLE [Audit_InventoryReportDate] AS SELECT * FROM [InventoryReportDate] WHERE 1 = 0;
ALTER TABLE [Audit_InventoryReportDate] ADD [AuditID] int NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
    ADD [ChangedByUserID] varchar(50), ADD [SystemDate] datetime, ADD [ModType] char(1), ADD [ParentID] int;
CREATE TABLE [Audit_InventoryMaterial] AS SELECT * FROM [InventoryMaterial] WHERE 1 = 0;
ALTER TABLE [Audit_InventoryMaterial] ADD [AuditID] int NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
    ADD [ChangedByUserID] varchar(50), ADD [SystemDate] datetime, ADD [ModType] char(1), ADD [ParentID] int;
CREATE TABLE [Audit_InventoryElement] AS SELECT * FROM [InventoryElement] WHERE 1 = 0;
ALTER TABLE [Audit_InventoryElement] ADD [AuditID] int NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
    ADD [ChangedByUserID] varchar(50), ADD [SystemDate] datetime, ADD [ModType] char(1), ADD [ParentID] int;
CREATE TABLE [Audit_InventoryIsotope] AS SELECT * FROM [InventoryIsotope] WHERE 1 = 0;
ALTER TABLE [Audit_InventoryIsotope] ADD [AuditID] int NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
    ADD [ChangedByUserID] varchar(50), ADD [SystemDate] datetime, ADD [ModType] char(1), ADD [ParentID] int;
CREATE TABLE [Audit_InventoryConciseNotes] AS SELECT * FROM [InventoryConciseNotes] WHERE 1 = 0;
ALTER TABLE [Audit_InventoryConciseNotes] ADD [AuditID] int NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
    ADD [ChangedByUserID] varchar(50), ADD [SystemDate] datetime, ADD [ModType] char(1), ADD [ParentID] int;
CREATE TABLE [Audit_InventoryProcess] AS SELECT * FROM [InventoryProcess] WHERE 1 = 0;
ALTER TABLE [Audit_InventoryProcess] ADD [AuditID] int NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
  ADD [SystemDate] datetime, ADD [ModType] char(1), ADD [ParentID] int;
CREATE TABLE [Audit_InventoryProcessDetail] AS SELECT * FROM [InventoryProcessDetail] WHERE 1 = 0;
ALTER TABLE [Audit_InventoryProcessDetail] ADD [AuditID] int NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
    ADD [ChangedByUserID] varchar(50), ADD [SystemDate] datetime, ADD [ModType] char(1), ADD [ParentID] int;

-- InventoryErrorCode rows. 1-46 are the ILEX names 026 InventoryRules.vb logs (the enum is not in
-- the code: these IDs, in the names' alphabetical order, are the values it must carry; ShortDescription
-- holds the name). 1001-1014 are the errors TalviTra/Import.vb logs while reading the XML.
INSERT INTO [InventoryErrorCode] ([ErrorID], [Description], [ShortDescription]) VALUES
(1, 'ANSI SCRAP CODE INVALID', 'Facility_AE_Ansi_Scrap_Code_Invalid'),
(2, 'CHECK ELEMENT ISOTOPE WEIGHTS', 'Facility_AE_Check_Element_Isotope_Weights'),
(3, 'COMP CODE DOE 873 REPORTABLE', 'Facility_AE_Comp_Code_DOE_873_Reportable'),
(4, 'COMP CODE FOR IAEA NOT ALLOWED', 'Facility_AE_Comp_Code_For_IAEA_Not_Allowed'),
(5, 'COMP CODE MATERIAL CONFLICT', 'Facility_AE_Comp_Code_Material_Conflict'),
(6, 'COMP CODE NOT DIRECT ENTRY', 'Facility_AE_Comp_Code_Not_Direct_Entry'),
(7, 'COMP CODE NOT IN SCRAP CODE', 'Facility_AE_Comp_Code_Not_In_Scrap_Code'),
(8, 'CONCISE NOTE REQUIRED MISSING', 'Facility_AE_Concise_Note_Required_Missing'),
(9, 'DATA NOT ALLOWED FACILITY CODE', 'Facility_AE_Data_Not_Allowed_Facility_Code'),
(10, 'DISPOSITION NOT AUTHORIZED IAEA NRC DATE', 'Facility_AE_Disp_Not_Authrz_IAEA_NRC_Date'),
(11, 'ELEMENT WEIGHT INVALID', 'Facility_AE_Element_Weight_Invalid'),
(12, 'ISO WEIGHT PERCENT INVALID 899', 'Facility_AE_Iso_Weight_Percent_Invalid_899'),
(13, 'ISO WEIGHT GREATER THAN ELEMENT WEIGHT', 'Facility_AE_Iso_Wt_Greater_Than_Element_Wt'),
(14, 'ISOTOPE WEIGHT PERCENT INVALID', 'Facility_AE_Isotope_Weight_Percent_Invalid'),
(15, 'KEY MEASUREMENT POINT MISSING IAEA', 'Facility_AE_Key_Measurement_Point_Missing_IAEA'),
(16, 'MATERIAL CONFLICTS WITH PROJECT', 'Facility_AE_Material_Conflicts_with_Project'),
(17, 'MATERIAL PROJECT NO LONGER VALID', 'Facility_AE_Material_Project_No_Longer_Valid'),
(18, 'MATERIAL PROJECT REQUIRED', 'Facility_AE_Material_Project_Required'),
(19, 'MATERIAL TYPE CONFLICTS WITH GENERIC', 'Facility_AE_Material_Type_Conflicts_With_Generic'),
(20, 'MATERIAL TYPE INVALID', 'Facility_AE_Material_Type_Invalid'),
(21, 'MATERIAL TYPE NOT APPLICABLE', 'Facility_AE_Material_Type_Not_Applicable'),
(22, 'MATERIAL TYPE TYPE CHECK 899', 'Facility_AE_Material_Type_Type_Check_899'),
(23, 'MEASURE METHOD INVALID', 'Facility_AE_Measure_Method_Invalid'),
(24, 'MEASURE METHOD MATERIAL CONFLICT', 'Facility_AE_Measure_Method_Material_Conflict'),
(25, 'MEASUREMENT METHOD BASIS INVALID', 'Facility_AE_Measurement_Meth_Basis_Invalid'),
(26, 'OTHER KEY MEASUREMENT POINT INVALID CHARS', 'Facility_AE_Other_Key_Meas_Point_Invalid_Chars'),
(27, 'OTHER KEY MEASURE POINT INVALID', 'Facility_AE_Other_Key_Measure_Point_Invalid'),
(28, 'OTHER OWNER NOT ALLOWED', 'Facility_AE_Other_Owner_Not_Allowed'),
(29, 'PROJECT REQUIRES OWNER G', 'Facility_AE_Project_Requires_Owner_G'),
(30, 'UEAACT PRODUCT CODE INVALID', 'Facility_AE_Ueaact_Product_Code_Invalid'),
(31, 'WHOLE ENRICHED ELEMENTS', 'Facility_AE_Whole_Enriched_Elements'),
(32, 'WHOLE ENRICHED ISOTOPES', 'Facility_AE_Whole_Enriched_Isotopes'),
(33, '899 SUMMARY REPEAT', 'Facility_Inventory_899_Summary_Repeat'),
(34, 'CONCISE NOTE LINE NOT FOUND', 'Facility_Inventory_Concise_Note_Line_Not_Found'),
(35, 'FUTURE DATE', 'Facility_Inventory_Future_Date'),
(36, 'SEQUENCE DUPLICATE', 'Facility_Inventory_Sequence_Duplicate'),
(37, 'SEQUENCE REQUIRED', 'Facility_Inventory_Sequence_Required'),
(38, 'SUM EXCESS NINE 99', 'Facility_Inventory_Sum_Excess_Nine_99'),
(39, 'SUM NINE 99', 'Facility_Inventory_Sum_Nine_99'),
(40, 'WEIGHT MISSING INVALID', 'Facility_Inventory_Weight_Missing_Invalid'),
(41, 'REPORTING UNIT INVALID MONTH', 'Facility_Reporting_Unit_Invalid_Month'),
(42, 'REPORTING UNIT ISO WEIGHT MISSING INVALID', 'Facility_Reporting_Unit_Iso_Wt_Missing_Invalid'),
(43, 'REPORTING UNIT ISO WEIGHT PERCENT INVALID', 'Facility_Reporting_Unit_Iso_Wt_Perc_Invalid'),
(44, 'REPORTING UNIT RIS INVALID', 'Facility_Reporting_Unit_RIS_Invalid'),
(45, 'CANNOT LOCATE FIRST CONCISE NOTE LINE FOR MT PAGE ONE', 'Other_Cannot_Locate_First_Concise_Note_Line_For_MT_Page_One'),
(46, 'NOT ON RIS FILE', 'Other_Not_On_RIS_File'),
(1001, 'INVALID REPORT DATE', 'Import_Invalid_Date'),
(1002, 'INVALID SEQUENCE NUMBER', 'Import_Invalid_Sequence'),
(1003, 'INVALID NUMBER OF ITEMS', 'Import_Invalid_Number_Of_Items'),
(1004, 'INVALID ELEMENT WEIGHT', 'Import_Invalid_Element_Weight'),
(1005, 'INVALID ISOTOPE WEIGHT', 'Import_Invalid_Isotope_Weight'),
(1006, 'INVALID WEIGHT PERCENT', 'Import_Invalid_Weight_Percent'),
(1007, 'INVALID OR MISSING LINE NUMBER', 'Import_Invalid_Line_Number'),
(1013, 'ELEMENT WEIGHT OVERFLOW (*)', 'Import_Element_Weight_Overflow'),
(1014, 'ISOTOPE WEIGHT OVERFLOW (*)', 'Import_Isotope_Weight_Overflow');
