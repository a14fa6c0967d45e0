-- SAMS records for the report tests: transfer 00000077, processed in run 77 with error 311.
Delete From TransactionProcessDetail Where ProcessID = 9101;
Delete From TransactionProcess Where ProcessID = 9101;
Delete From TransactionHeader Where VersionID = 9101;
Delete From TransferSeries Where SeriesID = 9101;
Insert Into TransferSeries (SeriesID, ShipperRIS, ReceiverRIS, TransferNumber, FiscalYear) Values (9101, 'AAA', 'BBB', '00000077', 2026);
Insert Into TransactionHeader (SeriesID, VersionID, CorrectionNumber, ActionCode, NumberofLines, ProcessPeriod) Values (9101, 9101, '0', 'A', 2, 202601);
Insert Into TransactionProcess (ProcessID, VersionID, ProcessCode, NumberOfReportedLines, RunNumber, RIS, WorkDate) Values (9101, 9101, 'C', 1, 77, 'AAA', '2026-01-05');
Insert Into TransactionProcessDetail (ProcessID, ErrorID, LineNumber, ExcludeError) Values (9101, 311, 0, 'F');
-- TW-001: a report written as a spreadsheet (style sheet EXCEL) whose weight column is single precision (real).
Create Or Replace Procedure RPT_TW001(ReportID varchar(50), ReportLevel varchar(10), ReportResponsibleRIS varchar(10), ReportFrequency varchar(10), ReportFileName varchar(255), SetClass varchar(50)) Select 'MAINREPORT' As TableName, Cast(12.5 As Float) As Weight;
Delete From ReportID Where ReportID = 'TW-001';
Insert Into ReportID (ReportID, Name, ProcedureName, StyleSheetName) Values ('TW-001', 'Weights', 'RPT_TW001', 'EXCEL')
