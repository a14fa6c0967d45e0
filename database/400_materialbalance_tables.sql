-- Material-balance tables (MariaDB, run with sql_mode=MSSQL).
-- Columns come from 014_BraroMexMaterialBalance (ReportDate, Material, Element, Isotope,
-- ConciseNote, Process, ProcessDetail collections and BraroMex/Import.vb), 006_NSMaterial base
-- classes, 013_NSAuditMaterialBalanceAuditMater (audit columns),
-- 021_BusinessLogic/MaterialBalanceBusinessLogic.vb (MaterialBalanceProcess and
-- MaterialBalanceProcessDetail column order) and 026 MaterialBalanceRules.vb.
-- MaterialBalancePeriodID, MaterialID, ElementID, IsotopeID and ProcessID are numbered by
-- NSDataLogic.AssignIDs (Max+n); AUTO_INCREMENT only serves rows inserted without an ID.

-- ReportDate/Collection.vb, Obj.vb
CREATE TABLE [MaterialBalanceReportDate] (
  [MaterialBalancePeriodID] int NOT NULL AUTO_INCREMENT,
  [RIS] varchar(10),
  [GeneratedData] varchar(10),
  [StartDate] datetime,
  [EndDate] datetime,
  [DateClosed] datetime,
  PRIMARY KEY ([MaterialBalancePeriodID])
);

-- Material/Collection.vb, Obj.vb; BraroMex/Import.vb
CREATE TABLE [MaterialBalanceMaterial] (
  [MaterialID] int NOT NULL AUTO_INCREMENT,
  [MaterialBalancePeriodID] int,
  [TypeCode] varchar(10),
  [MaterialBalanceCategory] varchar(10),
  [OtherRIS] varchar(10),
  [InventoryChangeType] varchar(10),
  [InternalLineNumber] varchar(10),
  [InternalTransfer] varchar(10),
  [ES] varchar(10),
  [ProductionCode] varchar(10),
  [SequenceNumber] int,
  PRIMARY KEY ([MaterialID]),
  KEY [IX_MaterialBalanceMaterial_MaterialBalancePeriodID] ([MaterialBalancePeriodID])
);

-- Element/Collection.vb, NS_Material.Element
CREATE TABLE [MaterialBalanceElement] (
  [MaterialID] int,
  [ElementID] int NOT NULL AUTO_INCREMENT,
  [ElementWeight] double,
  PRIMARY KEY ([ElementID]),
  KEY [IX_MaterialBalanceElement_MaterialID] ([MaterialID])
);

-- 006 Isotope/*.vb, Isotope/Collection.vb
CREATE TABLE [MaterialBalanceIsotope] (
  [ElementID] int,
  [IsotopeID] int NOT NULL AUTO_INCREMENT,
  [IsotopeType] varchar(10),
  [MaterialType] varchar(10),
  [GenericMaterialType] varchar(10),
  [IsotopeWeight] double,
  PRIMARY KEY ([IsotopeID]),
  KEY [IX_MaterialBalanceIsotope_ElementID] ([ElementID])
);

-- 006 ConciseNote/*.vb, ConciseNote collection
CREATE TABLE [MaterialBalanceConciseNotes] (
  [ConciseNotesID] int NOT NULL AUTO_INCREMENT,
  [MaterialBalancePeriodID] int,
  [MaterialID] int,
  [LineNumber] int,
  [EntryReference] varchar(20),
  [ConciseNoteText] text,
  PRIMARY KEY ([ConciseNotesID])
);
-- The key is numbered by the database whatever key the program sends, as SQL Server numbers an
-- identity column (SqlBulkCopy leaves it out of the rows it sends).
CREATE TRIGGER [MaterialBalanceConciseNotes_NewKey] BEFORE INSERT ON [MaterialBalanceConciseNotes] FOR EACH ROW SET NEW.[ConciseNotesID] = NULL;

-- 021 MaterialBalanceBusinessLogic.vb column order, 006 Process/Collection.vb
CREATE TABLE [MaterialBalanceProcess] (
  [MaterialBalancePeriodID] int,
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
  KEY [IX_MaterialBalanceProcess_MaterialID] ([MaterialID])
);

-- 021 MaterialBalanceBusinessLogic.vb column order, 006 ProcessDetail (no key column: rows are found by ProcessID)
CREATE TABLE [MaterialBalanceProcessDetail] (
  [ProcessID] int,
  [ErrorID] int,
  [LineNumber] int,
  [ExcludeError] char(1),
  [ExcludeComments] varchar(255),
  KEY [IX_MaterialBalanceProcessDetail_ProcessID] ([ProcessID], [ErrorID], [LineNumber])
);

-- the rules read Description by ErrorID (026 MaterialBalanceRules.vb)
CREATE TABLE [MaterialBalanceErrorCode] (
  [ErrorID] int NOT NULL,
  [Description] varchar(255),
  [ShortDescription] varchar(100),
  PRIMARY KEY ([ErrorID])
);

-- Audit copies (Get_MaterialBalanceAuditDataAll)
CREATE TABLE [Audit_MaterialBalanceReportDate] AS SELECT * FROM [MaterialBalanceReportDate] WHERE 1 = 0;
ALTER TABLE [Audit_MaterialBalanceReportDate] ADD [AuditID] int NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
    ADD [ChangedByUserID] varchar(50), ADD [SystemDate] datetime, ADD [ModType] char(1), ADD [ParentID] int;
CREATE TABLE [Audit_MaterialBalanceMaterial] AS SELECT * FROM [MaterialBalanceMaterial] WHERE 1 = 0;
ALTER TABLE [Audit_MaterialBalanceMaterial] ADD [AuditID] int NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
    ADD [ChangedByUserID] varchar(50), ADD [SystemDate] datetime, ADD [ModType] char(1), ADD [ParentID] int;
CREATE TABLE [Audit_MaterialBalanceElement] AS SELECT * FROM [MaterialBalanceElement] WHERE 1 = 0;
ALTER TABLE [Audit_MaterialBalanceElement] ADD [AuditID] int NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
    ADD [ChangedByUserID] varchar(50), ADD [SystemDate] datetime, ADD [ModType] char(1), ADD [ParentID] int;
CREATE TABLE [Audit_MaterialBalanceIsotope] AS SELECT * FROM [MaterialBalanceIsotope] WHERE 1 = 0;
ALTER TABLE [Audit_MaterialBalanceIsotope] ADD [AuditID] int NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
    ADD [ChangedByUserID] varchar(50), ADD [SystemDate] datetime, ADD [ModType] char(1), ADD [ParentID] int;
CREATE TABLE [Audit_MaterialBalanceConciseNotes] AS SELECT * FROM [MaterialBalanceConciseNotes] WHERE 1 = 0;
ALTER TABLE [Audit_MaterialBalanceConciseNotes] ADD [AuditID] int NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
    ADD [ChangedByUserID] varchar(50), ADD [SystemDate] datetime, ADD [ModType] char(1), ADD [ParentID] int;
CREATE TABLE [Audit_MaterialBalanceProcess] AS SELECT * FROM [MaterialBalanceProcess] WHERE 1 = 0;
ALTER TABLE [Audit_MaterialBalanceProcess] ADD [AuditID] int NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
  ADD [SystemDate] datetime, ADD [ModType] char(1), ADD [ParentID] int;
CREATE TABLE [Audit_MaterialBalanceProcessDetail] AS SELECT * FROM [MaterialBalanceProcessDetail] WHERE 1 = 0;
ALTER TABLE [Audit_MaterialBalanceProcessDetail] ADD [AuditID] int NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
    ADD [ChangedByUserID] varchar(50), ADD [SystemDate] datetime, ADD [ModType] char(1), ADD [ParentID] int;

-- MaterialBalanceErrorCode rows: the error IDs 026 MaterialBalanceRules.vb and BraroMex/Import.vb
-- log, described from the check that logs each.
INSERT INTO [MaterialBalanceErrorCode] ([ErrorID], [Description], [ShortDescription]) VALUES
(1, 'TYPE CODE MUST BE 3 OR 4', NULL),
(2, 'RIS INVALID', NULL),
(3, 'RIS NOT ACTIVE FOR INVENTORY', NULL),
(4, 'RIS DELETED', NULL),
(5, 'RIS MISSING', NULL),
(6, 'MATERIAL TYPE INVALID', NULL),
(7, 'MATERIAL TYPE NOT APPLICABLE', NULL),
(9, 'DATES OUTSIDE IAEA ATTACHMENT', NULL),
(14, 'START DATE INVALID', NULL),
(17, 'END DATE INVALID', NULL),
(20, 'ISOTOPE WEIGHT REQUIRED FOR CHANGE TYPE', NULL),
(23, 'ELEMENT WEIGHT DECIMALS INVALID', NULL),
(24, 'WEIGHT DECIMALS NOT ALLOWED BEFORE 10/01/2003', NULL),
(32, 'MATERIAL BALANCE CATEGORY MISSING', NULL),
(33, 'MATERIAL BALANCE CATEGORY NOT ALLOWED', NULL),
(34, 'RECEIPT CATEGORY REQUIRES TYPE CODE 3', NULL),
(35, 'REMOVAL CATEGORY REQUIRES TYPE CODE 4', NULL),
(37, 'OTHER RIS REQUIRED FOR CATEGORY', NULL),
(38, 'OTHER RIS SAME AS RIS', NULL),
(39, 'OTHER RIS INVALID', NULL),
(40, 'OTHER RIS DELETED', NULL),
(41, 'OTHER RIS NOT ACTIVE', NULL),
(42, 'INVENTORY CHANGE TYPE INVALID', NULL),
(43, 'INVENTORY CHANGE TYPE MISSING', NULL),
(44, 'ENTRY STATUS INVALID', NULL),
(47, 'CONCISE NOTE TEXT MISSING', NULL),
(50, 'RIS CATEGORY INVALID', NULL),
(51, 'CATEGORY IS A REMOVAL FOR TYPE CODE 3', NULL),
(52, 'CATEGORY IS A RECEIPT FOR TYPE CODE 4', NULL),
(53, 'INVENTORY CHANGE IS A REMOVAL FOR TYPE CODE 3', NULL),
(54, 'INVENTORY CHANGE IS A RECEIPT FOR TYPE CODE 4', NULL),
(55, 'INVENTORY CHANGE CONFLICTS WITH RECEIPT', NULL),
(56, 'INVENTORY CHANGE CONFLICTS WITH REMOVAL', NULL),
(57, 'RECEIPT CATEGORY TYPE CODE CONFLICT', NULL),
(58, 'CATEGORY RECEIPT/REMOVAL CONFLICT (R)', NULL),
(59, 'REMOVAL CATEGORY TYPE CODE CONFLICT', NULL),
(60, 'CATEGORY RECEIPT/REMOVAL CONFLICT (S)', NULL),
(61, 'MATERIAL TYPE CONFLICTS WITH INVENTORY CHANGE', NULL),
(63, 'CATEGORY INVALID', NULL),
(65, 'CONCISE NOTE LINE NUMBER INVALID', NULL),
(68, 'CONCISE NOTE TEXT HAS INVALID CHARACTERS', NULL),
(69, 'CATEGORY 40/82 NOT ALLOWED', NULL),
(70, 'MATERIAL TYPE NOT ALLOWED FOR CATEGORY 85-93', NULL),
(71, 'BEGINNING PLUS CHANGE LESS THAN ENDING BALANCE', NULL),
(72, 'ISOTOPE WEIGHT NOT ALLOWED FOR MATERIAL TYPE', NULL),
(73, 'INVENTORY CHANGE TYPE NOT ALLOWED FOR CATEGORY', NULL),
(75, 'BEGINNING ELEMENT WEIGHT OUT OF BALANCE', NULL),
(78, 'OTHER RIS NOT APPLICABLE FOR CATEGORY', NULL),
(101, 'RIS CATEGORY Z OR R NOT ALLOWED', NULL),
(102, 'OTHER RIS NOT ALLOWED FOR CATEGORY', NULL),
(103, 'FIRST CONCISE NOTE LINE MUST BE 1', NULL),
(104, 'CONCISE NOTE ENTRY REFERENCE OR TEXT MISSING', NULL),
(105, 'START DATE AFTER END DATE', NULL),
(1002, 'INVALID SEQUENCE NUMBER', NULL),
(1004, 'INVALID ELEMENT WEIGHT', NULL),
(1005, 'INVALID ISOTOPE WEIGHT', NULL),
(1007, 'INVALID OR MISSING LINE NUMBER', NULL),
(1028, 'NEGATIVE WEIGHT NOT ALLOWED ABOVE CATEGORY 81', NULL);
