-- The report jobs' own procedures: the batch run (BatchReportForm → BatchReport.Collection →
-- GenerateBatchReport, once per ReportAutoRun row), the report log (ReportLogForm →
-- ReportLog.Collection.FindData → NSDataLogic.FindBatchReporting → Get_ReportLogData), and the
-- classification rows of the simulated 741 (TransactionForm → Sys_ReportData/Sys_ReportDataSAMS).

DELIMITER //

-- A report parameter value as ReportForm sends it (NS_Utility.Utility.GetReportParameterValue):
-- a blank date as 1/1/1900, a blank number as 0, a yes/no as Y or N, text trimmed.
CREATE FUNCTION RptParamValue(DataType varchar(20), Value varchar(255)) RETURNS varchar(255) DETERMINISTIC
  RETURN CASE UPPER(TRIM(DataType))
           WHEN 'D' THEN IF(IFNULL(TRIM(Value), '') IN ('', '*', '{  /  /    }'), '1/1/1900', TRIM(Value))
           WHEN 'N' THEN IF(IFNULL(TRIM(Value), '') = '', '0', TRIM(Value))
           WHEN 'L' THEN IF(TRIM(Value) IN ('Y', '.T.'), 'Y', 'N')
           ELSE IFNULL(TRIM(Value), '') END //

-- One batch report: the ReportAutoRun row's report run through ReportGenerator (032) as
-- ReportForm runs it (NS_Utility.Utility.GenerateReport): the command "<ProcedureName>; 'ReportID';
-- 'Level'; 'ResponsibleRIS'; 'Frequency'; 'NewReport.xml'; <parameters>", the parameters in
-- ReportIDParameters order, each the row's ReportAutoRunParameters value or else the parameter's
-- default, except RunNumber, BeginDate and EndDate, which take the batch run's values when it
-- gives them; blank dates, numbers and yes/no values as ReportForm sends them. The report goes to
-- the destination folder of the row's DestinationCode and is logged (Com_ReportLog) with
-- BatchNumber. returnMessage: as ReportGenerator's (the file, "No Data-..." or "ERROR: ...").
--
-- ReportGenerator is a SQL CLR procedure, which the SQL Server stand-in hosts outside MariaDB:
-- this procedure leaves the call in @clr_exec (EXEC text, returnMessage as @returnMessage
-- OUTPUT) for the stand-in to run when the procedure returns, as SQL Server would run the EXEC
-- inside it. returnMessage starts empty: the generator writes "No Data-..." only into an empty one.
CREATE PROCEDURE GenerateBatchReport(IN ReportAutoRunID int, IN SearchReceiverRIS varchar(10), IN BeginDate datetime, IN EndDate datetime,
  IN RunNumber int, IN BatchNumber varchar(50), IN SaveBlankReport varchar(1), INOUT returnMessage varchar(4000))
BEGIN
  DECLARE cmd text;
  DECLARE dest varchar(255);
  DECLARE rid int;
  DECLARE rris varchar(10);
  SET @clr_exec = NULL;
  SELECT CONCAT(TRIM(r.[ProcedureName]), '; ''', REPLACE(TRIM(a.[ReportID]), '''', ''''''), '''; ''', REPLACE(TRIM(IFNULL(a.[ReportLevel], '')), '''', ''''''),
                '''; ''', REPLACE(TRIM(IFNULL(a.[ResponsibleRis], '')), '''', ''''''), '''; ''', REPLACE(TRIM(IFNULL(a.[Frequency], '')), '''', ''''''),
                '''; ''NewReport.xml''',
                IFNULL((SELECT GROUP_CONCAT('; ''', REPLACE(
                          CASE WHEN p.[ParameterName] = 'RunNumber' AND IFNULL(RunNumber, 0) > 0 THEN RunNumber
                               WHEN p.[ParameterName] = 'BeginDate' AND BeginDate IS NOT NULL THEN DATE_FORMAT(BeginDate, '%c/%e/%Y')
                               WHEN p.[ParameterName] = 'EndDate' AND EndDate IS NOT NULL THEN DATE_FORMAT(EndDate, '%c/%e/%Y')
                               ELSE RptParamValue(p.[DataType], IFNULL(NULLIF(TRIM(ap.[Value]), ''), p.[DefaultValue]))
                          END, '''', ''''''), '''' ORDER BY p.[OrderBy], p.[ReportIDParametersID] SEPARATOR '')
                        FROM [ReportIDParameters] p
                        LEFT JOIN [ReportAutoRunParameters] ap ON ap.[ReportAutoRunID] = a.[ReportAutoRunID] AND ap.[ReportIDParametersID] = p.[ReportIDParametersID]
                        WHERE p.[ReportKeyID] = r.[ReportKeyID]), '')),
         IFNULL((SELECT MAX(s.[Description]) FROM [StaticData] s WHERE s.[FieldName] = 'REPORT DESTINATION' AND s.[IDCode] = a.[DestinationCode]),
                IFNULL(NULLIF(TRIM(a.[DestinationCode]), ''), 'PRINT')),
         IFNULL(a.[ReceiverID], 0), IFNULL(NULLIF(TRIM(a.[ReceiverRIS]), ''), IFNULL(SearchReceiverRIS, ''))
    INTO cmd, dest, rid, rris
  FROM [ReportAutoRun] a
  JOIN [ReportID] r ON r.[ReportKeyID] = (SELECT MIN(x.[ReportKeyID]) FROM [ReportID] x WHERE x.[ReportID] = TRIM(a.[ReportID])
                                            AND IFNULL(x.[ProcedureName], '') <> '' AND IFNULL(x.[StyleSheetName], '') <> '')
  WHERE a.[ReportAutoRunID] = ReportAutoRunID;
  IF cmd IS NULL THEN
    SET returnMessage = CONCAT('ERROR: no report to run for batch report ', IFNULL(ReportAutoRunID, ''));
  ELSE
    SET returnMessage = '';
    SET @clr_exec = CONCAT('EXEC ReportGenerator ''', REPLACE(cmd, '''', ''''''), ''', ', rid, ', ''', REPLACE(rris, '''', ''''''), ''', ''',
                           REPLACE(dest, '''', ''''''), ''', ''', REPLACE(IFNULL(BatchNumber, ''), '''', ''''''), ''', ''',
                           IF(SaveBlankReport = 'Y', 'Y', 'N'), ''', @returnMessage OUTPUT');
  END IF;
END //

-- The report log rows for ReportLogForm's search (each criterion NULL or blank: any): report IDs
-- from Begin to End, batch number, receiver and responsible RIS, frequency, report and file
-- name (parts of), run dates from Begin to End (whole days), and 'T' for ADC or QC checked
-- rows only. (A classification or contact left empty reads as 0: the log's class reads them as numbers.)
CREATE PROCEDURE Get_ReportLogData(IN BeginReportID varchar(50), IN EndReportID varchar(50), IN ReportBatchNumber varchar(50),
  IN ReceiverRIS varchar(10), IN ResponsibleRIS varchar(10), IN Frequency varchar(10), IN ReportName varchar(255), IN FileName varchar(255),
  IN BeginRunDate datetime, IN EndRunDate datetime, IN ADCChecked char(1), IN QCChecked char(1))
BEGIN
  SELECT l.[ReportLogID], l.[ReportID], l.[ReportName], l.[Frequency], l.[Destination], l.[FileName], l.[RunDate],
         IFNULL(l.[Classification], 0) AS Classification, IFNULL(l.[ContactKey], 0) AS ContactKey, l.[ReceiverRIS], l.[ResponsibleRIS],
         l.[GeneratedByUserID], l.[ADCChecked], l.[ADCByUserID], l.[ADCChangeDate], l.[QCChecked], l.[QCByUserID], l.[QCChangeDate],
         l.[LoggedChecked], l.[LoggedByUserID], l.[LoggedDate], l.[PulledChecked], l.[PulledByUserID], l.[PulledDate],
         l.[ReportBatchNumber], l.[ADCName], l.[ADCJobTitle], l.[ADCDate]
  FROM [ReportLog] l
  WHERE (IFNULL(BeginReportID, '') = '' OR l.[ReportID] >= TRIM(BeginReportID))
    AND (IFNULL(EndReportID, '') = '' OR l.[ReportID] <= TRIM(EndReportID))
    AND RptMatch(l.[ReportBatchNumber], ReportBatchNumber) AND RptMatch(l.[ReceiverRIS], ReceiverRIS)
    AND RptMatch(l.[ResponsibleRIS], ResponsibleRIS) AND RptMatch(l.[Frequency], Frequency)
    AND (IFNULL(ReportName, '') = '' OR l.[ReportName] LIKE CONCAT('%', TRIM(ReportName), '%'))
    AND (IFNULL(FileName, '') = '' OR l.[FileName] LIKE CONCAT('%', TRIM(FileName), '%'))
    AND (BeginRunDate IS NULL OR YEAR(BeginRunDate) <= 1900 OR l.[RunDate] >= DATE(BeginRunDate))
    AND (EndRunDate IS NULL OR YEAR(EndRunDate) <= 1900 OR l.[RunDate] < DATE(EndRunDate) + INTERVAL 1 DAY)
    AND (IFNULL(ADCChecked, '') <> 'T' OR l.[ADCChecked] = 'T')
    AND (IFNULL(QCChecked, '') <> 'T' OR l.[QCChecked] = 'T')
  ORDER BY l.[RunDate] DESC, l.[ReportLogID] DESC;
END //

-- Classification of a simulated 741 (TransactionForm.BuildXmlClassification): one row whose
-- columns become the attributes of its Classification element, from the RIS and projects the
-- form puts in #Work (ClassifyByRIS, Project): the highest transaction classification of those
-- RIS and the highest classifications of those projects.
CREATE PROCEDURE Sys_ReportData(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255))
BEGIN
  DECLARE risLevel int;
  DECLARE projLevel int;
  DECLARE qtyLevel int;
  SELECT IFNULL(MAX(r.[ClassificationLevelTransaction]), 0) INTO risLevel FROM `#Work` w JOIN [RIS] r ON r.[RIS] = w.ClassifyByRIS;
  SELECT IFNULL(MAX(p.[ProjectClassification]), 0), IFNULL(MAX(p.[QuantitiesClassification]), 0) INTO projLevel, qtyLevel
  FROM `#Work` w JOIN [ProjectNumber] p ON p.[Project] = w.Project;
  SELECT TRIM(ReportID) AS ReportID, GREATEST(risLevel, projLevel, qtyLevel) AS ClassificationLevel, risLevel AS RISClassification,
         projLevel AS ProjectClassification, qtyLevel AS QuantitiesClassification;
END //

-- The SAMS form of Sys_ReportData; the form applies SetClass itself.
CREATE PROCEDURE Sys_ReportDataSAMS(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN SetClass varchar(50))
BEGIN
  CALL Sys_ReportData(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName);
END //

DELIMITER ;
