-- What the SQL CLR procedures ReportGenerator and SimulatedReportGenerator (032_ReportGenerator,
-- hosted by the SQL Server stand-in) call and read: Com_ReportCount, Com_ReportLog, the
-- GlobalParameters folders, and the ReportID rows of the reports the program names in its code.
-- The style sheets named here are in database/stylesheets/.

DELIMITER //

-- Next number of a report, attached to its file name (yyyymmdd-nnnn). 032 sends the report ID
-- as a parameter: exec Com_ReportCount @ReportID.
CREATE PROCEDURE Com_ReportCount(IN ReportID varchar(50))
BEGIN
  UPDATE [ReportID] r SET r.[ReportCount] = IFNULL(r.[ReportCount], 0) + 1 WHERE r.[ReportID] = TRIM(ReportID);
  SELECT r.[ReportCount] FROM [ReportID] r WHERE r.[ReportID] = TRIM(ReportID);
END //

-- Logs a generated report (pieces 1-4 of the command: ReportID, level, responsible RIS, frequency;
-- ADCName carries the classification level of the report's REPORTDATA row) and returns the log
-- row's classifier (ADC) columns, which 032 copies into the XML when ADCChecked is 'T'. The user
-- who generated it is the program's user, as the audit rows take it (AuditUserName, 550).
CREATE PROCEDURE Com_ReportLog(IN Piece1 varchar(50), IN Piece2 varchar(10), IN Piece3 varchar(10), IN Piece4 varchar(10),
  IN FileName varchar(255), IN Destination varchar(50), IN ReceiverID int, IN ReceiverRIS varchar(10),
  IN ADCName varchar(100), IN BatchNumber varchar(50))
BEGIN
  INSERT INTO [ReportLog] ([ReportID], [ReportName], [Frequency], [Destination], [FileName], [RunDate], [Classification],
    [ContactKey], [ReceiverRIS], [ResponsibleRIS], [GeneratedByUserID], [ADCChecked], [QCChecked], [LoggedChecked],
    [PulledChecked], [ReportBatchNumber])
  VALUES (Piece1, (SELECT MAX(r.[Name]) FROM [ReportID] r WHERE r.[ReportID] = Piece1), Piece4, Destination, FileName, NOW(),
    IF(ADCName REGEXP '^[0-9]+$', ADCName, NULL), ReceiverID, ReceiverRIS, Piece3, COALESCE(AuditUserName(), SUBSTRING_INDEX(USER(), '@', 1)),
    'F', 'F', 'F', 'F', BatchNumber);
  SELECT l.[ReportLogID], l.[ADCChecked], l.[ADCName], l.[ADCJobTitle], l.[ADCDate]
  FROM [ReportLog] l WHERE l.[ReportLogID] = LAST_INSERT_ID();
END //

DELIMITER ;

-- Folders 032 writes to and copies the style sheets from (both end with a separator), in the run
-- folder of stubs/start.sh, which copies database/stylesheets/* into Stylesheets. The program
-- opens a report from BatchReportPath (ReportForm.ReportFolder), the server's report folder as the
-- clients see it: here both are one machine, so the reports go to that folder.
REPLACE INTO [GlobalParameters] ([KeyField], [SequenceNumber], [Value], [Description]) VALUES
  ('GeneratedReportPath', 0, CONCAT(IFNULL(@melberia_run, '/tmp/melberia'), '/BatchReports/'), 'Folder the report generator writes the reports to'),
  ('StylesheetPath', 0, CONCAT(IFNULL(@melberia_run, '/tmp/melberia'), '/Stylesheets/'), 'Folder of ReportTemplate.xsl, smsx.cab and the report style sheets');
