-- Communications, IAEA and Annex tables (MariaDB, run with sql_mode=MSSQL).
-- Communications: 012_NSCommunicationsCommunications (ComHeader/Obj.vb and each Com* collection's
-- InitPropertyMappings and Obj types; HeaderId, ComBatchId, Link741HeaderID, MaterialID and
-- ObligationID are numbered by NSDataLogic.AssignIDs). A column a getter reads as a number or String
-- without a DBNull check defaults to 0 or ''.
-- IAEA: 028_NSIAEAIAEA (Header, Material/IAEA.vb, Material207, IAEA207Data/IAEA288Data, Exclusion,
-- Exclusion2015, ReportNumber, ReportNumber2015, IAEA2015Missed, IAEA2015DeleteEntries), 030_CALVALIO
-- SQL and bulk copies (IAEA288DataNew, IAEA288DataNewForce, IAEA288MBR, IAEA2015ReportNumber) and
-- the grid columns 025 IAEA207.vb / IAEA288 forms send (ChangesToDT).
-- Annex: 001_AnnexData/Database.cs (Annex1A/2/4/5 counts, DailyRunSummary, ref_Country_iTRAC) and the
-- grid columns the Annex forms read.

-- ComHeader/Obj.vb
CREATE TABLE [ComHeader] (
  [HeaderId] int NOT NULL AUTO_INCREMENT,
  [DocumentID] varchar(50) DEFAULT '',
  [CountryDocumentIssuedFrom] varchar(10) DEFAULT '',
  [CountryDocumentIssuedTo] varchar(10) DEFAULT '',
  [DocumentType] varchar(10) DEFAULT '',
  [SerialNumber] varchar(50) DEFAULT '',
  [SourceDocumentType] varchar(10) DEFAULT '',
  [RevisionNumber] int DEFAULT 0,
  [ActivityFromCountry] varchar(10) DEFAULT '',
  [ActivityToCountry] varchar(10) DEFAULT '',
  [CaptureDateA] datetime,
  [CaptureDateB] datetime,
  [ActivityDate] datetime,
  [ActivityPeriod] int,
  [License] varchar(50) DEFAULT '',
  [AlternateReferenceId] varchar(50) DEFAULT '',
  [Batch] varchar(50) DEFAULT '',
  [ImportExportId] varchar(50) DEFAULT '',
  [AnnForecastId] varchar(50) DEFAULT '',
  [USReference] varchar(50) DEFAULT '',
  [PhysicalForm] varchar(50) DEFAULT '',
  [ActiveRecord] char(1),
  [StatusOfEntry] varchar(10) DEFAULT '',
  [TransitComment] varchar(255) DEFAULT '',
  [USPort] varchar(50) DEFAULT '',
  [TransitMatched] char(1),
  [Reconciled] char(1),
  [ReportedTransitMatchReportNum] varchar(50) DEFAULT '',
  PRIMARY KEY ([HeaderId])
);

-- ComLinkCom/ComLinkCom.vb
CREATE TABLE [ComLinkCom] (
  [HeaderId] int NOT NULL,
  [ParentID] int NOT NULL,
  PRIMARY KEY ([HeaderId], [ParentID])
);

-- ComLink741Header/ComLink741Header.vb
CREATE TABLE [ComLink741Header] (
  [Link741HeaderID] int NOT NULL AUTO_INCREMENT,
  [HeaderId] int,
  [SeriesID] int,
  [VersionID] int,
  [ShipperRIS] varchar(10),
  [ReceiverRIS] varchar(10),
  [TransferNumber] varchar(8),
  [CorrectionNumber] varchar(10),
  [ActionCode] varchar(10),
  [ActivityDate] datetime,
  [ProcessPeriod] int,
  PRIMARY KEY ([Link741HeaderID])
);

-- ComLink741Material/ComLink741Material.vb
CREATE TABLE [ComLink741Material] (
  [HeaderId] int NOT NULL,
  [VersionID] int,
  [MaterialID] int NOT NULL,
  [LineNumber] int DEFAULT 0,
  [BatchNumber] varchar(50),
  [MaterialType] varchar(10),
  [GenericMaterialType] varchar(10),
  [ElementWeight] double DEFAULT 0,
  [IsotopeWeight] double DEFAULT 0,
  [IsotopeWeightPercent] double DEFAULT 0,
  PRIMARY KEY ([HeaderId], [MaterialID])
);

-- ComLink741Obligation/*.vb
CREATE TABLE [ComLink741Obligation] (
  [HeaderId] int NOT NULL,
  [VersionID] int DEFAULT 0,
  [ObligationID] int NOT NULL,
  [LineNumber] int DEFAULT 0,
  [CountryOfObligation] varchar(10),
  [MaterialType] varchar(10),
  [GenericMaterialType] varchar(10),
  [ElementWeight] double DEFAULT 0,
  [IsotopeWeight] double DEFAULT 0,
  PRIMARY KEY ([HeaderId], [ObligationID])
);

-- ComBatch/*.vb
CREATE TABLE [ComBatch] (
  [ComBatchId] int NOT NULL AUTO_INCREMENT,
  [HeaderId] int DEFAULT 0,
  [Batch] varchar(50),
  [MaterialType] varchar(10),
  [ElementWeight] double,
  [IsotopeWeight] double,
  PRIMARY KEY ([ComBatchId])
);

-- ComMaterial/ComMaterial.vb
CREATE TABLE [ComMaterial] (
  [HeaderId] int DEFAULT 0,
  [MaterialID] int NOT NULL AUTO_INCREMENT,
  [MaterialType] varchar(10) DEFAULT '',
  [MaterialAllocation] varchar(10) DEFAULT '',
  [Obligation] varchar(10) DEFAULT '',
  [ElementWeight] double DEFAULT 0,
  [IsotopeWeight] double DEFAULT 0,
  [IsotopeWeightPercent] double DEFAULT 0,
  [ReportedUnitOfMeasure] varchar(10) DEFAULT '',
  [ReportedMaterialType] varchar(10) DEFAULT '',
  PRIMARY KEY ([MaterialID])
);

-- ComTransitMatchMass/*.vb (in the communications TableNames list)
CREATE TABLE [ComTransitMatchMass] (
  [ShipperRIS] varchar(10),
  [ReceiverRIS] varchar(10),
  [TransferNumber] varchar(8),
  [CorrectionNumber] varchar(10),
  [ActionCode] varchar(10),
  [LineNumber] int DEFAULT 0,
  [MaterialType] varchar(10),
  [GenericMaterialType] varchar(10),
  [BatchNumber] varchar(50),
  [CountryOfObligation] varchar(10),
  [ElementWeight] double DEFAULT 0,
  [IsotopeWeight] double DEFAULT 0,
  [IsotopeWeightPercent] double DEFAULT 0,
  [ActivityDate] datetime,
  [ProcessPeriod] int,
  [SeriesId] int,
  [VersionId] int,
  [MaterialId] int,
  [ObligationId] int,
  [HeaderId] int DEFAULT 0
);

-- ComTransitMatchBatch/ComTransitMatchBatch.vb
CREATE TABLE [ComTransitMatchBatch] (
  [ShipperRIS] varchar(10),
  [ReceiverRIS] varchar(10),
  [TransferNumber] varchar(8),
  [CorrectionNumber] varchar(10),
  [ActionCode] varchar(10),
  [MaterialType] varchar(10),
  [BatchNumber] varchar(50),
  [CountryOfObligation] varchar(10),
  [ElementWeight] double DEFAULT 0,
  [IsotopeWeight] double DEFAULT 0,
  [ActivityDate] datetime,
  [ProcessPeriod] int,
  [SeriesId] int,
  [VersionId] int,
  [HeaderId] int
);

-- ComTransitMatchObl/ComTransitMatchObl.vb
CREATE TABLE [ComTransitMatchObl] (
  [ShipperRIS] varchar(10),
  [ReceiverRIS] varchar(10),
  [TransferNumber] varchar(8),
  [CorrectionNumber] varchar(10),
  [ActionCode] varchar(10),
  [MaterialType] varchar(10),
  [BatchNumber] varchar(50),
  [CountryOfObligation] varchar(10),
  [ElementWeight] double DEFAULT 0,
  [IsotopeWeight] double DEFAULT 0,
  [ActivityDate] datetime,
  [ProcessPeriod] int,
  [SeriesId] int,
  [VersionId] int,
  [ObligationID] int,
  [HeaderId] int
);

-- Header/Collection.vb, Obj.vb (Header207 / Header288 name the tables)
CREATE TABLE [IAEA207Header] (
  [SeriesID] int,
  [VersionID] int,
  [IAEAVersionID] int NOT NULL AUTO_INCREMENT,
  [RIS] varchar(10),
  [ReportNumber] int,
  [ShipperRIS] varchar(10),
  [ReceiverRIS] varchar(10),
  [TransferNumber] varchar(8),
  [CorrectionNumber] varchar(10),
  [ProcessCode] varchar(10),
  [ActionCode] varchar(10),
  [IAEACorrectionNumber] varchar(10),
  [IAEAActionCode] varchar(10),
  [ActivityDate] datetime,
  [CaptureDate] datetime,
  [GeneratedData] varchar(10),
  [NumberOfLines] int,
  [ProcessPeriod] int,
  [ConciseNoteFlag] varchar(10),
  [ExclusionProcessPeriod] int,
  PRIMARY KEY ([IAEAVersionID])
);

CREATE TABLE [IAEA288Header] LIKE [IAEA207Header];

-- Material/Collection.vb mappings with Material/IAEA.vb types; crpt_type from Material207/Collection.vb (latin1: the codes are ASCII and the row is too wide for utf8mb4)
CREATE TABLE [IAEA207Material] (
  [SeriesID] int,
  [VersionID] int,
  [MaterialID] int,
  [IAEAVersionID] int,
  [IAEAMaterialID] int NOT NULL AUTO_INCREMENT,
  [ShipperRIS] varchar(10),
  [ReceiverRIS] varchar(10),
  [TransferNumber] varchar(8),
  [CorrectionNumber] varchar(50),
  [ActionCode] varchar(50),
  [IAEACorrectionNumber] varchar(50),
  [IAEAActionCode] varchar(50),
  [GeneratedData] varchar(50),
  [UseCode] varchar(50),
  [BatchNumber] varchar(50),
  [MaterialType] varchar(50),
  [CompCode] varchar(50),
  [OwnerCode] varchar(50),
  [KeyMeasurementPoint] varchar(50),
  [MeasurementBasis] varchar(50),
  [OtherKeyMeasurementPoint] varchar(50),
  [MeasurementMethod] varchar(50),
  [IAEACompCode] varchar(50),
  [FacilityCompCode] varchar(50),
  [NRCCode] varchar(50),
  [ProcessPeriod] int,
  [RIS] varchar(10),
  [BackReferenceChangeDigit] varchar(50),
  [BackReferenceLineNumber] varchar(50),
  [NumberOfItems] int,
  [co_cor_ln] varchar(50),
  [EntryStatus] varchar(50),
  [ElementWeight] double,
  [IsotopeWeight] double,
  [IsotopeWeightPercent] double,
  [GenericMaterialType] varchar(50),
  [IAEALineNumber] int,
  [IAEAReportNumber] int,
  [cb_was_ln] varchar(50),
  [cb_ref_rpt] varchar(50),
  [NewReportLineNumber] varchar(50),
  [RefReportNumber] varchar(50),
  [RefLineNumber] varchar(50),
  [ReportLineNumber] varchar(50),
  [LineNumber] int,
  [IAEAElementWeight] double,
  [IAEAIsotopeWeight] double,
  [T001_IAEAReportNumber] varchar(50),
  [T002_IAEALineNumber_TotalEntries] varchar(50),
  [T003_IAEAReportDate] varchar(50),
  [T006_IAEAEncoder] varchar(50),
  [T010_IAEAReportType] varchar(50),
  [T015_EarliestActDate_LatestActDate] varchar(255),
  [T207_FacilityCode] varchar(50),
  [T307_RIS] varchar(10),
  [T309_EntryStatus_RefLine_refreport] varchar(255),
  [T310_TransferSeries] varchar(50),
  [T370_IAEAShipperRIS] varchar(10),
  [T372_IAEAReceiverRIS] varchar(10),
  [T390_ConciseNoteFlag] varchar(50),
  [T407_KeyMeasurementPoint] varchar(50),
  [T411_UseCode] varchar(50),
  [T412_ActivityDate] varchar(50),
  [T430_IAEACompCode] varchar(50),
  [T435_CompCode] varchar(50),
  [T436_CompDesc] varchar(255),
  [T445_NonLatinAlpahID] varchar(50),
  [T446_BatchNumber] varchar(50),
  [T447_ShipperBatchName] varchar(50),
  [T469_MB_OKMP_MM] varchar(50),
  [T470_NumberOfItems] varchar(50),
  [TagElement] varchar(50),
  [TagElementWeight] varchar(50),
  [TAGElementunit] varchar(50),
  [TagIsotope] varchar(50),
  [TagIsotopeWeight] varchar(50),
  [TagIsotopeunit] varchar(50),
  [Textfield] varchar(255),
  [ToBatchNumber] varchar(50),
  [ToMaterialType] varchar(50),
  [ToElementWeight] double,
  [ToIsotopeWeight] double,
  [CC] varchar(50),
  [FAC] varchar(50),
  [MBA] varchar(50),
  [RN] int,
  [RS] varchar(50),
  [RepDate] datetime,
  [hComment] varchar(255),
  [EncoderName] varchar(50),
  [StartDate] datetime,
  [EndDate] datetime,
  [EN] int,
  [ES] varchar(50),
  [SARId] varchar(50),
  [CorrToRN] int,
  [CorrToEN] int,
  [CorrToSAR] varchar(50),
  [CorrectionPrincipleCodeType] varchar(50),
  [ICRInventoryChangeCodeType] varchar(50),
  [EventDate] datetime,
  [AccDate] datetime,
  [FromCC] varchar(50),
  [FromFAC] varchar(50),
  [FromMBA] varchar(50),
  [ToCC] varchar(50),
  [ToFAC] varchar(50),
  [ToMBA] varchar(50),
  [KMP] varchar(50),
  [Batch] varchar(50),
  [ContainerID] varchar(50),
  [ShipperBN] varchar(50),
  [NumItems] int,
  [MDC] varchar(50),
  [OpMDC] varchar(50),
  [OpMDText] varchar(255),
  [MeasBasis] varchar(50),
  [MeasKMP] varchar(50),
  [MeasMethod] varchar(50),
  [Burnup] double,
  [Comment] varchar(255),
  [E] double,
  [U] double,
  [N] double,
  [D] double,
  [U233] double,
  [U234] double,
  [U235] double,
  [U236] double,
  [U238] double,
  [UF] double,
  [NF] double,
  [DF] double,
  [P] double,
  [Pu238] double,
  [Pu239] double,
  [Pu240] double,
  [Pu241] double,
  [Pu242] double,
  [PF] double,
  [T] double,
  [W] double,
  [InventoryChangeReport] varchar(50),
  [crpt_type] varchar(10),
  PRIMARY KEY ([IAEAMaterialID])
) DEFAULT CHARSET=latin1;

CREATE TABLE [IAEA288Material] LIKE [IAEA207Material];

-- IAEA207Data/IAEA288Data: the material columns plus the header columns IAEA207Data/Collection.vb maps
CREATE TABLE [IAEA207Data] AS SELECT * FROM [IAEA207Material] WHERE 1 = 0;
ALTER TABLE [IAEA207Data] ADD [ActivityDate] datetime, ADD [CaptureDate] datetime, ADD [NumberOfLines] int,
  ADD [ConciseNoteFlag] varchar(10), ADD [ExclusionProcessPeriod] int, ADD KEY [IX_IAEA207Data_IAEAVersionID] ([IAEAVersionID]);
CREATE TABLE [IAEA288Data] LIKE [IAEA207Data];

-- Exclusion/Collection.vb, Obj.vb
CREATE TABLE [IAEAExclusion] (
  [IAEAExclusionID] int NOT NULL AUTO_INCREMENT,
  [SeriesID] int,
  [VersionID] int,
  [ReportType] varchar(20),
  [IAEAReportNumber] int,
  [ShipperRIS] varchar(10),
  [ReceiverRIS] varchar(10),
  [TransferNumber] varchar(8),
  [CorrectionNumber] varchar(10),
  [ActionCode] varchar(10),
  [NumberOfLines] int,
  [GeneratedData] varchar(10),
  [ActivityDate] datetime,
  [CaptureDate] datetime,
  [ProcessPeriod] int,
  [ExclusionProcessPeriod] int,
  [mnotes] varchar(255),
  [IAEARIS] varchar(10),
  PRIMARY KEY ([IAEAExclusionID])
);

-- Exclusion2015/Collection.vb
CREATE TABLE [IAEA2015Exclusion] (
  [IAEAExclusionID] int NOT NULL AUTO_INCREMENT,
  [SeriesID] int,
  [VersionID] int,
  [ReportType] varchar(20),
  [IAEAReportNumber] int,
  [ShipperRIS] varchar(10),
  [ReceiverRIS] varchar(10),
  [TransferNumber] varchar(8),
  [CorrectionNumber] varchar(10),
  [ActionCode] varchar(10),
  [NumberOfLines] int,
  [GeneratedData] varchar(10),
  [ActivityDate] datetime,
  [CaptureDate] datetime,
  [ProcessPeriod] int,
  [ExclusionProcessPeriod] int,
  [mnotes] varchar(255),
  [IAEARIS] varchar(10),
  PRIMARY KEY ([IAEAExclusionID])
);

-- IAEA2015DeleteEntries/2015DeleteEntriesObj.vb
CREATE TABLE [IAEA2015DeleteEntries] (
  [SeriesID] int,
  [VersionID] int,
  [ReportType] varchar(20),
  [IAEAReportNumber] int,
  [ShipperRIS] varchar(10),
  [ReceiverRIS] varchar(10),
  [TransferNumber] varchar(8),
  [CorrectionNumber] varchar(10),
  [ActionCode] varchar(10),
  [NumberOfLines] int,
  [GeneratedData] varchar(10),
  [ActivityDate] datetime,
  [CaptureDate] datetime,
  [ProcessPeriod] int,
  [mnotes] varchar(255)
);

-- IAEA2015Missed/*.vb
CREATE TABLE [IAEA2015Missed] (
  [RIS] varchar(10),
  [MissedID] int NOT NULL AUTO_INCREMENT,
  [SeriesID] int,
  [VersionID] int,
  [MaterialID] int,
  [ElementID] int,
  [IsotopeID] int,
  [ReportType] varchar(20),
  [IAEAReportNumber] int,
  PRIMARY KEY ([MissedID])
);

-- ReportNumber/Collection.vb (ReportGroup ICR-207/ICR-288)
CREATE TABLE [IAEAReportNumber] (
  [IAEAReportNumberID] int NOT NULL AUTO_INCREMENT,
  [RIS] varchar(10),
  [NumberOfLines] int,
  [ReportGroup] varchar(20),
  [ReportNumber] int,
  [ReportName] varchar(20),
  [TotalLines] int,
  [ProcessPeriod] int,
  [DateGenerated] datetime,
  [BeginDate] datetime,
  [EndDate] datetime,
  [mnotes] varchar(255),
  PRIMARY KEY ([IAEAReportNumberID])
);

-- ReportNumber2015/Collection.vb, 030 IAEAReport.cs/IAEA288REport.cs SQL (ReportName ICR-207, ICR-288, PIL, MBR, MBR-288)
CREATE TABLE [IAEA2015ReportNumber] (
  [IAEAReportNumberID] int NOT NULL AUTO_INCREMENT,
  [RIS] varchar(10),
  [NumberOfLines] int,
  [ReportGroup] varchar(20),
  [ReportNumber] int,
  [ReportName] varchar(20),
  [TotalLines] int,
  [ProcessPeriod] int,
  [DateGenerated] datetime,
  [BeginDate] datetime,
  [EndDate] datetime,
  [mnotes] varchar(255),
  PRIMARY KEY ([IAEAReportNumberID])
);

-- 030 IAEA288REport.cs (bulk copy mapped by name, TVP merges), 025 IAEA207.vb ChangesToDT and IAEA288 grid columns; active and forceonreport are Boolean grid columns (tinyint(1))
CREATE TABLE [IAEA288DataNew] (
  [IAEAReportID] int NOT NULL AUTO_INCREMENT,
  [IAEAReportRIS] varchar(10),
  [active] tinyint(1),
  [IAEAReportNumber] int,
  [IAEALineNumber] int,
  [T001_IAEAReportNumber] varchar(50),
  [T002_IAEALineNumber_TotalEntries] varchar(50),
  [T003_IAEAReportDate] varchar(50),
  [T006_IAEAEncoder] varchar(50),
  [T010_IAEAReportType] varchar(50),
  [T015_EarliestActDate_LatestActDate] varchar(255),
  [T207_FacilityCode] varchar(50),
  [T307_RIS] varchar(50),
  [T309_EntryStatus_RefLine_refreport] varchar(255),
  [T309_RefReport] varchar(50),
  [T309_RefLine] varchar(50),
  [T310_TransferSeries] varchar(50),
  [T370_IAEAShipperRIS] varchar(50),
  [T372_IAEAReceiverRIS] varchar(50),
  [T390_ConciseNoteFlag] varchar(50),
  [T407_KeyMeasurementPoint] varchar(50),
  [T411_UseCode] varchar(50),
  [T412_ActivityDate] varchar(50),
  [T430_IAEACompCode] varchar(50),
  [T435_CompCode] varchar(50),
  [T436_CompDesc] varchar(255),
  [T445_NonLatinAlpahID] varchar(50),
  [T446_BatchNumber] varchar(50),
  [T447_ShipperBatchName] varchar(50),
  [T469_MB_OKMP_MM] varchar(50),
  [T470_NumberOfItems] varchar(50),
  [T600_800_WeightData] varchar(255),
  [TagElement] varchar(50),
  [TagElementWeight] varchar(50),
  [TAGElementunit] varchar(50),
  [TagIsotope] varchar(50),
  [TagIsotopeWeight] varchar(50),
  [TagIsotopeunit] varchar(50),
  [TagToElement] varchar(50),
  [TagToElementWeight] varchar(50),
  [TagToElementunit] varchar(50),
  [TagToIsotope] varchar(50),
  [TagToIsotopeWeight] varchar(50),
  [TagToIsotopeunit] varchar(50),
  [EntryStatus] varchar(10),
  [SeriesID] int,
  [VersionID] int,
  [MaterialID] int,
  [ShipperRIS] varchar(10),
  [ReceiverRIS] varchar(10),
  [TransferNumber] varchar(8),
  [ActionCode] varchar(10),
  [ActivityDate] datetime,
  [MaterialType] varchar(10),
  [forceonreport] tinyint(1),
  [changedBy] varchar(50),
  [changedDate] datetime,
  [changedComment] varchar(255),
  [changedInfo] varchar(50),
  [generatedDate] datetime,
  [validLineDate] datetime,
  [submittedDate] datetime,
  PRIMARY KEY ([IAEAReportID]),
  KEY [IX_IAEA288DataNew_Report] ([IAEAReportRIS], [IAEAReportNumber])
);

-- 030 IAEA288REport.cs: forced rows (active = 1)
CREATE TABLE [IAEA288DataNewForce] LIKE [IAEA288DataNew];
ALTER TABLE [IAEA288DataNewForce] DROP COLUMN [submittedDate];

-- 025 IAEA207.vb merges the ICR-207 grid into IAEA207DataNew / IAEA207DataNewForce (same shape):
-- the columns, in order, of the table its ChangesToDT / MainChangesToDT build (a country-wide
-- report: no IAEAReportRIS, no TagTo columns), which the merges bind by position.
CREATE TABLE [IAEA207DataNew] AS SELECT [IAEAReportID], [active], [IAEAReportNumber], [IAEALineNumber], [T001_IAEAReportNumber],
  [T002_IAEALineNumber_TotalEntries], [T003_IAEAReportDate], [T006_IAEAEncoder], [T010_IAEAReportType],
  [T015_EarliestActDate_LatestActDate], [T207_FacilityCode], [T307_RIS], [T309_EntryStatus_RefLine_refreport], [T309_RefReport],
  [T309_RefLine], [T310_TransferSeries], [T370_IAEAShipperRIS], [T372_IAEAReceiverRIS], [T390_ConciseNoteFlag],
  [T407_KeyMeasurementPoint], [T411_UseCode], [T412_ActivityDate], [T430_IAEACompCode], [T435_CompCode], [T436_CompDesc],
  [T445_NonLatinAlpahID], [T446_BatchNumber], [T447_ShipperBatchName], [T469_MB_OKMP_MM], [T470_NumberOfItems],
  [T600_800_WeightData], [TagElement], [TagElementWeight], [TAGElementunit], [TagIsotope], [TagIsotopeWeight], [TagIsotopeunit],
  [EntryStatus], [SeriesID], [VersionID], [MaterialID], [ShipperRIS], [ReceiverRIS], [TransferNumber], [ActionCode],
  [ActivityDate], [MaterialType], [changedBy], [changedDate], [changedComment], [changedInfo], [submittedDate], [generatedDate],
  [validLineDate], [forceonreport]
FROM [IAEA288DataNew] WHERE 1 = 0;
ALTER TABLE [IAEA207DataNew] MODIFY [IAEAReportID] int NOT NULL AUTO_INCREMENT, ADD PRIMARY KEY ([IAEAReportID]);
CREATE TABLE [IAEA207DataNewForce] LIKE [IAEA207DataNew];

-- 030 IAEA288MBR.cs: MBR rows by IAEAReportRIS and IAEAReportNumber (the report lines' columns),
-- submittedDate set on submit
CREATE TABLE [IAEA288MBR] LIKE [IAEA288DataNew];

-- 001 Database.cs GetDataRowCount (1A, 2, 4, 5) / Form_GetAnnex<n>DetailsByIdx; grids read idx, Revision, ReferenceNumber, MELBERIA_Country_Code, Generated
CREATE TABLE [Annex1A] (
  [idx] int NOT NULL AUTO_INCREMENT,
  [Revision] int,
  [ReferenceNumber] varchar(50),
  [MELBERIA_Country_Code] varchar(10),
  [ShipperRIS] varchar(10),
  [ReceiverRIS] varchar(10),
  [LicenseNumber] varchar(50),
  [Generated] tinyint(1),
  PRIMARY KEY ([idx])
);

-- 001 Database.cs GetDataRowCount (1A, 2, 4, 5) / Form_GetAnnex<n>DetailsByIdx; grids read idx, Revision, ReferenceNumber, MELBERIA_Country_Code, Generated
CREATE TABLE [Annex2] (
  [idx] int NOT NULL AUTO_INCREMENT,
  [Revision] int,
  [ReferenceNumber] varchar(50),
  [MELBERIA_Country_Code] varchar(10),
  [ShipperRIS] varchar(10),
  [ReceiverRIS] varchar(10),
  [LicenseNumber] varchar(50),
  [Generated] tinyint(1),
  PRIMARY KEY ([idx])
);

-- 001 Database.cs GetDataRowCount (1A, 2, 4, 5) / Form_GetAnnex<n>DetailsByIdx; grids read idx, Revision, ReferenceNumber, MELBERIA_Country_Code, Generated
CREATE TABLE [Annex3] (
  [idx] int NOT NULL AUTO_INCREMENT,
  [Revision] int,
  [ReferenceNumber] varchar(50),
  [MELBERIA_Country_Code] varchar(10),
  [ShipperRIS] varchar(10),
  [ReceiverRIS] varchar(10),
  [LicenseNumber] varchar(50),
  [Generated] tinyint(1),
  PRIMARY KEY ([idx])
);

-- 001 Database.cs GetDataRowCount (1A, 2, 4, 5) / Form_GetAnnex<n>DetailsByIdx; grids read idx, Revision, ReferenceNumber, MELBERIA_Country_Code, Generated
CREATE TABLE [Annex3A] (
  [idx] int NOT NULL AUTO_INCREMENT,
  [Revision] int,
  [ReferenceNumber] varchar(50),
  [MELBERIA_Country_Code] varchar(10),
  [ShipperRIS] varchar(10),
  [ReceiverRIS] varchar(10),
  [LicenseNumber] varchar(50),
  [Generated] tinyint(1),
  PRIMARY KEY ([idx])
);

-- 001 Database.cs GetDataRowCount (1A, 2, 4, 5) / Form_GetAnnex<n>DetailsByIdx; grids read idx, Revision, ReferenceNumber, MELBERIA_Country_Code, Generated
CREATE TABLE [Annex4] (
  [idx] int NOT NULL AUTO_INCREMENT,
  [Revision] int,
  [ReferenceNumber] varchar(50),
  [MELBERIA_Country_Code] varchar(10),
  [ShipperRIS] varchar(10),
  [ReceiverRIS] varchar(10),
  [LicenseNumber] varchar(50),
  [Generated] tinyint(1),
  PRIMARY KEY ([idx])
);

-- 001 Database.cs GetDataRowCount (1A, 2, 4, 5) / Form_GetAnnex<n>DetailsByIdx; grids read idx, Revision, ReferenceNumber, MELBERIA_Country_Code, Generated
CREATE TABLE [Annex5] (
  [idx] int NOT NULL AUTO_INCREMENT,
  [Revision] int,
  [ReferenceNumber] varchar(50),
  [MELBERIA_Country_Code] varchar(10),
  [ShipperRIS] varchar(10),
  [ReceiverRIS] varchar(10),
  [LicenseNumber] varchar(50),
  [Generated] tinyint(1),
  PRIMARY KEY ([idx])
);

-- 001 Database.cs: SELECT MAX(RunOn)
CREATE TABLE [DailyRunSummary] (
  [RunOn] datetime
);

-- 001 Database.cs: name by NMid
CREATE TABLE [ref_Country_iTRAC] (
  [NMid] varchar(10) NOT NULL,
  [name] varchar(100),
  PRIMARY KEY ([NMid])
);
