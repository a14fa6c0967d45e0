-- What the reference-data screens need beyond 100/150 (MariaDB SQL, conventions: database/000_session.sql):
-- the key columns their saves and rules read, a column type a class reads otherwise, and the two
-- procedures of the Project Conversion screen (025 ProjectConversionForm).

-- The key each table's save matches stored rows on (NSBusinessLogic.SetExtendedProperties hands
-- it to NSDataLogic.SaveDataSet, whose Com_AllTables join reads a.<key> = b.Original<key>): for
-- these tables a row number of its own, which the database gives a new row. The tables keep
-- their natural keys. AuthorityReferenceRules.ValidateIAEAFacilityAttachment reads
-- IAEAFacilityAttachmentID as well.
ALTER TABLE [IAEAFacilityAttachment]
  ADD COLUMN IF NOT EXISTS [IAEAFacilityAttachmentID] int NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST;
ALTER TABLE [BilateralAgreements] ADD COLUMN IF NOT EXISTS [BiLateralAgreeId] int NOT NULL AUTO_INCREMENT UNIQUE;
ALTER TABLE [ContractorDirectory] ADD COLUMN IF NOT EXISTS [ContractDirID] int NOT NULL AUTO_INCREMENT UNIQUE;
ALTER TABLE [Cost] ADD COLUMN IF NOT EXISTS [CostID] int NOT NULL AUTO_INCREMENT UNIQUE;
ALTER TABLE [FieldOffice] ADD COLUMN IF NOT EXISTS [FieldID] int NOT NULL AUTO_INCREMENT UNIQUE;
ALTER TABLE [HeadQuartersDivision] ADD COLUMN IF NOT EXISTS [HeadQrtDivID] int NOT NULL AUTO_INCREMENT UNIQUE;
ALTER TABLE [IAEACompCode] ADD COLUMN IF NOT EXISTS [IAEACompCodeId] int NOT NULL AUTO_INCREMENT UNIQUE;
ALTER TABLE [LicenseeDirectory] ADD COLUMN IF NOT EXISTS [LicenseeDirID] int NOT NULL AUTO_INCREMENT UNIQUE;
ALTER TABLE [LinkRISAddress] ADD COLUMN IF NOT EXISTS [LinkRISAddressID] int NOT NULL AUTO_INCREMENT UNIQUE;
ALTER TABLE [MaterialType] ADD COLUMN IF NOT EXISTS [MaterialTypeID] int NOT NULL AUTO_INCREMENT UNIQUE;
ALTER TABLE [MBRCategory] ADD COLUMN IF NOT EXISTS [MBRCategoryID] int NOT NULL AUTO_INCREMENT UNIQUE;
ALTER TABLE [PossessionLimits] ADD COLUMN IF NOT EXISTS [PossessionLimitsID] int NOT NULL AUTO_INCREMENT UNIQUE;
ALTER TABLE [ReportRIS] ADD COLUMN IF NOT EXISTS [ReportRISId] int NOT NULL AUTO_INCREMENT UNIQUE;
ALTER TABLE [RIS] ADD COLUMN IF NOT EXISTS [RISId] int NOT NULL AUTO_INCREMENT UNIQUE;
ALTER TABLE [RISPairs] ADD COLUMN IF NOT EXISTS [RISPairsID] int NOT NULL AUTO_INCREMENT UNIQUE;
ALTER TABLE [SAMSRISAddress] ADD COLUMN IF NOT EXISTS [SAMSRISAddressID] int NOT NULL AUTO_INCREMENT UNIQUE;
ALTER TABLE [ScrapCode] ADD COLUMN IF NOT EXISTS [ScrapCodeID] int NOT NULL AUTO_INCREMENT UNIQUE;

-- ContractorDirectory.Obj reads NCOST_IN_C as a number (Convert.ToInt32).
ALTER TABLE [ContractorDirectory] MODIFY [NCOST_IN_C] int;

-- The last fiscal year whose project numbers were converted (GlobalParameters, edited on the
-- Global Parameters screen as well); ProjectConversion moves it on.
INSERT INTO [GlobalParameters] ([KeyField], [SequenceNumber], [Value], [Description])
SELECT 'LastFiscalYearConverted', 0, '2025', 'Last fiscal year whose project numbers were converted (Project Conversion)'
WHERE NOT EXISTS (SELECT 1 FROM [GlobalParameters] WHERE [KeyField] = 'LastFiscalYearConverted');

DELIMITER //

-- The form offers FiscalYear + 1 as the year to convert.
CREATE PROCEDURE Get_LastFiscalYearConverted(INOUT FiscalYear int)
BEGIN
  SET FiscalYear = IFNULL((SELECT CAST(g.[Value] AS int) FROM [GlobalParameters] g
                           WHERE g.[KeyField] = 'LastFiscalYearConverted' ORDER BY g.[SequenceNumber] LIMIT 1), 0);
END //

-- Converts the project numbers for fiscal year FiscalYear (October 1 of the year before to
-- September 30; a two-digit year means 20yy). A project that becomes valid in that year and lists
-- earlier numbers (PreviousProjectNumber.PreviousProject) takes over the material that the open
-- inventories (InventoryReportDate.DateClosed not set) still carry under those numbers.
-- ResultStatus -1, and nothing changed: a project deactivated before the year starts still has
-- material in an open inventory that no conversion of the year moves. Otherwise 0, with the year
-- recorded as the last one converted.
CREATE PROCEDURE ProjectConversion(IN FiscalYear int, INOUT ResultStatus int)
BEGIN
  DECLARE yearStart datetime;
  DECLARE yearEnd datetime;
  SET yearStart = STR_TO_DATE(CONCAT(IF(FiscalYear < 100, 2000 + FiscalYear, FiscalYear) - 1, '-10-01'), '%Y-%m-%d');
  SET yearEnd = yearStart + INTERVAL 1 YEAR;

  DROP TEMPORARY TABLE IF EXISTS pc_map;
  CREATE TEMPORARY TABLE pc_map AS
    SELECT r.[PreviousProject] AS OldProject, MAX(p.[Project]) AS NewProject
    FROM [PreviousProjectNumber] r JOIN [ProjectNumber] p ON p.[ProjectNumberID] = r.[ProjectNumberID]
    WHERE p.[ValidDate] >= yearStart AND p.[ValidDate] < yearEnd
      AND r.[PreviousProject] IS NOT NULL AND r.[PreviousProject] <> p.[Project]
    GROUP BY r.[PreviousProject];

  IF EXISTS (SELECT 1 FROM [ProjectNumber] p
             JOIN [InventoryMaterial] m ON m.[Project] = p.[Project]
             JOIN [InventoryReportDate] d ON d.[InventoryPeriodID] = m.[InventoryPeriodID]
             WHERE p.[DeactivatedDate] < yearStart AND d.[DateClosed] IS NULL
               AND NOT EXISTS (SELECT 1 FROM pc_map c WHERE c.OldProject = p.[Project])) THEN
    SET ResultStatus = -1;
  ELSE
    UPDATE [InventoryMaterial] m
      JOIN [InventoryReportDate] d ON d.[InventoryPeriodID] = m.[InventoryPeriodID]
      JOIN pc_map c ON c.OldProject = m.[Project]
      SET m.[Project] = c.NewProject
      WHERE d.[DateClosed] IS NULL;
    UPDATE [GlobalParameters] g SET g.[Value] = CAST(FiscalYear AS char)
      WHERE g.[KeyField] = 'LastFiscalYearConverted';
    SET ResultStatus = 0;
  END IF;
  DROP TEMPORARY TABLE pc_map;
END //

DELIMITER ;
