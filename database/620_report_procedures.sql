-- Reports run by ReportGenerator/SimulatedReportGenerator (032) that the program names in its code:
-- TJ-002S, the report the SAMS transaction run shows when it ends (TransactionProcessForm
-- PostProcessingReportName), and the simulated forms FORM-741 (TransactionForm, SAMS741Form) and
-- FORM-742C (SAMS742CForm), whose XML the program builds itself. Style sheets: database/stylesheets.
--
-- A report procedure takes ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency,
-- ReportFileName (SAMS: then SetClass) and its ReportIDParameters in OrderBy order. Its first
-- result set is the REPORTDATA row (classification and titles, read by 032 and the style sheets);
-- the rows of the others start with a column that is not a section tag.

DELIMITER //

-- Transactions processed in a run, with the errors logged on them.
CREATE PROCEDURE RPT_TJ002S(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN SetClass varchar(50), IN RunNumber int)
BEGIN
  SELECT 'REPORTDATA' AS TableName,
         CASE WHEN SetClass = 'No Classification Markings' THEN ''
              WHEN IFNULL(SetClass, 'Automatic') <> 'Automatic' THEN SetClass
              ELSE (SELECT IFNULL(MAX(r.[ClassificationLevelTransaction]), 0) FROM [TransactionProcess] p
                      JOIN [TransactionHeader] h ON h.[VersionID] = p.[VersionID]
                      JOIN [TransferSeries] s ON s.[SeriesID] = h.[SeriesID]
                      JOIN [RIS] r ON r.[RIS] IN (s.[ShipperRIS], s.[ReceiverRIS])
                     WHERE p.[RunNumber] = RunNumber) END AS ClassificationLevel,
         '' AS ADCName, '' AS ADCJobTitle, '' AS ADCDate,
         ri.[ReportID], ri.[ReportTitle1], ri.[ReportTitle2], ReportLevel AS ReportLevel, ReportResponsibleRIS AS ResponsibleRIS,
         ReportFrequency AS Frequency, RunNumber AS RunNumber
  FROM [ReportID] ri WHERE ri.[ReportID] = ReportID;
  SELECT 'TRANSACTION' AS TableName, s.[ShipperRIS], s.[ReceiverRIS], s.[TransferNumber], h.[CorrectionNumber], h.[ActionCode],
         p.[ProcessCode], p.[WorkDate], p.[NumberOfReportedLines], d.[ErrorID], d.[LineNumber], e.[Description] AS ErrorDescription
  FROM [TransactionProcess] p
  JOIN [TransactionHeader] h ON h.[VersionID] = p.[VersionID]
  JOIN [TransferSeries] s ON s.[SeriesID] = h.[SeriesID]
  LEFT JOIN [TransactionProcessDetail] d ON d.[ProcessID] = p.[ProcessID]
  LEFT JOIN [TransactionErrorCode] e ON e.[ErrorID] = d.[ErrorID]
  WHERE p.[RunNumber] = RunNumber
  ORDER BY s.[ShipperRIS], s.[ReceiverRIS], s.[TransferNumber], h.[VersionID], d.[LineNumber], d.[ErrorID];
END //

DELIMITER ;

INSERT INTO [ReportID] ([ReportID], [Name], [ReportTitle1], [Form], [ReportCount], [ProcedureName], [StyleSheetName]) VALUES
  ('FORM-741', 'Form 741', 'Nuclear Material Transaction Report', 'FORM-741', 0, '', 'FORM-741.xsl'),
  ('FORM-742C', 'Form 742C', 'Physical Inventory Listing', 'FORM-742C', 0, '', 'FORM-742C.xsl');
INSERT INTO [ReportID] ([ReportID], [Name], [ReportTitle1], [ReportCount], [ProcedureName], [StyleSheetName])
  SELECT 'TJ-002S', 'Transaction Run Report', 'Transactions Processed in Run', 0, 'RPT_TJ002S', 'TJ-002S.xsl' FROM DUAL
  WHERE DATABASE() = 'sams';
INSERT INTO [ReportIDParameters] ([ReportKeyID], [ParameterName], [Prompt], [DataType], [DataSize], [DefaultValue], [OrderBy], [Required])
  SELECT r.[ReportKeyID], 'RunNumber', 'Run Number', 'N', 10, '', 1, 'T' FROM [ReportID] r WHERE r.[ReportID] = 'TJ-002S';
