-- Sample rows of the reference tables for the reference-screen tests (ReferenceScreenTests.vb runs
-- this file statement by statement before its tests; each table's test rows are removed first, so it
-- can run again, also after an interrupted run). Test keys: RIS ZA1/ZB1 (sites), RZQ/RZP (country
-- RISs); ids 90001-90099.
DELETE FROM StaticData WHERE Description LIKE 'ZTEST %';
INSERT INTO StaticData (FieldName, IDCode, Description) VALUES
 ('COUNTRY CODES', 'ZQ', 'ZTEST COUNTRY'), ('STATE ABBREVIATIONS', 'ZS', 'ZTEST STATE'),
 ('CLASSIFICATION NEW', '0', 'ZTEST UNCLASSIFIED'), ('RESTRICT CODE', 'Z', 'ZTEST RESTRICT'),
 ('INV DATA RESTICT', 'Z', 'ZTEST INV RESTRICT'), ('INV MAT ACCEPTANCE', 'Z', 'ZTEST INV ACCEPT'),
 ('TRAN MAT ACCEPTANCE', 'Z', 'ZTEST TRAN ACCEPT'), ('INMTS STATUS', 'Z', 'ZTEST INMTS STATUS'),
 ('INMTS RIS TYPE', 'Z', 'ZTEST INMTS RIS TYPE'), ('PURPOSE CODE', 'Z', 'ZTEST PURPOSE'),
 ('DIRECTORY FLAG', 'Z', 'ZTEST DIRECTORY'), ('PRJ ALLOTMENT', 'Z', 'ZTEST ALLOTMENT'),
 ('SCRAP APPLICABILITY', 'Z', 'ZTEST SCRAP'), ('IAEA COMP APPLIES TO', 'Z', 'ZTEST IAEA APPLIES'),
 ('HEADQUARTERS DIVISION RIS', 'ZA1', 'ZTEST HQ RIS'), ('KEY MEASUREMENT POIN', 'ZK', 'ZTEST KMP'),
 ('MEASUREMENT BASIS', 'Z', 'ZTEST MEASURED'),
 ('CON UNIT MEAS', 'Z', 'ZTEST UNIT'), ('CON POWER CEILING', 'Z', 'ZTEST CEILING'), ('CON STATUS', 'Z', 'ZTEST STATUS'),
 ('DATA APPLICABILITY', 'Z', 'ZTEST DATA APPLICABILITY'), ('ASSAY APPLICABILITY', 'Z', 'ZTEST ASSAY APPLICABILITY');
-- The state ReferenceDataTests' addresses use (it adds the row itself too, after this file's
-- tests have read the lookups).
INSERT INTO StaticData (FieldName, IDCode, Description) SELECT 'STATE ABBREVIATIONS', 'IL', 'ILLINOIS' FROM DUAL
 WHERE NOT EXISTS (SELECT 1 FROM StaticData WHERE FieldName = 'STATE ABBREVIATIONS' AND IDCode = 'IL');
DELETE FROM RIS WHERE RIS IN ('ZA1', 'ZB1', 'RZQ', 'RZP');
INSERT INTO RIS (RIS, Name, ClassificationLevelTransaction, ClassificationLevelInventory, ClassificationLevelMaterialBalance, Category, RISType, City, StateCode, Zip, Country) VALUES
 ('ZA1', 'ZTEST SITE A', 0, 0, 0, 'A', 'F', 'SPRINGFIELD', 'ZS', '62701', 'ZQ'),
 ('ZB1', 'ZTEST SITE B', 0, 0, 0, 'A', 'F', 'SHELBYVILLE', 'ZS', '62565', 'ZQ'),
 ('RZQ', 'ZTEST COUNTRY RIS', 0, 0, 0, NULL, NULL, NULL, NULL, NULL, 'ZQ'),
 ('RZP', 'ZTEST OTHER COUNTRY RIS', 0, 0, 0, NULL, NULL, NULL, NULL, NULL, 'ZQ');
DELETE FROM MaterialType WHERE MaterialType IN ('Z1', 'Z2', 'Z3', 'ZT');
INSERT INTO MaterialType (MaterialType, Name, ClassificationName, GenericMaterialType, TransactionApplicable, InventoryApplicable, InventoryAssayApplicable, ElementName, IsotopeName, IsGenericMaterialType) VALUES
 ('Z1', 'ZTEST URANIUM', 0, 'Z1', 'T', 'T', 'F', 'URANIUM', 'U235', 'T'),
 ('Z2', 'ZTEST PLUTONIUM', 0, 'Z2', 'T', 'T', 'F', 'PLUTONIUM', 'PU239', 'T');
INSERT INTO MaterialType (MaterialType, Name) VALUES ('Z3', 'ZTEST NAME ONLY');
DELETE FROM Address WHERE AddressKey BETWEEN 90001 AND 90099;
INSERT INTO Address (AddressKey, StreetAddress, City, StateCode, Zip) VALUES
 (90001, '1 ZTEST ROAD', 'SPRINGFIELD', 'ZS', '62701'), (90002, '2 ZTEST ROAD', 'SHELBYVILLE', 'ZS', '62565');
DELETE FROM Contact WHERE ContactKey BETWEEN 90001 AND 90099 OR LastName LIKE 'ZT%';
INSERT INTO Contact (ContactKey, LastName, FirstName, MiddleInitial, CommercialPhone, FTSPhone, JobTitle, Fax, Email) VALUES
 (90001, 'ZTESTSMITH', 'ANN', 'B', '555-0100', '', 'MC&A CUSTODIAN', '555-0190', 'ann@example.org'),
 (90002, 'ZTESTJONES', 'BOB', 'C', '555-0101', '', 'ALTERNATE', '', 'bob@example.org');
DELETE FROM LinkContactAddress WHERE LinkContactAddressID BETWEEN 90001 AND 90099;
INSERT INTO LinkContactAddress (LinkContactAddressID, ContactKey, ClassifiedMail, UnclassifiedMail, ClassifiedShipping, UnclassifiedShipping, AddressKey, UnclassifiedInformation) VALUES
 (90001, 90001, 'F', 'T', 'F', 'T', 90001, ''), (90002, 90002, 'T', 'F', 'T', 'F', 90002, 'BUILDING 2');
DELETE FROM LinkContactRISAddress WHERE LinkContactRISAddressID BETWEEN 90001 AND 90099;
INSERT INTO LinkContactRISAddress (LinkContactRISAddressID, ContactKey, DirectoryFlag, ChangeAuthorization, RIS, UnClassifiedAddressKey, ClassifiedAddressKey) VALUES
 (90001, 90001, 'Z', 0, 'ZA1', 90001, 90002), (90002, 90002, 'Z', 0, 'ZB1', 90002, 90001);
DELETE FROM LinkRISAddress WHERE RIS IN ('ZA1', 'ZB1');
INSERT INTO LinkRISAddress (RIS, ClassifiedMail, UnclassifiedMail, ClassifiedShipping, UnclassifiedShipping, AddressKey) VALUES
 ('ZA1', 'F', 'T', 'F', 'T', 90001), ('ZB1', 'T', 'F', 'T', 'F', 90002);
DELETE FROM BilateralAgreements WHERE RIS IN ('RZQ', 'RZP', 'ZA1');
INSERT INTO BilateralAgreements (Country, RIS) VALUES ('ZQ', 'RZQ'), ('ZQ', 'RZP');
DELETE FROM CompCodeMaterial WHERE CompCodeID BETWEEN 90001 AND 90099 OR CompCode LIKE 'ZQ%';
DELETE FROM CompCode WHERE CompCodeID BETWEEN 90001 AND 90099 OR CompCode LIKE 'ZQ%';
INSERT INTO CompCode (CompCodeID, CompCode, Description, TransactionRestrictCode, InventoryRestrictCode) VALUES
 (90001, 'ZQ1', 'ZTEST METAL', 'Z', 'Z'), (90002, 'ZQ2', 'ZTEST OXIDE', 'Z', 'Z');
INSERT INTO CompCodeMaterial (CompCodeMaterialID, CompCodeID, CompCode, MaterialType, InventoryApplicability, TransactionApplicability) VALUES
 (90001, 90001, 'ZQ1', 'Z1', 'Z', 'Z'), (90002, 90002, 'ZQ2', 'Z2', 'Z', 'Z');
DELETE FROM ContractDetailLines WHERE ContractID BETWEEN 90001 AND 90099;
DELETE FROM Contract WHERE ContractID BETWEEN 90001 AND 90099;
INSERT INTO Contract (ContractID, Contract, PowerCeiling, AuthorizedDate, ExpirationDate, Status, Comments) VALUES
 (90001, 'ZTEST-C-1', 'Z', '2020-01-01', '2030-12-31', 'Z', ''), (90002, 'ZTEST-C-2', 'Z', '2021-01-01', '2031-12-31', 'Z', 'RENEWED');
INSERT INTO ContractDetailLines (ContractDetailLinesID, ContractID, Contract, MaterialType, ElementWeight, WeightPercent, IsotopeWeight, UnitMeasure, EndUser, PurposeCode, DetailLines, Orderby) VALUES
 (90001, 90001, 'ZTEST-C-1', 'Z1', 100, 5, 5, 'Z', '', 'Z', '', 1), (90002, 90002, 'ZTEST-C-2', 'Z2', 50, 90, 45, 'Z', 'ZA1', 'Z', '', 1);
DELETE FROM ContractorDirectory WHERE RIS IN ('ZA1', 'ZB1');
INSERT INTO ContractorDirectory (RIS, Contract, CommercialFax1, Fax1Classification, KeyNuclearMaterialRepresentitive, KeyUnclassifiedContact, KeyUnclassifiedAddress, LastUpdate) VALUES
 ('ZA1', 'ZTEST-C-1', '555-0200', '0', 90001, 90001, 90001, '2024-01-01'), ('ZB1', 'ZTEST-C-2', '555-0201', '0', 90002, 90002, 90002, '2024-01-01');
-- The directory screens read every contact, address and text column of a row (as the rows the
-- screens add, which start at 0 and '').
UPDATE ContractorDirectory SET Contract = IFNULL(Contract, ''), CommercialFax1 = IFNULL(CommercialFax1, ''), Fax1Extension = IFNULL(Fax1Extension, ''), FTS1 = IFNULL(FTS1, ''), Fax1Classification = IFNULL(Fax1Classification, ''), CommercialFax2 = IFNULL(CommercialFax2, ''), Fax2Extension = IFNULL(Fax2Extension, ''), FTS2 = IFNULL(FTS2, ''), Fax2Classification = IFNULL(Fax2Classification, ''), FaxVerificationNumber = IFNULL(FaxVerificationNumber, ''), FaxVerificationExtension = IFNULL(FaxVerificationExtension, ''), FTSVerificationNumber = IFNULL(FTSVerificationNumber, ''), KeyNuclearMaterialRepresentitive = IFNULL(KeyNuclearMaterialRepresentitive, 0), KeyAlternate1 = IFNULL(KeyAlternate1, 0), KeyAlternate2 = IFNULL(KeyAlternate2, 0), KeyAlternate3 = IFNULL(KeyAlternate3, 0), KeyAlternate4 = IFNULL(KeyAlternate4, 0), KeyFinancial = IFNULL(KeyFinancial, 0), KeyClassifiedContact = IFNULL(KeyClassifiedContact, 0), KeyClassifiedAddress = IFNULL(KeyClassifiedAddress, 0), KeyUnclassifiedContact = IFNULL(KeyUnclassifiedContact, 0), KeyUnclassifiedAddress = IFNULL(KeyUnclassifiedAddress, 0), ClassifiedDocumentContact = IFNULL(ClassifiedDocumentContact, 0), ClassifiedDocumentAddress = IFNULL(ClassifiedDocumentAddress, 0), UnclassifiedDocumentContact = IFNULL(UnclassifiedDocumentContact, 0), UnclassifiedDocumentAddress = IFNULL(UnclassifiedDocumentAddress, 0), ClassifiedVoucherContact = IFNULL(ClassifiedVoucherContact, 0), ClassifiedVoucherAddress = IFNULL(ClassifiedVoucherAddress, 0), UnclassifiedVoucherContact = IFNULL(UnclassifiedVoucherContact, 0), UnclassifiedVoucherAddress = IFNULL(UnclassifiedVoucherAddress, 0), ClassifiedShippingContact = IFNULL(ClassifiedShippingContact, 0), ClassifiedShippingAddress = IFNULL(ClassifiedShippingAddress, 0), UnclassifiedShippingContact = IFNULL(UnclassifiedShippingContact, 0), UnclassifiedShippingAddress = IFNULL(UnclassifiedShippingAddress, 0), NCOST_IN_C = IFNULL(NCOST_IN_C, 0), FacilityNote = IFNULL(FacilityNote, ''), ContractorNote = IFNULL(ContractorNote, ''), FinancialNote = IFNULL(FinancialNote, ''), MailNote = IFNULL(MailNote, ''), ShippingNote = IFNULL(ShippingNote, ''), OtherNote = IFNULL(OtherNote, '')
 WHERE RIS IN ('ZA1', 'ZB1');
DELETE FROM LicenseeDirectory WHERE RIS IN ('ZA1', 'ZB1');
INSERT INTO LicenseeDirectory (RIS, BusinessContact, PrimaryTechnician, AlternateTechnician, Contact1, Address1, AttentionAddress1, AttentionAddress2, AttentionAddress3, AttentionShippingAddress, LastUpdate) VALUES
 ('ZA1', 90001, 90001, 90002, 90001, 90001, 'RECORDS', '', '', '', '2024-01-01'), ('ZB1', 90002, 90002, 90001, 90002, 90002, '', '', '', 'DOCK 4', '2024-01-01');
UPDATE LicenseeDirectory SET BusinessContact = IFNULL(BusinessContact, 0), PrimaryTechnician = IFNULL(PrimaryTechnician, 0), AlternateTechnician = IFNULL(AlternateTechnician, 0), Contact1 = IFNULL(Contact1, 0), Address1 = IFNULL(Address1, 0), AttentionAddress1 = IFNULL(AttentionAddress1, ''), Contact2 = IFNULL(Contact2, 0), Address2 = IFNULL(Address2, 0), AttentionAddress2 = IFNULL(AttentionAddress2, ''), Contact3 = IFNULL(Contact3, 0), Address3 = IFNULL(Address3, 0), AttentionAddress3 = IFNULL(AttentionAddress3, ''), ContactShippingContact = IFNULL(ContactShippingContact, 0), ContactShippingAddress = IFNULL(ContactShippingAddress, 0), AttentionShippingAddress = IFNULL(AttentionShippingAddress, '')
 WHERE RIS IN ('ZA1', 'ZB1');
DELETE FROM Cost WHERE RIS IN ('ZA1', 'ZB1');
INSERT INTO Cost (CompCode, GenericMaterialType, MaterialType, ScrapCode, RIS, Cost1_Flag, Cost2_Flag, Normal_Flag, MaterialType_Flag, Scrap_Flag, RIS_Flag, Cost, Total, StartDate, EndDate) VALUES
 ('ZQ1', 'Z1', 'Z1', '', 'ZA1', 1, 0, 1, 1, 0, 1, 12.5, 12.5, '2020-01-01', '2049-12-31'),
 ('ZQ2', 'Z2', 'Z2', '', 'ZB1', 0, 1, 1, 1, 0, 1, 40, 40, '2020-01-01', '2049-12-31');
DELETE FROM FieldOffice WHERE FieldOfficeID IN ('ZF1', 'ZF2');
INSERT INTO FieldOffice (FieldOfficeID, RIS, Acronym, FieldOfficeName, FieldOfficeShortName, ClassificationLevelTransaction, ClassificationLevelInventory, ClassificationLevelMaterialBalance) VALUES
 ('ZF1', 'ZA1', 'ZFA', 'ZTEST FIELD OFFICE A', 'ZTEST FO A', 0, 0, 0), ('ZF2', 'ZB1', 'ZFB', 'ZTEST FIELD OFFICE B', 'ZTEST FO B', 0, 0, 0);
DELETE FROM GovernmentNotification WHERE NotificationNumber LIKE 'ZTEST%';
INSERT INTO GovernmentNotification (GovernmentNotification, Country, NotificationNumber, ActivityDate, ShipperRIS, ReceiverRIS, TransferNumber, ActionCode, MaterialCode, ElementWeight, IsotopeWeight) VALUES
 ('ZG1', 'ZQ', 'ZTEST-N-1', '2024-03-01', 'ZA1', 'RZQ', 'ZT0001', 'A', 'Z1', 100, 5),
 ('ZG2', 'ZQ', 'ZTEST-N-2', '2024-04-01', 'RZQ', 'ZB1', 'ZT0002', 'A', 'Z2', 50, 45);
DELETE FROM Annex WHERE Annex LIKE 'ZTEST%';
INSERT INTO Annex (Annex, Country, NotificationNumber, ShipperRIS, ReceiverRIS, ActivityDate, ElementWeight, IsotopeWeight, CompCode, ShippingCountry, ReceivingCountry) VALUES
 ('ZTEST-A1', 'ZQ', 'ZTEST-N-1', 'ZA1', 'RZQ', '2024-03-01', 100, 5, 'ZQ1', 'ZQ', 'ZQ'),
 ('ZTEST-A2', 'ZQ', 'ZTEST-N-2', 'RZQ', 'ZB1', '2024-04-01', 50, 45, 'ZQ2', 'ZQ', 'ZQ');
DELETE FROM HeadQuartersDivision WHERE Division IN ('901', '902');
INSERT INTO HeadQuartersDivision (FiscalYear, Division, Name, ShortName, StartPosition, KeyLength, KeyValue, SortOrder, HeadquarterRis) VALUES
 (2025, '901', 'ZTEST DIVISION A', 'ZDA', 1, 2, 'ZA', '1', 'ZA1'), (2025, '902', 'ZTEST DIVISION B', 'ZDB', 1, 2, 'ZB', '2', 'ZA1');
DELETE FROM IAEACompCode WHERE IAEACompCode IN ('ZQ1', 'ZQ2');
INSERT INTO IAEACompCode (IAEACompCode, Description) VALUES ('ZQ1', 'ZTEST IAEA METAL'), ('ZQ2', 'ZTEST IAEA OXIDE');
DELETE FROM IAEAFacilityAttachment WHERE RIS IN ('ZA1', 'ZB1');
INSERT INTO IAEAFacilityAttachment (RIS, MaterialType, CompCode, IAEACompCode, FacCompCode, Applicability, Description, KeyMeasurementPoint, MeasurementMethod, MaterialTypeStartDate, MaterialTypeEndDate) VALUES
 ('ZA1', 'Z1', 'ZQ1', 'ZQ1', 'ZF1', 'Z', 'ZTEST ATTACHMENT A', 'ZK', 'Z', '2020-01-01', '2049-12-31'),
 ('ZB1', 'Z2', 'ZQ2', 'ZQ2', 'ZF2', 'Z', 'ZTEST ATTACHMENT B', 'ZK', 'Z', '2020-01-01', '2049-12-31');
DELETE FROM IAEAHistory WHERE RIS IN ('ZA1', 'ZB1');
INSERT INTO IAEAHistory (RIS, EligibilityFlag, Exempt, Selected, Inspected, FacilityAttachment, CompCodeType, StartDate) VALUES
 ('ZA1', 'T', 'F', 'T', 'F', 'T', 'F', '2020-01-01'), ('ZB1', 'T', 'F', 'F', 'F', 'F', 'I', '2021-01-01');
DELETE FROM INMTSMaterial WHERE INMTSID BETWEEN 90001 AND 90099 OR AuthorityIdentity LIKE 'ZT-%';
DELETE FROM INMTSOriginationIntermediateRIS WHERE INMTSID BETWEEN 90001 AND 90099 OR AuthorityIdentity LIKE 'ZT-%';
DELETE FROM InternationalNuclearMaterialTracking WHERE INMTSID BETWEEN 90001 AND 90099 OR AuthorityIdentity LIKE 'ZT-%';
INSERT INTO InternationalNuclearMaterialTracking (INMTSID, AuthorityIdentity, PreviousAuthorityIdentity, StartDate, EndDate, Status, OtherReferenceNumber, ReceivingCountry, CountryofOrigin, XCLINE_NUMB) VALUES
 (90001, 'ZTEST-AUTH-1', '', '2024-01-01', '2026-12-31', 'Z', '', 'RZQ', 'RZQ', ''), (90002, 'ZTEST-AUTH-2', 'ZTEST-AUTH-1', '2024-02-01', '2026-12-31', 'Z', 'ZREF-2', 'RZQ', 'RZQ', '');
INSERT INTO INMTSMaterial (INMTSMaterialID, INMTSID, AuthorityIdentity, DuplicateNumber, MaterialType, ElementWeight, WeightPercent, IsotopeWeight, PurposeCode) VALUES
 (90001, 90001, 'ZTEST-AUTH-1', 0, 'Z1', 100, 5, 5, 'Z'), (90002, 90002, 'ZTEST-AUTH-2', 0, 'Z2', 50, 90, 45, 'Z');
INSERT INTO INMTSOriginationIntermediateRIS (INMTSOriginationIntermediateRISID, INMTSID, AuthorityIdentity, DuplicateNumber, RIS, Type, OrderBy) VALUES
 (90001, 90001, 'ZTEST-AUTH-1', 0, 'ZA1', 'Z', 1), (90002, 90002, 'ZTEST-AUTH-2', 0, 'ZB1', 'Z', 1);
DELETE FROM MBRCategory WHERE MBRLine IN (901, 902);
INSERT INTO MBRCategory (MBRLine, Applicability, Line742, RestrictCode, TransactionRestrictCode, ReceiptRemovalCode, Title, ShortTitle) VALUES
 (901, 0, '901', 0, 0, 'R', 'ZTEST RECEIPTS', 'ZREC'), (902, 0, '902', 0, 0, 'V', 'ZTEST REMOVALS', 'ZREM');
DELETE FROM Personnel WHERE UserID LIKE 'ZTEST%';
INSERT INTO Personnel (UserID, Initials, FullName, JobTitle) VALUES ('ZTESTANN', 'AS', 'ANN SMITH', 'CUSTODIAN'), ('ZTESTBOB', 'BJ', 'BOB JONES', 'ANALYST');
DELETE FROM PossessionLimits WHERE RIS IN ('ZA1', 'ZB1');
INSERT INTO PossessionLimits (RIS, MaterialType, License, PossessionLimits, WeightPercentLower, WeightPercentHigher, DateValid, DateExpired, Status) VALUES
 ('ZA1', 'Z1', 'ZL-1', 1000, 0, 20, '2020-01-01', '2049-12-31', 'A'), ('ZB1', 'Z2', 'ZL-2', 10, 0, 100, '2020-01-01', '2049-12-31', 'A');
DELETE FROM PreviousProjectNumber WHERE ProjectNumberID BETWEEN 90001 AND 90099;
DELETE FROM ProjectNumber WHERE ProjectNumberID BETWEEN 90001 AND 90099;
INSERT INTO ProjectNumber (ProjectNumberID, ProgrammaticRis, Project, Title, TitleClassification, ProjectClassification, QuantitiesClassification, AllotmentCode, ValidDate) VALUES
 (90001, 'ZA1', 'ZP0001', 'ZTEST PROJECT ONE', 0, 0, 0, 'Z', '2020-01-01'), (90002, 'ZA1', 'ZP0002', 'ZTEST PROJECT TWO', 0, 0, 0, 'Z', '2021-01-01'),
 (90003, 'ZA1', 'ZP0000', 'ZTEST PROJECT ZERO', 0, 0, 0, 'Z', '2019-01-01');
INSERT INTO PreviousProjectNumber (PreviousProjectNumberID, ProjectNumberID, ProgrammaticRis, Project, ValidDate, OrderBy, PreviousProject) VALUES
 (90001, 90002, 'ZA1', 'ZP0002', '2021-01-01', 1, 'ZP0001'), (90002, 90002, 'ZA1', 'ZP0002', '2021-01-01', 2, 'ZP0000');
DELETE FROM ReportRIS WHERE RIS IN ('ZA1', 'ZB1', 'ZC1', 'ZC2');
INSERT INTO ReportRIS (RIS, Name, DataChangeAllowed, DOESecAllowed) VALUES ('ZA1', 'ZTEST REPORT SITE A', 'T', 'F'), ('ZB1', 'ZTEST REPORT SITE B', 'F', 'F');
DELETE FROM RISPairs WHERE RIS1 IN ('ZA1', 'ZB1');
INSERT INTO RISPairs (RIS1, RIS2) VALUES ('ZA1', 'ZB1'), ('ZB1', 'ZA1');
DELETE FROM RISReportingUnits WHERE RIS IN ('ZA1', 'ZB1');
INSERT INTO RISReportingUnits (RIS, MaterialType, ReportingUnit, ApplicableToElementWt, ApplicableToIsotopeWt, TransactionApplicability, InventoryApplicability, StartDate, EndDate) VALUES
 ('ZA1', 'Z1', '2', 'T', 'T', 'T', 'T', '2020-01-01', '2049-12-31'), ('ZB1', 'Z2', '2', 'T', 'T', 'T', 'T', '2020-01-01', '2049-12-31');
DELETE FROM ScrapCode WHERE ScrapCode IN ('ZS1', 'ZS2');
INSERT INTO ScrapCode (ScrapCode, [Usage], CompCode, Description, StartDate, EndDate) VALUES
 ('ZS1', 'Z', 'ZQ1', 'ZTEST SCRAP ONE', '2020-01-01', '2049-12-31'), ('ZS2', 'Z', 'ZQ2', 'ZTEST SCRAP TWO', '2020-01-01', '2049-12-31');
DELETE FROM SAMSRISAddress WHERE RIS IN ('ZA1', 'ZB1');
INSERT INTO SAMSRISAddress (RIS, LicenseNumber, AddrLine1, AddrLine2, Attn, Phone, ReplaceAllowed) VALUES
 ('ZA1', 'ZL-1', '1 ZTEST ROAD', 'SPRINGFIELD ZS 62701', 'ANN SMITH', '555-0100', 'T'), ('ZB1', 'ZL-2', '2 ZTEST ROAD', 'SHELBYVILLE ZS 62565', 'BOB JONES', '555-0101', 'F');
DELETE FROM SAMSDistribution WHERE RIS IN ('ZA1', 'ZB1');
INSERT INTO SAMSDistribution (ContactKey, RIS, AddressKey, Comments, Version, MailedDate) VALUES
 (90001, 'ZA1', 90001, 'ZTEST', '1', '2024-01-15'), (90002, 'ZB1', 90002, 'ZTEST', '1', '2024-01-15');
DELETE FROM ReportAutoRunParameters WHERE ReportAutoRunID BETWEEN 90001 AND 90099;
DELETE FROM ReportAutoRun WHERE ReportAutoRunID BETWEEN 90001 AND 90099;
INSERT INTO ReportAutoRun (ReportAutoRunID, ReportID, ReportLevel, DestinationCode, NumberOfCopies, ResponsibleRis, Classification, ReceiverRIS, Frequency, BatchRun) VALUES
 (90001, 'TJ-001X', 'FAC', 'F', 1, 'ZA1', 0, 'ZA1', 'M', 'T'), (90002, 'TJ-001X', 'FAC', 'F', 1, 'ZB1', 0, 'ZB1', 'Q', 'F');
INSERT INTO ReportAutoRunParameters (ReportAutoRunID, Value, ReportIDParametersID)
 SELECT a.ReportAutoRunID, '1', p.ReportIDParametersID FROM ReportAutoRun a, ReportIDParameters p JOIN ReportID r ON r.ReportKeyID = p.ReportKeyID
 WHERE a.ReportAutoRunID IN (90001, 90002) AND r.ReportID = 'TJ-001X';
-- The numbers and dates the screens read as such (a row the screen adds starts with them set).
UPDATE GovernmentNotification SET ProcessDate = 20240315 WHERE NotificationNumber LIKE 'ZTEST%';
UPDATE InternationalNuclearMaterialTracking SET TempEndDate = EndDate WHERE INMTSID BETWEEN 90001 AND 90099;
UPDATE MaterialType SET XNTR_EL_WT = 1, XNTR_ISO_WT = 1, XNIN_EL_WT = 1, XNIN_ISO_WT = 1, XNMB_EL_WT = 1, XNMB_ISO_WT = 1,
 XNTR_EL_DP = 3, XNTR_ISO_DP = 3, XNIN_EL_DP = 3, XNIN_ISO_DP = 3, XNMB_EL_DP = 3, XNMB_ISO_DP = 3,
 LowerAssayLimit = 0, UpperAssayLimit = 100, XAverageLowerAssay = 0, ReferenceNumber = 0 WHERE MaterialType IN ('Z1', 'Z2');
UPDATE PossessionLimits SET DateLastChanged = DateValid, DateEffected = DateValid WHERE RIS IN ('ZA1', 'ZB1');
UPDATE ProjectNumber SET DescriptionClassification = 0 WHERE ProjectNumberID BETWEEN 90001 AND 90099;
UPDATE PreviousProjectNumber SET DescriptionClassification = 0 WHERE ProjectNumberID BETWEEN 90001 AND 90099;
UPDATE ReportAutoRun SET ReceiverID = 90001 WHERE ReportAutoRunID BETWEEN 90001 AND 90099;
UPDATE RIS SET XNRCRegion = 0, XReceiptCode = 0, XRemovalCode = 0, XResponsibleInspection = 0 WHERE RIS IN ('ZA1', 'ZB1', 'RZQ', 'RZP');
