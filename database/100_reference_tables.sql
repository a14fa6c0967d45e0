-- Reference and administration tables (MariaDB, run with sql_mode=MSSQL).
-- Columns come from the RalraLor collections (004_RalraLor/src/*: each Collection's TableName and
-- InitPropertyMappings, each Obj's GetValue/SetValue names and property types), from 019 utility
-- (Boolean columns hold 'T'/'F' through ConvertBooleanToString), from 018/027 data logic
-- (DBTableLastUpdated, ID columns).
-- ID columns that NSDataLogic.DetermineIdentityColumn numbers on the client (Max+n) keep the
-- client's value; AUTO_INCREMENT only fills in IDs for rows inserted without one.
-- A column an Obj getter reads as a number or String without a DBNull check defaults to 0 or ''
-- (rows the screens add arrive by SqlBulkCopy, which puts the default in place of a null).

-- RIS/Collection.vb, RIS/Obj.vb
CREATE TABLE [RIS] (
  [RIS] varchar(10) NOT NULL,
  [Name] varchar(100),
  [ClassificationLevelTransaction] int DEFAULT 0,
  [ClassificationLevelInventory] int DEFAULT 0,
  [ClassificationLevelMaterialBalance] int DEFAULT 0,
  [XNRCRegion] int DEFAULT 0,
  [OperationType] varchar(10),
  [Category] varchar(10),
  [RISType] varchar(10),
  [XReceiptCode] int DEFAULT 0,
  [XRemovalCode] int DEFAULT 0,
  [XResponsibleInspection] int DEFAULT 0,
  [XAssociatedFieldOffice] varchar(10),
  [StatusInventory] varchar(10),
  [StatusTransaction] varchar(10),
  [XFinancialOrginazation] varchar(10),
  [XFieldBurialSite] varchar(10),
  [ShortName] varchar(50),
  [City] varchar(50),
  [StateCode] varchar(10),
  [Zip] varchar(10),
  [XLiscenseCode] varchar(50),
  [IAEAMBA] varchar(10),
  [IAEACountry] varchar(10),
  [XCostRIS] varchar(10),
  [Xlongitude] varchar(20),
  [Xlatitude] varchar(20),
  [Country] varchar(10),
  [Xyearinoperation] varchar(10),
  [Xstatus] varchar(10),
  [Xoutputcapacity] varchar(20),
  [Xdimensioncode] varchar(10),
  [Xplanttype] varchar(10),
  [GeneralNotes] text,
  PRIMARY KEY ([RIS])
);

-- MaterialType/Collection.vb, MaterialType/Obj.vb
CREATE TABLE [MaterialType] (
  [MaterialType] varchar(10) NOT NULL,
  [Name] varchar(100),
  [ClassificationName] int DEFAULT 0,
  [GenericMaterialType] varchar(10),
  [XNTR_EL_WT] int DEFAULT 0,
  [XNTR_ISO_WT] int DEFAULT 0,
  [XNIN_EL_WT] int DEFAULT 0,
  [XNIN_ISO_WT] int DEFAULT 0,
  [XNMB_EL_WT] int DEFAULT 0,
  [XNMB_ISO_WT] int DEFAULT 0,
  [XNTR_EL_DP] int DEFAULT 0,
  [XNTR_ISO_DP] int DEFAULT 0,
  [XNIN_EL_DP] int DEFAULT 0,
  [XNIN_ISO_DP] int DEFAULT 0,
  [XNMB_EL_DP] int DEFAULT 0,
  [XNMB_ISO_DP] int DEFAULT 0,
  [TransactionApplicable] char(1),
  [InventoryApplicable] char(1),
  [InventoryAssayApplicable] char(1),
  [AssayRange] varchar(10),
  [LowerAssayLimit] decimal(19,7) DEFAULT 0,
  [UpperAssayLimit] decimal(19,7) DEFAULT 0,
  [XAverageLowerAssay] decimal(19,7) DEFAULT 0,
  [ElementWeightTitle] varchar(50),
  [IsotopeWeightTitle] varchar(50),
  [AssayWeightTitle] varchar(50),
  [InventoryReportHeading] varchar(100),
  [COEISpecialUse] varchar(10),
  [AssetType] varchar(10),
  [ReferenceNumber] int DEFAULT 0,
  [TransactionAssayApplicable] char(1),
  [ElementName] varchar(50),
  [IsotopeName] varchar(50),
  [ElementWeightApplicable] char(1),
  [IsotopeWeightApplicable] char(1),
  [IsGenericMaterialType] char(1),
  PRIMARY KEY ([MaterialType])
);

-- CompCode/CompCode.vb
CREATE TABLE [CompCode] (
  [CompCodeID] int NOT NULL AUTO_INCREMENT,
  [CompCode] varchar(10),
  [Description] varchar(255),
  [OldDescription] varchar(255),
  [TransactionRestrictCode] varchar(10),
  [XCCODE_APP] varchar(10),
  [XCWEAPONS] varchar(10),
  [XCIN_LN_TYP] varchar(10),
  [InventoryRestrictCode] varchar(10),
  [XCTOT_FWD_L] varchar(10),
  [AdditionalDescription] text,
  PRIMARY KEY ([CompCodeID])
);

-- CompCodeMaterial/CompCodeMaterialData.vb
CREATE TABLE [CompCodeMaterial] (
  [CompCodeMaterialID] int NOT NULL AUTO_INCREMENT,
  [CompCodeID] int DEFAULT 0,
  [CompCode] varchar(10) DEFAULT '',
  [MaterialType] varchar(10) DEFAULT '',
  [InventoryApplicability] varchar(10) DEFAULT '',
  [TransactionApplicability] varchar(10) DEFAULT '',
  PRIMARY KEY ([CompCodeMaterialID])
);

-- ScrapCode/ScrapCode.vb (rows are dated; no single-column key)
CREATE TABLE [ScrapCode] (
  [ScrapCode] varchar(10),
  [Usage] varchar(10),
  [CompCode] varchar(10),
  [Description] varchar(255),
  [StartDate] datetime,
  [EndDate] datetime
);

-- StaticData/StaticData.vb; FieldName names the list, IDCode is the value
CREATE TABLE [StaticData] (
  [StaticDataID] int NOT NULL AUTO_INCREMENT,
  [FieldName] varchar(50),
  [IDCode] varchar(50),
  [Description] varchar(255),
  [cl1] varchar(50),
  [cl2] varchar(50),
  PRIMARY KEY ([StaticDataID]),
  KEY [IX_StaticData_FieldName] ([FieldName], [IDCode])
);

-- MBRCategory/MBRCategory.vb
CREATE TABLE [MBRCategory] (
  [MBRLine] int DEFAULT 0,
  [Applicability] int DEFAULT 0,
  [Line742] varchar(10),
  [RestrictCode] int DEFAULT 0,
  [TransactionRestrictCode] int DEFAULT 0,
  [ReceiptRemovalCode] varchar(10),
  [Title] varchar(100),
  [ShortTitle] varchar(50),
  [OtherRISApplicable] varchar(10)
);

-- IAEACompCode/IAEACompCode.vb
CREATE TABLE [IAEACompCode] (
  [IAEACompCode] varchar(10) NOT NULL,
  [Description] varchar(255) DEFAULT '',
  PRIMARY KEY ([IAEACompCode])
);

-- LicenseeDirectory/LicenseeDirectory.vb (contact and address columns hold ContactKey/AddressKey values)
CREATE TABLE [LicenseeDirectory] (
  [RIS] varchar(10) NOT NULL,
  [BusinessContact] int DEFAULT 0,
  [PrimaryTechnician] int DEFAULT 0,
  [AlternateTechnician] int DEFAULT 0,
  [Contact1] int DEFAULT 0,
  [Address1] int DEFAULT 0,
  [AttentionAddress1] varchar(100) DEFAULT '',
  [Contact2] int DEFAULT 0,
  [Address2] int DEFAULT 0,
  [AttentionAddress2] varchar(100) DEFAULT '',
  [Contact3] int DEFAULT 0,
  [Address3] int DEFAULT 0,
  [AttentionAddress3] varchar(100) DEFAULT '',
  [ContactShippingContact] int DEFAULT 0,
  [ContactShippingAddress] int DEFAULT 0,
  [AttentionShippingAddress] varchar(100) DEFAULT '',
  [LastUpdate] datetime,
  PRIMARY KEY ([RIS])
);

-- HeadQuartersDivision/Collection.vb, Obj.vb
CREATE TABLE [HeadQuartersDivision] (
  [FiscalYear] int DEFAULT 0,
  [Division] varchar(10) DEFAULT '',
  [Name] varchar(100) DEFAULT '',
  [ShortName] varchar(50) DEFAULT '',
  [StartPosition] int DEFAULT 0,
  [KeyLength] int DEFAULT 0,
  [KeyValue] varchar(50) DEFAULT '',
  [SortOrder] varchar(10) DEFAULT '',
  [HeadquarterRis] varchar(10) DEFAULT ''
);

-- RISPairs/Collection.vb, Obj.vb
CREATE TABLE [RISPairs] (
  [RIS1] varchar(10) NOT NULL,
  [RIS2] varchar(10) NOT NULL,
  PRIMARY KEY ([RIS1], [RIS2])
);

-- ProcessRun/*.vb; written by Com_ProcessRun, read by Get_ProcessRun
CREATE TABLE [ProcessRun] (
  [ProcessRunID] int NOT NULL AUTO_INCREMENT,
  [RunNumber] int DEFAULT 0,
  [WorkDate] datetime,
  [RunType] varchar(10),
  [ImportedBy] varchar(50),
  [XMLImportFile] varchar(255),
  PRIMARY KEY ([ProcessRunID])
);

-- BilateralAgreements/BilateralAgreements.vb
CREATE TABLE [BilateralAgreements] (
  [Country] varchar(10) NOT NULL,
  [RIS] varchar(10) NOT NULL,
  PRIMARY KEY ([Country], [RIS])
);

-- RISAuthorizedMaterialType/*.vb (TableName RISMaterialTypeInventory); Get_RISMaterialTypeInventory
CREATE TABLE [RISMaterialTypeInventory] (
  [RIS] varchar(10) NOT NULL,
  [MaterialType] varchar(10) NOT NULL,
  PRIMARY KEY ([RIS], [MaterialType])
);

-- RISAuthorizedMaterialType/*.vb (TableName RISMaterialTypeMaterialBalance); Get_RISMaterialTypeMaterialBalance
CREATE TABLE [RISMaterialTypeMaterialBalance] (
  [RIS] varchar(10) NOT NULL,
  [MaterialType] varchar(10) NOT NULL,
  PRIMARY KEY ([RIS], [MaterialType])
);

-- RISAuthorizedMaterialType/*.vb (TableName RISMaterialTypeTransaction); Get_RISMaterialTypeTransaction
CREATE TABLE [RISMaterialTypeTransaction] (
  [RIS] varchar(10) NOT NULL,
  [MaterialType] varchar(10) NOT NULL,
  PRIMARY KEY ([RIS], [MaterialType])
);

-- ReportID/Collection.vb, Obj.vb; 032 ReportGenerator reads ReportKeyID, StyleSheetName, ProcedureName
CREATE TABLE [ReportID] (
  [ReportKeyID] int NOT NULL AUTO_INCREMENT,
  [ReportID] varchar(50),
  [FacilityLevel] char(1),
  [OperationLevel] char(1),
  [Financial] char(1),
  [HeadquartersLevel] char(1),
  [RegionalLevel] char(1),
  [ReportTitle1] varchar(255),
  [ReportTitle2] varchar(255),
  [ReportTitle3] varchar(255),
  [ReportTitle4] varchar(255),
  [PageTitle1] varchar(255),
  [PageTitle2] varchar(255),
  [PageTitle3] varchar(255),
  [PageTitle4] varchar(255),
  [Form] varchar(50),
  [Name] varchar(100),
  [LeadName] varchar(100),
  [ParameterString] varchar(255),
  [ReportCat] int DEFAULT 0,
  [ProgrammingStarted] char(1),
  [ProgrammingComplete] char(1),
  [testing] char(1),
  [Complete] char(1),
  [Comments] text,
  [IntInclude] char(1),
  [ClassifyBy] varchar(50),
  [ProgramMod] int DEFAULT 0,
  [Priority] varchar(10),
  [Programmer] varchar(50),
  [ClassificationStatus] varchar(50),
  [ReportCount] int,
  [ADCMethod] varchar(50),
  [ADCChangeDate] datetime,
  [ForceClassification] varchar(10),
  [CostReport] char(1),
  [MaterialManagementReport] char(1),
  [TransactionClassification] char(1),
  [InventoryClassification] char(1),
  [MaterialBalanceClassification] char(1),
  [ProcedureName] varchar(128),
  [StyleSheetName] varchar(255),
  PRIMARY KEY ([ReportKeyID])
);

-- ReportIDParameters/*.vb; 032 reads ParameterName by ReportKeyID order by OrderBy
CREATE TABLE [ReportIDParameters] (
  [ReportIDParametersID] int NOT NULL AUTO_INCREMENT,
  [ReportKeyID] int,
  [ParameterName] varchar(50),
  [Prompt] varchar(100),
  [DataType] varchar(20),
  [DataSize] int,
  [ReportUse] varchar(20),
  [DefaultValue] varchar(255),
  [OrderBy] int,
  [Required] char(1),
  PRIMARY KEY ([ReportIDParametersID])
);

-- ReportAutoRun/*.vb
CREATE TABLE [ReportAutoRun] (
  [ReportAutoRunID] int NOT NULL AUTO_INCREMENT,
  [ReportID] varchar(50),
  [ReportLevel] varchar(10),
  [DestinationCode] varchar(10),
  [NumberOfCopies] int DEFAULT 0,
  [ResponsibleRis] varchar(10),
  [AgencyCategory] varchar(10),
  [Classification] int DEFAULT 0,
  [ReceiverID] int DEFAULT 0,
  [ReceiverRIS] varchar(10),
  [Frequency] varchar(10),
  [BatchRun] char(1),
  [RISString] varchar(255),
  [PageType] char(1),
  [UseEsc] char(1),
  [COBOLFMT] char(1),
  PRIMARY KEY ([ReportAutoRunID])
);

-- ReportAutoRunParameters/*.vb
CREATE TABLE [ReportAutoRunParameters] (
  [ReportAutoRunID] int NOT NULL,
  [Value] varchar(255),
  [ReportIDParametersID] int NOT NULL,
  PRIMARY KEY ([ReportAutoRunID], [ReportIDParametersID])
);

-- ReportLog/*.vb; ADCName, ADCJobTitle, ADCDate are read from Com_ReportLog by 032 ReportGenerator
CREATE TABLE [ReportLog] (
  [ReportLogID] int NOT NULL AUTO_INCREMENT,
  [ReportID] varchar(50),
  [ReportName] varchar(255),
  [Frequency] varchar(10),
  [Destination] varchar(50),
  [FileName] varchar(255),
  [RunDate] datetime,
  [Classification] int,
  [ContactKey] int,
  [ReceiverRIS] varchar(10),
  [ResponsibleRIS] varchar(10),
  [GeneratedByUserID] varchar(50),
  [ADCChecked] char(1),
  [ADCByUserID] varchar(50),
  [ADCChangeDate] datetime,
  [QCChecked] char(1),
  [QCByUserID] varchar(50),
  [QCChangeDate] datetime,
  [LoggedChecked] char(1),
  [LoggedByUserID] varchar(50),
  [LoggedDate] datetime,
  [PulledChecked] char(1),
  [PulledByUserID] varchar(50),
  [PulledDate] datetime,
  [ReportBatchNumber] varchar(50),
  [ADCName] varchar(100),
  [ADCJobTitle] varchar(100),
  [ADCDate] datetime,
  PRIMARY KEY ([ReportLogID])
);

-- Contact/ContactData.vb
CREATE TABLE [Contact] (
  [ContactKey] int NOT NULL AUTO_INCREMENT,
  [LastName] varchar(50) DEFAULT '',
  [FirstName] varchar(50) DEFAULT '',
  [MiddleInitial] varchar(10) DEFAULT '',
  [CommercialPhone] varchar(30) DEFAULT '',
  [FTSPhone] varchar(30) DEFAULT '',
  [JobTitle] varchar(100) DEFAULT '',
  [Fax] varchar(30) DEFAULT '',
  [Email] varchar(100) DEFAULT '',
  PRIMARY KEY ([ContactKey])
);

-- RalraLor.Address (004 AddressControl.vb, 025 directory forms)
CREATE TABLE [Address] (
  [AddressKey] int NOT NULL AUTO_INCREMENT,
  [StreetAddress] varchar(255),
  [City] varchar(50),
  [StateCode] varchar(10),
  [Zip] varchar(10),
  PRIMARY KEY ([AddressKey])
);

-- LinkContactAddress/LinkContactAddress.vb (FirstName, MiddleInitial, LastName come from Contact)
CREATE TABLE [LinkContactAddress] (
  [LinkContactAddressID] int NOT NULL AUTO_INCREMENT,
  [ContactKey] int DEFAULT 0,
  [ClassifiedMail] char(1),
  [UnclassifiedMail] char(1),
  [ClassifiedShipping] char(1),
  [UnclassifiedShipping] char(1),
  [AddressKey] int DEFAULT 0,
  [UnclassifiedInformation] varchar(255) DEFAULT '',
  PRIMARY KEY ([LinkContactAddressID])
);

-- LinkContactRISAddress/CollectionLink.vb
CREATE TABLE [LinkContactRISAddress] (
  [LinkContactRISAddressID] int NOT NULL AUTO_INCREMENT,
  [ContactKey] int DEFAULT 0,
  [DirectoryFlag] varchar(10),
  [ChangeAuthorization] int DEFAULT 0,
  [AuthorizationInfo] varchar(255),
  [RIS] varchar(10),
  [UnClassifiedAddressKey] int DEFAULT 0,
  [ClassifiedAddressKey] int DEFAULT 0,
  PRIMARY KEY ([LinkContactRISAddressID])
);

-- LinkRISAddress/CollectionLinks.vb
CREATE TABLE [LinkRISAddress] (
  [RIS] varchar(10) NOT NULL,
  [ClassifiedMail] char(1),
  [UnclassifiedMail] char(1),
  [ClassifiedShipping] char(1),
  [UnclassifiedShipping] char(1),
  [AddressKey] int NOT NULL,
  PRIMARY KEY ([RIS], [AddressKey])
);

-- SAMSRISAddress/SAMSAddress.vb
CREATE TABLE [SAMSRISAddress] (
  [RIS] varchar(10) NOT NULL,
  [LicenseNumber] varchar(50),
  [AddrLine1] varchar(100),
  [AddrLine2] varchar(100),
  [AddrLine3] varchar(100),
  [AddrLine4] varchar(100),
  [Attn] varchar(100),
  [Phone] varchar(30),
  [ReplaceAllowed] char(1),
  PRIMARY KEY ([RIS])
);

-- SAMSDistribution/SAMSDistribution.vb
CREATE TABLE [SAMSDistribution] (
  [ContactKey] int DEFAULT 0,
  [RIS] varchar(10),
  [AddressKey] int DEFAULT 0,
  [Comments] varchar(255),
  [Version] varchar(20),
  [MailedDate] datetime
);

-- ContractorDirectory/Collection.vb, Obj.vb
CREATE TABLE [ContractorDirectory] (
  [RIS] varchar(10) NOT NULL,
  [Contract] varchar(50),
  [CommercialFax1] varchar(30),
  [Fax1Extension] varchar(10),
  [FTS1] varchar(30),
  [Fax1Classification] varchar(10),
  [CommercialFax2] varchar(30),
  [Fax2Extension] varchar(10),
  [FTS2] varchar(30),
  [Fax2Classification] varchar(10),
  [FaxVerificationNumber] varchar(30),
  [FaxVerificationExtension] varchar(10),
  [FTSVerificationNumber] varchar(30),
  [KeyNuclearMaterialRepresentitive] int DEFAULT 0,
  [KeyAlternate1] int DEFAULT 0,
  [KeyAlternate2] int DEFAULT 0,
  [KeyAlternate3] int DEFAULT 0,
  [KeyAlternate4] int DEFAULT 0,
  [KeyFinancial] int DEFAULT 0,
  [KeyClassifiedContact] int DEFAULT 0,
  [KeyClassifiedAddress] int DEFAULT 0,
  [KeyUnclassifiedContact] int DEFAULT 0,
  [KeyUnclassifiedAddress] int DEFAULT 0,
  [ClassifiedDocumentContact] int DEFAULT 0,
  [ClassifiedDocumentAddress] int DEFAULT 0,
  [UnclassifiedDocumentContact] int DEFAULT 0,
  [UnclassifiedDocumentAddress] int DEFAULT 0,
  [ClassifiedVoucherContact] int DEFAULT 0,
  [ClassifiedVoucherAddress] int DEFAULT 0,
  [UnclassifiedVoucherContact] int DEFAULT 0,
  [UnclassifiedVoucherAddress] int DEFAULT 0,
  [ClassifiedShippingContact] int DEFAULT 0,
  [ClassifiedShippingAddress] int DEFAULT 0,
  [UnclassifiedShippingContact] int DEFAULT 0,
  [UnclassifiedShippingAddress] int DEFAULT 0,
  [LastUpdate] datetime,
  [NCOST_IN_C] varchar(10),
  [FacilityNote] text,
  [ContractorNote] text,
  [FinancialNote] text,
  [MailNote] text,
  [ShippingNote] text,
  [OtherNote] text,
  PRIMARY KEY ([RIS])
);

-- RISReportingUnits/*.vb (dated rows)
CREATE TABLE [RISReportingUnits] (
  [RIS] varchar(10),
  [MaterialType] varchar(10),
  [ReportingUnit] varchar(10),
  [ApplicableToElementWt] char(1),
  [ApplicableToIsotopeWt] char(1),
  [AllowWtPercent] char(1),
  [TransactionApplicability] char(1),
  [InventoryApplicability] char(1),
  [MaterialApplicability] char(1),
  [StartDate] datetime,
  [EndDate] datetime
);

-- PossessionLimits/PossessionLimits.vb
CREATE TABLE [PossessionLimits] (
  [RIS] varchar(10),
  [MaterialType] varchar(10),
  [License] varchar(50),
  [PossessionLimits] decimal(19,7) DEFAULT 0,
  [WeightPercentLower] decimal(19,7) DEFAULT 0,
  [WeightPercentHigher] decimal(19,7) DEFAULT 0,
  [DocketNumber] varchar(50),
  [DateValid] datetime,
  [DateExpired] datetime,
  [AuthorizationCode] varchar(10),
  [Status] varchar(10),
  [DateLastChanged] datetime,
  [ChangeType] varchar(10),
  [DateEffected] datetime,
  [AuthorizationNumber] varchar(50),
  [UserID] varchar(50),
  [PriorChange] varchar(255),
  [PossessionApplicability] varchar(10)
);

-- ProjectNumber/ProjectNumberFields.vb
CREATE TABLE [ProjectNumber] (
  [ProjectNumberID] int NOT NULL AUTO_INCREMENT,
  [ProgrammaticRis] varchar(10),
  [Project] varchar(20),
  [Title] varchar(255),
  [TitleClassification] int DEFAULT 0,
  [ProjectClassification] int DEFAULT 0,
  [QuantitiesClassification] int DEFAULT 0,
  [XCSTATUS] varchar(10),
  [AllotmentCode] varchar(10),
  [ValidDate] datetime,
  [DeactivatedDate] datetime,
  [ProjectNotes] text,
  [ProjectDescription] text,
  [DescriptionClassification] int DEFAULT 0,
  PRIMARY KEY ([ProjectNumberID])
);

-- PreviousProjectNumber/PreviousProjectNumber.vb
CREATE TABLE [PreviousProjectNumber] (
  [PreviousProjectNumberID] int NOT NULL AUTO_INCREMENT,
  [ProjectNumberID] int DEFAULT 0,
  [ProgrammaticRis] varchar(10),
  [Project] varchar(20),
  [ValidDate] datetime,
  [OrderBy] int DEFAULT 0,
  [PreviousProject] varchar(20),
  [ProjectNotes] text,
  [ProjectDescription] text,
  [DescriptionClassification] int DEFAULT 0,
  PRIMARY KEY ([PreviousProjectNumberID])
);

-- Contract/Collection.vb, Obj.vb
CREATE TABLE [Contract] (
  [ContractID] int NOT NULL AUTO_INCREMENT,
  [Contract] varchar(50) DEFAULT '',
  [PowerCeiling] varchar(50) DEFAULT '',
  [AuthorizedDate] datetime,
  [ExpirationDate] datetime,
  [Status] varchar(10) DEFAULT '',
  [Comments] text DEFAULT '',
  PRIMARY KEY ([ContractID])
);

-- ContractDetailLine/ContractDetailLinesClasses.vb
CREATE TABLE [ContractDetailLines] (
  [ContractDetailLinesID] int NOT NULL AUTO_INCREMENT,
  [ContractID] int DEFAULT 0,
  [Contract] varchar(50) DEFAULT '',
  [MaterialType] varchar(10) DEFAULT '',
  [ElementWeight] decimal(19,7) DEFAULT 0,
  [WeightPercent] decimal(19,7) DEFAULT 0,
  [IsotopeWeight] decimal(19,7) DEFAULT 0,
  [UnitMeasure] varchar(10) DEFAULT '',
  [EndUser] varchar(100) DEFAULT '',
  [PurposeCode] varchar(10) DEFAULT '',
  [DetailLines] varchar(255) DEFAULT '',
  [Orderby] int DEFAULT 0,
  PRIMARY KEY ([ContractDetailLinesID])
);

-- InternationalNuclearMaterialTracking/*.vb (TempEndDate is read as a Date without a DBNull check and
-- the screen's Add leaves it blank: it defaults to MELBERIA's default date, 1900-01-01)
CREATE TABLE [InternationalNuclearMaterialTracking] (
  [INMTSID] int NOT NULL AUTO_INCREMENT,
  [AuthorityIdentity] varchar(50) DEFAULT '',
  [PreviousAuthorityIdentity] varchar(50) DEFAULT '',
  [StartDate] datetime,
  [EndDate] datetime,
  [Status] varchar(10) DEFAULT '',
  [OtherReferenceNumber] varchar(50) DEFAULT '',
  [ReceivingCountry] varchar(10) DEFAULT '',
  [CountryofOrigin] varchar(10) DEFAULT '',
  [XCLINE_NUMB] varchar(10) DEFAULT '',
  [TempEndDate] datetime DEFAULT '1900-01-01',
  PRIMARY KEY ([INMTSID])
);

-- INMTSMaterial/INMTSMaterial.vb
CREATE TABLE [INMTSMaterial] (
  [INMTSMaterialID] int NOT NULL AUTO_INCREMENT,
  [INMTSID] int DEFAULT 0,
  [AuthorityIdentity] varchar(50),
  [DuplicateNumber] int DEFAULT 0,
  [XCLINE_NUMB] varchar(10),
  [MaterialType] varchar(10),
  [ElementWeight] decimal(19,7) DEFAULT 0,
  [WeightPercent] decimal(19,7) DEFAULT 0,
  [IsotopeWeight] decimal(19,7) DEFAULT 0,
  [PurposeCode] varchar(10),
  PRIMARY KEY ([INMTSMaterialID])
);

-- INMTSOriginationIntermediateRIS/INMTSOriginationIntermediateRIS.vb
CREATE TABLE [INMTSOriginationIntermediateRIS] (
  [INMTSOriginationIntermediateRISID] int NOT NULL AUTO_INCREMENT,
  [INMTSID] int DEFAULT 0,
  [AuthorityIdentity] varchar(50),
  [DuplicateNumber] int DEFAULT 0,
  [RIS] varchar(10),
  [Type] varchar(10),
  [OrderBy] int DEFAULT 0,
  PRIMARY KEY ([INMTSOriginationIntermediateRISID])
);

-- FieldOffice/Obj_FieldOffice.vb (FieldOfficeID is a String property)
CREATE TABLE [FieldOffice] (
  [FieldOfficeID] varchar(10) NOT NULL,
  [RIS] varchar(10),
  [Acronym] varchar(20),
  [FieldOfficeName] varchar(100),
  [FieldOfficeShortName] varchar(50),
  [ClassificationLevelTransaction] int DEFAULT 0,
  [ClassificationLevelInventory] int DEFAULT 0,
  [ClassificationLevelMaterialBalance] int DEFAULT 0,
  PRIMARY KEY ([FieldOfficeID])
);

-- Personnel/Personnel.vb
CREATE TABLE [Personnel] (
  [PersonnelID] int NOT NULL AUTO_INCREMENT,
  [UserID] varchar(50),
  [Initials] varchar(10),
  [FullName] varchar(100),
  [JobTitle] varchar(100),
  PRIMARY KEY ([PersonnelID])
);

-- ReportRIS/ReportRIS.vb
CREATE TABLE [ReportRIS] (
  [RIS] varchar(10) NOT NULL,
  [Name] varchar(100),
  [Name2] varchar(100),
  [DataChangeAllowed] char(1),
  [DOESecAllowed] char(1),
  [SimexLink] varchar(50),
  [UseClassifiedLink] char(1),
  [UseUnclassifiedLink] char(1),
  PRIMARY KEY ([RIS])
);

-- Cost/Cost.vb
CREATE TABLE [Cost] (
  [CompCode] varchar(10),
  [GenericMaterialType] varchar(10),
  [MaterialType] varchar(10),
  [ScrapCode] varchar(10),
  [RIS] varchar(10),
  [Cost1_Flag] int DEFAULT 0,
  [Cost2_Flag] int DEFAULT 0,
  [Normal_Flag] int DEFAULT 0,
  [MaterialType_Flag] int DEFAULT 0,
  [Scrap_Flag] int DEFAULT 0,
  [RIS_Flag] int DEFAULT 0,
  [Cost] decimal(19,7) DEFAULT 0,
  [Total] decimal(19,7) DEFAULT 0,
  [StartDate] datetime,
  [EndDate] datetime
);

-- IAEAFacilityAttachment/IAEAFacilityAttachment.vb
CREATE TABLE [IAEAFacilityAttachment] (
  [RIS] varchar(10) DEFAULT '',
  [MaterialType] varchar(10) DEFAULT '',
  [CompCode] varchar(10) DEFAULT '',
  [IAEACompCode] varchar(10) DEFAULT '',
  [FacCompCode] varchar(10) DEFAULT '',
  [Applicability] varchar(10) DEFAULT '',
  [Description] varchar(255) DEFAULT '',
  [KeyMeasurementPoint] varchar(10) DEFAULT '',
  [MeasurementMethod] varchar(10) DEFAULT '',
  [MaterialTypeStartDate] datetime,
  [MaterialTypeEndDate] datetime,
  [CompCodeStartDate] datetime,
  [CompCodeEndDate] datetime,
  [KeyMeasurementPointStartDate] datetime,
  [KeyMeasurementPointEndDate] datetime,
  [MeasurementMethodStartDate] datetime,
  [MeasurementMethodEndDate] datetime
);

-- IAEAAttachedSelected/IAEAAttachedSelected.vb
CREATE TABLE [IAEAAttachedSelected] (
  [RIS] varchar(10) DEFAULT '',
  [StartDate] datetime,
  [EndDate] datetime,
  [StateCode] varchar(10),
  [CompCodeType] varchar(10) DEFAULT '',
  [IAEAReportingType] varchar(10) DEFAULT ''
);

-- IAEAHistory/*.vb
CREATE TABLE [IAEAHistory] (
  [IAEAHistoryID] int NOT NULL AUTO_INCREMENT,
  [RIS] varchar(10),
  [EligibilityFlag] char(1),
  [Exempt] char(1),
  [Selected] char(1),
  [Inspected] char(1),
  [FacilityAttachment] char(1),
  [CompCodeType] varchar(10),
  [EditFlag] varchar(10),
  [StartDate] datetime,
  [NotifiedDate] datetime,
  [SelectionBeginDate] datetime,
  [SelectionEndDate] datetime,
  [AttachmentBeginDate] datetime,
  [AttachmentEndDate] datetime,
  PRIMARY KEY ([IAEAHistoryID])
);

-- GovernmentNotification/Obj_GovernmentNotification.vb; written by 003 GovernmentNotifications (SqlCommandBuilder needs the key)
CREATE TABLE [GovernmentNotification] (
  [GovernmentNotification] varchar(50),
  [Country] varchar(10),
  [NotificationNumber] varchar(50) NOT NULL,
  [LicenseNumber] varchar(50),
  [USReference] varchar(50),
  [ESAReference] varchar(50),
  [ActivityDate] datetime,
  [GovtBatchNumber] varchar(50),
  [MaterialCategory] varchar(50),
  [Mass] varchar(50),
  [ChemicalForm] varchar(50),
  [ThirdfPartyObligations] varchar(255),
  [CPROC_DATE] varchar(20),
  [ProcessDate] int DEFAULT 0,
  [ShipperRIS] varchar(10),
  [ReceiverRIS] varchar(10),
  [TransferNumber] varchar(8),
  [CorrectionNumber] varchar(10),
  [ActionCode] varchar(10),
  [GeneratedFlag] varchar(10),
  [ChemicalCode] varchar(10),
  [ChemicalName] varchar(100),
  [MaterialCode] varchar(10),
  [MaterialName] varchar(100),
  [ElementWeight] int DEFAULT 0,
  [ElementUnit] varchar(10),
  [IsotopeWeight] int DEFAULT 0,
  [IsotopeUnit] varchar(10),
  [ObligationCountry] varchar(10),
  PRIMARY KEY ([NotificationNumber])
);

-- Annex/Annex.vb
CREATE TABLE [Annex] (
  [Annex] varchar(10),
  [Country] varchar(10),
  [NotificationNumber] varchar(50),
  [Reference] varchar(50),
  [ESAReference] varchar(50),
  [ShipperRIS] varchar(10),
  [ReceiverRIS] varchar(10),
  [FacilityReceiving] varchar(100),
  [ActivityDate] datetime,
  [GovtBatchNumber] varchar(50),
  [MaterialCategory] varchar(50),
  [ElementWeight] double,
  [Zip] varchar(10),
  [IsotopeWeight] double,
  [Mass] varchar(50),
  [CompCode] varchar(10),
  [PhysicalForm] varchar(50),
  [ChemicalForm] varchar(50),
  [LicenseNumber] varchar(50),
  [Doc741] varchar(50),
  [EndUSer] varchar(100),
  [IntendedUser] varchar(100),
  [Owner] varchar(100),
  [ShippingCountry] varchar(10),
  [ReceivingCountry] varchar(10),
  [ThirdPartyObligation] varchar(255)
);

-- MELBERIADataDictionary/DataDictionary.vb (TableName DataDictionary); ReferenceLookup.FindMELBERIADataDictinary reads DataWidth for the imports' TruncateString
CREATE TABLE [DataDictionary] (
  [LibName] varchar(50) NOT NULL,
  [DataFieldName] varchar(128) NOT NULL,
  [VBCaption] varchar(100),
  [Description] varchar(255),
  [DataWidth] int,
  [Justify] varchar(10),
  [NumericPrecision] int,
  PRIMARY KEY ([LibName], [DataFieldName])
);

-- grid layout rows (007 LSGrid GridSet/Collection.vb)
CREATE TABLE [GridSet] (
  [Application] varchar(50),
  [FormName] varchar(128),
  [GridName] varchar(128),
  [LibName] varchar(50),
  [DataFieldName] varchar(128),
  [Visible] char(1),
  [ColumnEditable] char(1),
  [ColumnOrder] int,
  [RowBackground] varchar(50)
);

-- AuditedTables/AuditedTables.vb: the tables whose changes are audited
CREATE TABLE [AuditedTables] (
  [TableName] varchar(128) NOT NULL,
  PRIMARY KEY ([TableName])
);

-- AdminAudit/AdminAudit.vb and TeltaLia/Obj.vb: audit rows of reference tables (Get_AuditedData); ModType A/U/D
CREATE TABLE [AdminAudit] (
  [AuditID] int NOT NULL AUTO_INCREMENT,
  [TableName] varchar(128),
  [KeyFields] varchar(255),
  [Image] longtext,
  [ChangedByUserID] varchar(50),
  [SystemDate] datetime,
  [ModType] char(1),
  PRIMARY KEY ([AuditID])
);

-- 018 DataLogic.GenerateDataSignature: TableName in upper case
CREATE TABLE IF NOT EXISTS [DBTableLastUpdated] (
  [TableName] varchar(128) NOT NULL,
  [DateLastUpdated] datetime,
  PRIMARY KEY ([TableName])
);

-- Field widths the imports truncate to (TruncateString -> ReferenceLookup.FindMELBERIADataDictinary);
-- each width equals the column's width above.
INSERT INTO [DataDictionary] ([LibName], [DataFieldName], [VBCaption], [Description], [DataWidth], [Justify], [NumericPrecision]) VALUES
('MELBERIA', 'ActionCode', 'ActionCode', NULL, 10, 'Left', NULL),
('MELBERIA', 'BatchNumber', 'BatchNumber', NULL, 50, 'Left', NULL),
('MELBERIA', 'CompCode', 'CompCode', NULL, 10, 'Left', NULL),
('MELBERIA', 'ConciseNoteFlag', 'ConciseNoteFlag', NULL, 10, 'Left', NULL),
('MELBERIA', 'ConciseNoteText', 'ConciseNoteText', NULL, 4000, 'Left', NULL),
('MELBERIA', 'CorrectionNumber', 'CorrectionNumber', NULL, 10, 'Left', NULL),
('MELBERIA', 'CountryOfObligation', 'CountryOfObligation', NULL, 10, 'Left', NULL),
('MELBERIA', 'EntryReference', 'EntryReference', NULL, 20, 'Left', NULL),
('MELBERIA', 'FacilityCompCode', 'FacilityCompCode', NULL, 10, 'Left', NULL),
('MELBERIA', 'ForAccount', 'ForAccount', NULL, 10, 'Left', NULL),
('MELBERIA', 'IAEACompCode', 'IAEACompCode', NULL, 10, 'Left', NULL),
('MELBERIA', 'KeyMeasurementPoint', 'KeyMeasurementPoint', NULL, 10, 'Left', NULL),
('MELBERIA', 'LicenseNumber', 'LicenseNumber', NULL, 50, 'Left', NULL),
('MELBERIA', 'Location', 'Location', NULL, 50, 'Left', NULL),
('MELBERIA', 'MaterialDescription', 'MaterialDescription', NULL, 255, 'Left', NULL),
('MELBERIA', 'MaterialType', 'MaterialType', NULL, 10, 'Left', NULL),
('MELBERIA', 'MeasurementBasis', 'MeasurementBasis', NULL, 10, 'Left', NULL),
('MELBERIA', 'MeasurementMethod', 'MeasurementMethod', NULL, 10, 'Left', NULL),
('MELBERIA', 'Misc', 'Misc', NULL, 255, 'Left', NULL),
('MELBERIA', 'OtherKeyMeasurementPoint', 'OtherKeyMeasurementPoint', NULL, 10, 'Left', NULL),
('MELBERIA', 'OwnerCode', 'OwnerCode', NULL, 10, 'Left', NULL),
('MELBERIA', 'PortOfEntry', 'PortOfEntry', NULL, 50, 'Left', NULL),
('MELBERIA', 'ProcessCode', 'ProcessCode', NULL, 10, 'Left', NULL),
('MELBERIA', 'Project', 'Project', NULL, 20, 'Left', NULL),
('MELBERIA', 'ReceiverRIS', 'ReceiverRIS', NULL, 10, 'Left', NULL),
('MELBERIA', 'RIS', 'RIS', NULL, 10, 'Left', NULL),
('MELBERIA', 'Scrap', 'Scrap', NULL, 10, 'Left', NULL),
('MELBERIA', 'SealedSource', 'SealedSource', NULL, 10, 'Left', NULL),
('MELBERIA', 'ShipperRIS', 'ShipperRIS', NULL, 10, 'Left', NULL),
('MELBERIA', 'SiteMBA', 'SiteMBA', NULL, 10, 'Left', NULL),
('MELBERIA', 'SpecialIAEACode', 'SpecialIAEACode', NULL, 10, 'Left', NULL),
('MELBERIA', 'TICode', 'TICode', NULL, 10, 'Left', NULL),
('MELBERIA', 'ToAccount', 'ToAccount', NULL, 10, 'Left', NULL),
('MELBERIA', 'ToCompCode', 'ToCompCode', NULL, 10, 'Left', NULL),
('MELBERIA', 'ToProject', 'ToProject', NULL, 20, 'Left', NULL),
('MELBERIA', 'TransferAuthority', 'TransferAuthority', NULL, 50, 'Left', NULL),
('MELBERIA', 'TransferAuthorityTo', 'TransferAuthorityTo', NULL, 50, 'Left', NULL),
('MELBERIA', 'TransferNumber', 'TransferNumber', NULL, 8, 'Left', NULL),
('MELBERIA', 'UseCode', 'UseCode', NULL, 10, 'Left', NULL);

-- StaticData values the transaction code compares against literally (ActionCode, TICode and UseCode
-- tests in 026/031/025); the code does not give their descriptions.
INSERT INTO [StaticData] ([FieldName], [IDCode], [Description], [cl1], [cl2]) VALUES
('ACTION CODES', 'A', NULL, NULL, NULL),
('ACTION CODES', 'C', NULL, NULL, NULL),
('ACTION CODES', 'D', NULL, NULL, NULL),
('ACTION CODES', 'E', NULL, NULL, NULL),
('ACTION CODES', 'M', NULL, NULL, NULL),
('ACTION CODES', 'P', NULL, NULL, NULL),
('ACTION CODES', 'S', NULL, NULL, NULL),
('ACTION CODES', 'W', NULL, NULL, NULL),
('ACTION CODES', 'Z', NULL, NULL, NULL),
('TI CODES', 'A', NULL, NULL, NULL),
('TI CODES', 'D', NULL, NULL, NULL),
('TI CODES', 'E', NULL, NULL, NULL),
('TI CODES', 'F', NULL, NULL, NULL),
('TI CODES', 'R', NULL, NULL, NULL),
('TI CODES', 'S', NULL, NULL, NULL),
('USE CODES', '14', NULL, NULL, NULL),
('USE CODES', '15', NULL, NULL, NULL),
('USE CODES', '16', NULL, NULL, NULL),
('USE CODES', '21', NULL, NULL, NULL),
('USE CODES', '22', NULL, NULL, NULL),
('USE CODES', '23', NULL, NULL, NULL),
('USE CODES', '34', NULL, NULL, NULL),
('USE CODES', '35', NULL, NULL, NULL),
('USE CODES', '44', NULL, NULL, NULL);
