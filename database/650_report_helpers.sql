-- Shared pieces of the report procedures in 660_report_procedures.sql (the ReportID rows'
-- ProcedureName), and the StaticData lists the report screens fill their combos from
-- (ReportForm, SpecialRequest, BatchReportForm: REPORT DESTINATION/LEVEL/FREQUENCY, SAMS
-- classification).
--
-- ReportGenerator (032) runs a report positionally, each value a parameter:
--   exec [<ProcedureName>] @P1 (ReportID), @P2 (Level), @P3 (RespRIS), @P4 (Frequency), @P5 (<file>), [SAMS: SetClass,] <parameters>
-- with the ReportIDParameters values in OrderBy order, each sent as text: text without its
-- quotes; a date as the client's short date text ('1/1/1900' when none was entered); a number
-- as text, or 0 when blank; a yes/no as 'Y'/'N'. The result sets become the report XML
-- (Table, Table1, Table2, ...) that
-- the style sheet and the Crystal viewer forms read: MAINREPORT (the rows; TableName first,
-- ClassifyByRIS names the RIS whose classification applies), REPORTDATA (titles and
-- classification; 032 reads ClassificationLevel and writes ADCName/ADCJobTitle/ADCDate), and
-- PARAMETERS (one row per parameter in call order: the viewers read row 4 as the file name).

DELIMITER //

-- A report date parameter: the client's text (M/d/yyyy, with or without time, or ISO) as a
-- date; blank and the client's "no date" (1/1/1900) give NULL, which means no bound.
CREATE FUNCTION RptDate(t varchar(40)) RETURNS datetime DETERMINISTIC
BEGIN
  DECLARE d datetime;
  SET t = TRIM(IFNULL(t, ''));
  SET d = COALESCE(STR_TO_DATE(t, '%c/%e/%Y %r'), STR_TO_DATE(t, '%c/%e/%Y %T'), STR_TO_DATE(t, '%c/%e/%Y'),
                   STR_TO_DATE(t, '%Y-%m-%d %T'), STR_TO_DATE(t, '%Y-%m-%d'));
  RETURN IF(YEAR(d) <= 1900, NULL, d);
END //

-- A text filter: blank or '*' matches all, otherwise the value itself.
CREATE FUNCTION RptMatch(item varchar(255), wanted varchar(255)) RETURNS int DETERMINISTIC
  RETURN IFNULL(TRIM(wanted), '') IN ('', '*') OR TRIM(item) = TRIM(wanted) //

-- A list filter ('AL,BE' or the quoted form ''AL'',''BE'' the report screens send): blank
-- matches all.
CREATE FUNCTION RptInList(item varchar(255), list text) RETURNS int DETERMINISTIC
  RETURN IFNULL(TRIM(REPLACE(list, '''', '')), '') IN ('', '*')
      OR FIND_IN_SET(TRIM(item), REPLACE(REPLACE(list, '''', ''), ' ', '')) > 0 //

-- The REPORTDATA and PARAMETERS result sets of a report whose MAINREPORT rows are in the
-- temporary table rpt_main. Kind says which classification of RIS applies (T transactions,
-- I inventory, M material balance); SetClass is the SAMS choice ('Automatic' or NULL: computed;
-- 'No Classification Markings': none; otherwise that text). Params: 'Name=Value|...' for the
-- report's own parameters, after the five every report takes.
CREATE PROCEDURE RptSections(IN pReportID varchar(50), IN pLevel varchar(10), IN pRespRIS varchar(10), IN pFrequency varchar(10),
  IN pFileName varchar(255), IN pKind char(1), IN pSetClass varchar(50), IN pParams text)
BEGIN
  DECLARE cls varchar(50);
  DECLARE lst text DEFAULT CONCAT_WS('|', CONCAT('ReportID=', IFNULL(pReportID, '')), CONCAT('ReportLevel=', IFNULL(pLevel, '')),
    CONCAT('ReportResponsibleRIS=', IFNULL(pRespRIS, '')), CONCAT('ReportFrequency=', IFNULL(pFrequency, '')),
    CONCAT('ReportFileName=', IFNULL(pFileName, '')), NULLIF(pParams, ''));
  IF pSetClass = 'No Classification Markings' THEN
    SET cls = '';
  ELSEIF IFNULL(pSetClass, 'Automatic') <> 'Automatic' THEN
    SET cls = pSetClass;
  ELSE
    SET cls = (SELECT IFNULL(MAX(CASE pKind WHEN 'I' THEN r.[ClassificationLevelInventory]
                                            WHEN 'M' THEN r.[ClassificationLevelMaterialBalance]
                                            ELSE r.[ClassificationLevelTransaction] END), 0)
               FROM rpt_main m JOIN [RIS] r ON r.[RIS] = m.ClassifyByRIS);
  END IF;
  SELECT 'REPORTDATA' AS TableName, TRIM(pReportID) AS ReportID, REPLACE(lst, '|', '; ') AS ReportParams, pFileName AS ReportFileName,
         ri.[ReportTitle1], ri.[ReportTitle2], ri.[ReportTitle3], ri.[ReportTitle4],
         ri.[PageTitle1], ri.[PageTitle2], ri.[PageTitle3], ri.[PageTitle4], ri.[ReportCat],
         cls AS ReportClassification, cls AS ClassificationLevel, NOW() AS RunDate, DATE_FORMAT(NOW(), '%m/%d/%Y') AS ReportDate,
         '' AS TransactionProcessPeriod, '' AS OperatorName, '' AS OperatorContractLine, '' AS ClassificationGuidanceLine,
         '' AS ADCName, '' AS ADCJobTitle, '' AS ADCDate, 0 AS PreliminaryRows,
         pLevel AS ReportLevel, pRespRIS AS ResponsibleRIS, pFrequency AS Frequency
  FROM (SELECT 1) one LEFT JOIN [ReportID] ri ON ri.[ReportKeyID] = (SELECT MIN(x.[ReportKeyID]) FROM [ReportID] x WHERE x.[ReportID] = TRIM(pReportID));
  WITH RECURSIVE s (n, item, rest) AS (
    SELECT 1, SUBSTRING_INDEX(lst, '|', 1), IF(LOCATE('|', lst) > 0, SUBSTRING(lst, LOCATE('|', lst) + 1), NULL)
    UNION ALL
    SELECT n + 1, SUBSTRING_INDEX(rest, '|', 1), IF(LOCATE('|', rest) > 0, SUBSTRING(rest, LOCATE('|', rest) + 1), NULL) FROM s WHERE rest IS NOT NULL)
  SELECT 'PARAMETERS' AS TableName, SUBSTRING_INDEX(item, '=', 1) AS ParameterName, SUBSTRING(item, LOCATE('=', item) + 1) AS ParameterValue
  FROM s ORDER BY n;
END //

-- Transaction rows into rpt_main, one per isotope line of each transaction version (Errors 0),
-- or one per edit error logged on the version's process (Errors 1), with the version's latest
-- process (of run Run when Run is given: then only versions processed in that run). Filters
-- (NULL or blank: all): RIS (shipper or receiver), ShipperRIS, ReceiverRIS, activity dates,
-- process periods (yyyymm), work dates of the process, material type, project, field office of
-- the RIS, OpenOnly (process period not closed).
CREATE PROCEDURE RptTransactions(IN pErrors int, IN pRun int, IN pRIS varchar(10), IN pShipper varchar(10), IN pReceiver varchar(10),
  IN pFrom datetime, IN pTo datetime, IN pPeriodFrom int, IN pPeriodTo int, IN pWorkFrom datetime, IN pWorkTo datetime,
  IN pMaterialType varchar(10), IN pProject varchar(20), IN pFieldOffice varchar(10), IN pOpenOnly int)
BEGIN
  DROP TEMPORARY TABLE IF EXISTS rpt_main;
  CREATE TEMPORARY TABLE rpt_main AS
  SELECT 'MAINREPORT' AS TableName, s.[SeriesID], h.[VersionID], p.[ProcessID], h.[ReportedByRIS], p.[RIS], p.[WorkDate], p.[RunNumber],
         s.[ShipperRIS], s.[ReceiverRIS], s.[TransferNumber], p.[ProcessCode], h.[ActionCode], h.[TransactionType],
         h.[NumberofLines] AS NumberOfLines, m.[LineNumber], h.[TICode], h.[ForAccount], h.[ToAccount], h.[TransferAuthority],
         h.[TransferAuthorityTo], h.[SpecialIAEACode], h.[ActivityDate], h.[CorrectionNumber], h.[ProcessPeriod], h.[Capturedate] AS CaptureDate,
         h.[PairKey], h.[GeneratedData], m.[MaterialID], m.[Project], m.[CompCode], m.[ToProject], m.[ToCompCode], i.[MaterialType],
         mt.[Name] AS MaterialName, m.[OwnerCode], el.[ElementWeight], el.[ElementLOE], i.[IsotopeWeightPercent], i.[IsotopeWeight],
         i.[IsotopeLOE], m.[UseCode], m.[BatchNumber], m.[NumberOfItems], m.[Xcccn] AS xcccn, m.[KeyMeasurementPoint],
         m.[OtherKeyMeasurementPoint], m.[MeasurementMethod], m.[MeasurementBasis], m.[BackReferenceLineNumber], h.[LicenseNumber],
         h.[PortOfEntry], h.[GrossWeight], h.[TotalVolume], h.[GeneratedDetailLines],
         IFNULL(NULLIF(p.[RIS], ''), s.[ShipperRIS]) AS ClassifyByRIS, r.[Name] AS RISName,
         r.[XAssociatedFieldOffice] AS AssociatedFieldOfficeRIS, f.[FieldOfficeName] AS AssociatedFieldOfficeName,
         d.[ErrorID], e.[ShortDescription], e.[Description], d.[LineNumber] AS ErrorLineNumber, '' AS NoData
  FROM [TransactionHeader] h
  JOIN [TransferSeries] s ON s.[SeriesID] = h.[SeriesID]
  LEFT JOIN [TransactionProcess] p ON p.[ProcessID] = (SELECT MAX(x.[ProcessID]) FROM [TransactionProcess] x
                                                       WHERE x.[VersionID] = h.[VersionID] AND (IFNULL(pRun, 0) = 0 OR x.[RunNumber] = pRun))
  LEFT JOIN [TransactionProcessDetail] d ON pErrors = 1 AND d.[ProcessID] = p.[ProcessID]
  LEFT JOIN [TransactionErrorCode] e ON e.[ErrorID] = d.[ErrorID]
  LEFT JOIN [TransactionMaterial] m ON m.[VersionID] = h.[VersionID] AND (pErrors = 0 OR m.[LineNumber] = d.[LineNumber])
  LEFT JOIN [TransactionElement] el ON el.[MaterialID] = m.[MaterialID]
  LEFT JOIN [TransactionIsotope] i ON i.[ElementID] = el.[ElementID]
  LEFT JOIN [MaterialType] mt ON mt.[MaterialType] = i.[MaterialType]
  LEFT JOIN [RIS] r ON r.[RIS] = IFNULL(NULLIF(p.[RIS], ''), s.[ShipperRIS])
  LEFT JOIN [FieldOffice] f ON f.[RIS] = r.[XAssociatedFieldOffice]
  WHERE (IFNULL(pRun, 0) = 0 OR p.[ProcessID] IS NOT NULL)
    AND (pErrors = 0 OR d.[ErrorID] IS NOT NULL)
    AND (IFNULL(pRIS, '') = '' OR pRIS IN (s.[ShipperRIS], s.[ReceiverRIS]))
    AND RptMatch(s.[ShipperRIS], pShipper) AND RptMatch(s.[ReceiverRIS], pReceiver)
    AND (pFrom IS NULL OR h.[ActivityDate] >= pFrom) AND (pTo IS NULL OR h.[ActivityDate] < pTo + INTERVAL 1 DAY)
    AND (IFNULL(pPeriodFrom, 0) = 0 OR h.[ProcessPeriod] >= pPeriodFrom) AND (IFNULL(pPeriodTo, 0) = 0 OR h.[ProcessPeriod] <= pPeriodTo)
    AND (pWorkFrom IS NULL OR p.[WorkDate] >= pWorkFrom) AND (pWorkTo IS NULL OR p.[WorkDate] < pWorkTo + INTERVAL 1 DAY)
    AND RptMatch(i.[MaterialType], pMaterialType) AND RptMatch(m.[Project], pProject)
    AND RptMatch(r.[XAssociatedFieldOffice], pFieldOffice)
    AND (IFNULL(pOpenOnly, 0) = 0 OR IFNULL(h.[ProcessPeriodClosed], 0) = 0)
  ORDER BY s.[ShipperRIS], s.[ReceiverRIS], s.[TransferNumber], h.[VersionID], m.[LineNumber], d.[ErrorID];
END //

-- Inventory rows into rpt_main, one per isotope line of each inventory (Errors 0) or per error
-- logged on the line's latest process (Errors 1; of run Run when given), for a RIS and a range
-- of inventory dates.
CREATE PROCEDURE RptInventory(IN pErrors int, IN pRun int, IN pRIS varchar(10), IN pFrom datetime, IN pTo datetime)
BEGIN
  DROP TEMPORARY TABLE IF EXISTS rpt_main;
  CREATE TEMPORARY TABLE rpt_main AS
  SELECT 'MAINREPORT' AS TableName, d.[RIS] AS ClassifyByRIS, r.[Name] AS RISName, d.[GeneratedData], d.[InventoryDate], d.[DateClosed],
         m.[MaterialID], m.[SequenceNumber], m.[CompCode], c.[Description], m.[ANSIScrapCode] AS ScrapCode, i.[MaterialType],
         i.[IsotopeWeightPercent], m.[Project], m.[cccn] AS CCCN, m.[OwnerCode], el.[ElementWeight], i.[IsotopeWeight],
         mt.[Name] AS MaterialName, i.[GenericMaterialType], p.[ProcessID], p.[RunNumber], p.[WorkDate], p.[ProcessCode],
         pd.[ErrorID], e.[ShortDescription], e.[Description] AS ErrorDescription, pd.[LineNumber] AS ErrorLineNumber, '' AS NoData
  FROM [InventoryReportDate] d
  JOIN [InventoryMaterial] m ON m.[InventoryPeriodID] = d.[InventoryPeriodID]
  LEFT JOIN [InventoryProcess] p ON p.[ProcessID] = (SELECT MAX(x.[ProcessID]) FROM [InventoryProcess] x
                                                     WHERE x.[MaterialID] = m.[MaterialID] AND (IFNULL(pRun, 0) = 0 OR x.[RunNumber] = pRun))
  LEFT JOIN [InventoryProcessDetail] pd ON pErrors = 1 AND pd.[ProcessID] = p.[ProcessID]
  LEFT JOIN [InventoryErrorCode] e ON e.[ErrorID] = pd.[ErrorID]
  LEFT JOIN [InventoryElement] el ON el.[MaterialID] = m.[MaterialID]
  LEFT JOIN [InventoryIsotope] i ON i.[ElementID] = el.[ElementID]
  LEFT JOIN [MaterialType] mt ON mt.[MaterialType] = i.[MaterialType]
  LEFT JOIN [CompCode] c ON c.[CompCode] = m.[CompCode]
  LEFT JOIN [RIS] r ON r.[RIS] = d.[RIS]
  WHERE (IFNULL(pRun, 0) = 0 OR p.[ProcessID] IS NOT NULL)
    AND (pErrors = 0 OR pd.[ErrorID] IS NOT NULL)
    AND RptMatch(d.[RIS], pRIS)
    AND (pFrom IS NULL OR d.[InventoryDate] >= pFrom) AND (pTo IS NULL OR d.[InventoryDate] < pTo + INTERVAL 1 DAY)
  ORDER BY d.[RIS], d.[InventoryDate], m.[SequenceNumber], m.[MaterialID], pd.[ErrorID];
END //

-- Material balance rows into rpt_main, one per isotope line (Errors 0) or per error logged on
-- the line's latest process (Errors 1; of run Run when given), for a RIS and periods that
-- overlap the given dates.
CREATE PROCEDURE RptMaterialBalance(IN pErrors int, IN pRun int, IN pRIS varchar(10), IN pFrom datetime, IN pTo datetime)
BEGIN
  DROP TEMPORARY TABLE IF EXISTS rpt_main;
  CREATE TEMPORARY TABLE rpt_main AS
  SELECT 'MAINREPORT' AS TableName, d.[RIS], d.[RIS] AS ClassifyByRIS, r.[Name] AS RIS_Name, d.[StartDate], d.[EndDate], d.[GeneratedData],
         m.[MaterialID], m.[TypeCode], m.[MaterialBalanceCategory], c.[Title] AS CategoryTitle, m.[OtherRIS], o.[Name] AS Other_RIS_Name,
         m.[InventoryChangeType], m.[InternalLineNumber], m.[InternalTransfer], m.[ES], m.[ProductionCode], i.[MaterialType],
         mt.[Name] AS MaterialName, el.[ElementWeight], i.[IsotopeWeight], r.[XAssociatedFieldOffice], f.[FieldOfficeName],
         r.[XReceiptCode] AS ReceiptCode, r.[XRemovalCode] AS RemovalCode, p.[ProcessID], p.[RunNumber], p.[WorkDate], p.[ProcessCode],
         pd.[ErrorID], e.[ShortDescription], e.[Description] AS ErrorDescription, pd.[LineNumber] AS ErrorLineNumber, '' AS NoData
  FROM [MaterialBalanceReportDate] d
  JOIN [MaterialBalanceMaterial] m ON m.[MaterialBalancePeriodID] = d.[MaterialBalancePeriodID]
  LEFT JOIN [MaterialBalanceProcess] p ON p.[ProcessID] = (SELECT MAX(x.[ProcessID]) FROM [MaterialBalanceProcess] x
                                                           WHERE x.[MaterialID] = m.[MaterialID] AND (IFNULL(pRun, 0) = 0 OR x.[RunNumber] = pRun))
  LEFT JOIN [MaterialBalanceProcessDetail] pd ON pErrors = 1 AND pd.[ProcessID] = p.[ProcessID]
  LEFT JOIN [MaterialBalanceErrorCode] e ON e.[ErrorID] = pd.[ErrorID]
  LEFT JOIN [MaterialBalanceElement] el ON el.[MaterialID] = m.[MaterialID]
  LEFT JOIN [MaterialBalanceIsotope] i ON i.[ElementID] = el.[ElementID]
  LEFT JOIN [MaterialType] mt ON mt.[MaterialType] = i.[MaterialType]
  LEFT JOIN [MBRCategory] c ON c.[Line742] = m.[MaterialBalanceCategory]
  LEFT JOIN [RIS] r ON r.[RIS] = d.[RIS]
  LEFT JOIN [RIS] o ON o.[RIS] = m.[OtherRIS]
  LEFT JOIN [FieldOffice] f ON f.[RIS] = r.[XAssociatedFieldOffice]
  WHERE (IFNULL(pRun, 0) = 0 OR p.[ProcessID] IS NOT NULL)
    AND (pErrors = 0 OR pd.[ErrorID] IS NOT NULL)
    AND RptMatch(d.[RIS], pRIS)
    AND (pFrom IS NULL OR d.[EndDate] >= pFrom) AND (pTo IS NULL OR d.[StartDate] < pTo + INTERVAL 1 DAY)
  ORDER BY d.[RIS], d.[StartDate], m.[MaterialBalanceCategory], m.[SequenceNumber], m.[MaterialID], pd.[ErrorID];
END //

DELIMITER ;

-- Report screen lists (StaticData). Destination: the Description is the folder the report goes
-- to (ReportForm sends the description; batch rows keep the code). A report parameter's DataType
-- is one GetReportParameterValue reads (C, D, L, N); its ReportUse is optional (no code reads it,
-- the Report ID rule checks it against REPORTID USE), so that list holds the blank use.
INSERT INTO [StaticData] ([FieldName], [IDCode], [Description])
  SELECT v.f, v.c, v.d FROM (
    SELECT 'REPORT DESTINATION' AS f, 'P' AS c, 'PRINT' AS d UNION ALL SELECT 'REPORT DESTINATION', 'F', 'FILE'
    UNION ALL SELECT 'REPORT DESTINATION', 'O', 'OUTPUT'
    UNION ALL SELECT 'REPORT LEVEL', 'HDQ', 'Headquarters' UNION ALL SELECT 'REPORT LEVEL', 'REG', 'Regional'
    UNION ALL SELECT 'REPORT LEVEL', 'FAC', 'Facility' UNION ALL SELECT 'REPORT LEVEL', 'OPR', 'Operations'
    UNION ALL SELECT 'REPORT FREQUENCY', 'REQ', 'On request' UNION ALL SELECT 'REPORT FREQUENCY', 'D', 'Daily'
    UNION ALL SELECT 'REPORT FREQUENCY', 'W', 'Weekly' UNION ALL SELECT 'REPORT FREQUENCY', 'M', 'Monthly'
    UNION ALL SELECT 'REPORT FREQUENCY', 'Q', 'Quarterly' UNION ALL SELECT 'REPORT FREQUENCY', 'A', 'Annual'
    UNION ALL SELECT 'CLASSIFICATION SAMS', '1', 'Automatic' UNION ALL SELECT 'CLASSIFICATION SAMS', '2', 'No Classification Markings'
    UNION ALL SELECT 'CLASSIFICATION SAMS', '3', 'UNCLASSIFIED' UNION ALL SELECT 'CLASSIFICATION SAMS', '4', 'OFFICIAL USE ONLY'
    UNION ALL SELECT 'REPORTID DATATYPE', 'C', 'Character' UNION ALL SELECT 'REPORTID DATATYPE', 'D', 'Date'
    UNION ALL SELECT 'REPORTID DATATYPE', 'L', 'Logical' UNION ALL SELECT 'REPORTID DATATYPE', 'N', 'Numeric'
    UNION ALL SELECT 'REPORTID USE', '', 'Any use') v
  WHERE NOT EXISTS (SELECT 1 FROM [StaticData] x WHERE x.[FieldName] = v.f AND x.[IDCode] = v.c);
