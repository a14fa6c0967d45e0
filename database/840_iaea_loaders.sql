-- Loaders of the 028 NS_IAEA collections (NSDataLogic FindIAEA / FindIAEAData; NSBusinessLogic
-- names the result tables by position), in MariaDB SQL; conventions in 000_session.sql. The data
-- tier sends "", 0 and EMPTYDATE as NULL: a NULL criterion matches every row.

DELIMITER //

-- Header search of the 207/288 history screens: the headers (kind '207' or '288', reporting RIS
-- for 288) by shipper, receiver, activity dates, report numbers and process periods, and with a
-- material in the batch and weight ranges when those are given; then those headers' materials
-- (the ones in the ranges) and the transactions' concise notes.
CREATE PROCEDURE iaea_History(IN kind varchar(3), IN ShipperRIS varchar(10), IN ReceiverRIS varchar(10), IN BeginActionDate datetime,
  IN EndActionDate datetime, IN BatchNumber varchar(50), IN BeginElementWeight double, IN EndElementWeight double,
  IN BeginIsotopeWeight double, IN EndIsotopeWeight double, IN BeginReportNumber int, IN EndReportNumber int,
  IN BeginProcessPeriod int, IN EndProcessPeriod int, IN ReportingRIS varchar(10))
BEGIN
  SET @h_ship = ShipperRIS, @h_rec = ReceiverRIS, @h_from = BeginActionDate, @h_to = EndActionDate, @h_batch = BatchNumber,
      @h_ew1 = BeginElementWeight, @h_ew2 = EndElementWeight, @h_iw1 = BeginIsotopeWeight, @h_iw2 = EndIsotopeWeight,
      @h_rn1 = BeginReportNumber, @h_rn2 = EndReportNumber, @h_pp1 = BeginProcessPeriod, @h_pp2 = EndProcessPeriod, @h_ris = ReportingRIS;
  DROP TEMPORARY TABLE IF EXISTS iaea_HMat;
  SET @iaea_sql = CONCAT('CREATE TEMPORARY TABLE iaea_HMat AS SELECT m.* FROM [IAEA', kind, 'Material] m WHERE ',
    '(@h_batch IS NULL OR m.BatchNumber LIKE @h_batch) AND (@h_ew1 IS NULL OR m.ElementWeight >= @h_ew1) AND (@h_ew2 IS NULL OR m.ElementWeight <= @h_ew2) ',
    'AND (@h_iw1 IS NULL OR m.IsotopeWeight >= @h_iw1) AND (@h_iw2 IS NULL OR m.IsotopeWeight <= @h_iw2)');
  PREPARE iaea_stmt FROM @iaea_sql; EXECUTE iaea_stmt; DEALLOCATE PREPARE iaea_stmt;
  SET @h_matfilter = (@h_batch IS NOT NULL OR @h_ew1 IS NOT NULL OR @h_ew2 IS NOT NULL OR @h_iw1 IS NOT NULL OR @h_iw2 IS NOT NULL);
  DROP TEMPORARY TABLE IF EXISTS iaea_HHead;
  SET @iaea_sql = CONCAT('CREATE TEMPORARY TABLE iaea_HHead AS SELECT h.* FROM [IAEA', kind, 'Header] h WHERE ',
    '(@h_ship IS NULL OR h.ShipperRIS LIKE @h_ship) AND (@h_rec IS NULL OR h.ReceiverRIS LIKE @h_rec) ',
    'AND (@h_from IS NULL OR h.ActivityDate >= DATE(@h_from)) AND (@h_to IS NULL OR h.ActivityDate < DATE(@h_to) + INTERVAL 1 DAY) ',
    'AND (@h_rn1 IS NULL OR h.ReportNumber >= @h_rn1) AND (@h_rn2 IS NULL OR h.ReportNumber <= @h_rn2) ',
    'AND (@h_pp1 IS NULL OR h.ProcessPeriod >= @h_pp1) AND (@h_pp2 IS NULL OR h.ProcessPeriod <= @h_pp2) ',
    'AND (@h_ris IS NULL OR h.RIS = @h_ris) ',
    'AND (NOT @h_matfilter OR h.IAEAVersionID IN (SELECT x.IAEAVersionID FROM iaea_HMat x))');
  PREPARE iaea_stmt FROM @iaea_sql; EXECUTE iaea_stmt; DEALLOCATE PREPARE iaea_stmt;
  SELECT h.* FROM iaea_HHead h ORDER BY h.ReportNumber, h.ActivityDate, h.IAEAVersionID;
  SELECT m.* FROM iaea_HMat m WHERE m.IAEAVersionID IN (SELECT h.IAEAVersionID FROM iaea_HHead h) ORDER BY m.IAEAVersionID, m.IAEAMaterialID;
  SELECT cn.* FROM [TransactionConciseNotes] cn WHERE cn.VersionID IN (SELECT h.VersionID FROM iaea_HHead h) ORDER BY cn.VersionID, cn.LineNumber;
  DROP TEMPORARY TABLE iaea_HHead;
  DROP TEMPORARY TABLE iaea_HMat;
END //

CREATE PROCEDURE Get_IAEA207HistoricalData(IN ShipperRIS varchar(10), IN ReceiverRIS varchar(10), IN BeginActionDate datetime,
  IN EndActionDate datetime, IN BatchNumber varchar(50), IN BeginElementWeight double, IN EndElementWeight double,
  IN BeginIsotopeWeight double, IN EndIsotopeWeight double, IN BeginReportNumber int, IN EndReportNumber int,
  IN BeginProcessPeriod int, IN EndProcessPeriod int)
BEGIN
  CALL iaea_History('207', ShipperRIS, ReceiverRIS, BeginActionDate, EndActionDate, BatchNumber, BeginElementWeight, EndElementWeight,
    BeginIsotopeWeight, EndIsotopeWeight, BeginReportNumber, EndReportNumber, BeginProcessPeriod, EndProcessPeriod, NULL);
END //

CREATE PROCEDURE Get_IAEA288HistoricalData(IN ShipperRIS varchar(10), IN ReceiverRIS varchar(10), IN BeginActionDate datetime,
  IN EndActionDate datetime, IN BatchNumber varchar(50), IN BeginElementWeight double, IN EndElementWeight double,
  IN BeginIsotopeWeight double, IN EndIsotopeWeight double, IN BeginReportNumber int, IN EndReportNumber int,
  IN BeginProcessPeriod int, IN EndProcessPeriod int, IN ReportingRIS varchar(10))
BEGIN
  CALL iaea_History('288', ShipperRIS, ReceiverRIS, BeginActionDate, EndActionDate, BatchNumber, BeginElementWeight, EndElementWeight,
    BeginIsotopeWeight, EndIsotopeWeight, BeginReportNumber, EndReportNumber, BeginProcessPeriod, EndProcessPeriod, ReportingRIS);
END //

-- IAEA207Data / IAEA288Data lines (TableName) by the same criteria (reporting RIS on RIS, report
-- numbers on IAEAReportNumber; a 207 report of RIS 'ALL' covers every facility's lines), then the
-- transactions' concise notes.
CREATE PROCEDURE Get_IAEAHistoricalData(IN ShipperRIS varchar(10), IN ReceiverRIS varchar(10), IN BeginActionDate datetime,
  IN EndActionDate datetime, IN BatchNumber varchar(50), IN BeginElementWeight double, IN EndElementWeight double,
  IN BeginIsotopeWeight double, IN EndIsotopeWeight double, IN BeginReportNumber int, IN EndReportNumber int,
  IN BeginProcessPeriod int, IN EndProcessPeriod int, IN ReportingRIS varchar(10), IN TableName varchar(128))
BEGIN
  IF IFNULL(TableName, '') NOT IN ('IAEA207Data', 'IAEA288Data') THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Get_IAEAHistoricalData: TableName must be IAEA207Data or IAEA288Data';
  END IF;
  SET @h_ship = ShipperRIS, @h_rec = ReceiverRIS, @h_from = BeginActionDate, @h_to = EndActionDate, @h_batch = BatchNumber,
      @h_ew1 = BeginElementWeight, @h_ew2 = EndElementWeight, @h_iw1 = BeginIsotopeWeight, @h_iw2 = EndIsotopeWeight,
      @h_rn1 = BeginReportNumber, @h_rn2 = EndReportNumber, @h_pp1 = BeginProcessPeriod, @h_pp2 = EndProcessPeriod,
      @h_ris = IF(TableName = 'IAEA207Data' AND ReportingRIS = 'ALL', NULL, ReportingRIS);
  DROP TEMPORARY TABLE IF EXISTS iaea_HData;
  SET @iaea_sql = CONCAT('CREATE TEMPORARY TABLE iaea_HData AS SELECT d.* FROM [', TableName, '] d WHERE ',
    '(@h_ship IS NULL OR d.ShipperRIS LIKE @h_ship) AND (@h_rec IS NULL OR d.ReceiverRIS LIKE @h_rec) ',
    'AND (@h_from IS NULL OR d.ActivityDate >= DATE(@h_from)) AND (@h_to IS NULL OR d.ActivityDate < DATE(@h_to) + INTERVAL 1 DAY) ',
    'AND (@h_batch IS NULL OR d.BatchNumber LIKE @h_batch) AND (@h_ew1 IS NULL OR d.ElementWeight >= @h_ew1) AND (@h_ew2 IS NULL OR d.ElementWeight <= @h_ew2) ',
    'AND (@h_iw1 IS NULL OR d.IsotopeWeight >= @h_iw1) AND (@h_iw2 IS NULL OR d.IsotopeWeight <= @h_iw2) ',
    'AND (@h_rn1 IS NULL OR d.IAEAReportNumber >= @h_rn1) AND (@h_rn2 IS NULL OR d.IAEAReportNumber <= @h_rn2) ',
    'AND (@h_pp1 IS NULL OR d.ProcessPeriod >= @h_pp1) AND (@h_pp2 IS NULL OR d.ProcessPeriod <= @h_pp2) ',
    'AND (@h_ris IS NULL OR d.RIS = @h_ris)');
  PREPARE iaea_stmt FROM @iaea_sql; EXECUTE iaea_stmt; DEALLOCATE PREPARE iaea_stmt;
  SELECT d.* FROM iaea_HData d ORDER BY d.IAEAReportNumber, d.IAEALineNumber, d.IAEAMaterialID;
  SELECT cn.* FROM [TransactionConciseNotes] cn WHERE cn.VersionID IN (SELECT d.VersionID FROM iaea_HData d) ORDER BY cn.VersionID, cn.LineNumber;
  DROP TEMPORARY TABLE iaea_HData;
END //

-- Report-number lists of the IAEA screens, from IAEAReportNumber (kind '') or
-- IAEA2015ReportNumber (kind '2015'): the distinct values of ColumnName (a column of the table)
-- for the report number, process period, reporting RIS and report group (ReportType) given.
CREATE PROCEDURE iaea_ReportNumbers(IN kind varchar(4), IN ColumnName varchar(64), IN ReportNumber int, IN ProcessPeriod int,
  IN ReportingRIS varchar(10), IN ReportType varchar(20))
BEGIN
  DECLARE t varchar(30) DEFAULT CONCAT('IAEA', kind, 'ReportNumber');
  DECLARE c varchar(64);
  SET c = (SELECT k.COLUMN_NAME FROM information_schema.COLUMNS k WHERE k.TABLE_SCHEMA = DATABASE() AND LOWER(k.TABLE_NAME) = LOWER(t)
           AND LOWER(k.COLUMN_NAME) = LOWER(TRIM(ColumnName)));
  IF c IS NULL THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Report number list: ColumnName is not a column of the report number table';
  END IF;
  SET @r_rn = ReportNumber, @r_pp = ProcessPeriod, @r_ris = ReportingRIS, @r_type = ReportType;
  SET @iaea_sql = CONCAT('SELECT DISTINCT r.[', c, '] FROM [', t, '] r WHERE r.[', c, '] IS NOT NULL ',
    'AND (@r_rn IS NULL OR r.ReportNumber = @r_rn) AND (@r_pp IS NULL OR r.ProcessPeriod = @r_pp) ',
    'AND (@r_ris IS NULL OR r.RIS = @r_ris) AND (@r_type IS NULL OR r.ReportGroup = @r_type OR r.ReportName = @r_type) ORDER BY 1');
  PREPARE iaea_stmt FROM @iaea_sql; EXECUTE iaea_stmt; DEALLOCATE PREPARE iaea_stmt;
END //

CREATE PROCEDURE Get_IAEAReportNumberData(IN TableName varchar(128), IN ColumnName varchar(64), IN ReportNumber int, IN ProcessPeriod int,
  IN ReportingRIS varchar(10), IN ReportType varchar(20))
BEGIN
  CALL iaea_ReportNumbers('', ColumnName, ReportNumber, ProcessPeriod, ReportingRIS, ReportType);
END //

CREATE PROCEDURE Get_IAEA2015ReportNumberData(IN TableName varchar(128), IN ColumnName varchar(64), IN ReportNumber int, IN ProcessPeriod int,
  IN ReportingRIS varchar(10), IN ReportType varchar(20))
BEGIN
  CALL iaea_ReportNumbers('2015', ColumnName, ReportNumber, ProcessPeriod, ReportingRIS, ReportType);
END //

-- The report-number records the delete screens offer: by report number, RIS, report name,
-- generation dates (on DateGenerated) and process periods; then all records of that RIS and
-- report name (the screen deletes only the latest number).
CREATE PROCEDURE iaea_ReportsToDelete(IN kind varchar(4), IN ReportNumber int, IN RIS varchar(10), IN ReportName varchar(20),
  IN StartDate datetime, IN EndDate datetime, IN FromPeriod int, IN ToPeriod int)
BEGIN
  SET @r_rn = ReportNumber, @r_ris = RIS, @r_name = ReportName, @r_from = StartDate, @r_to = EndDate, @r_p1 = FromPeriod, @r_p2 = ToPeriod;
  SET @iaea_sql = CONCAT('SELECT r.* FROM [IAEA', kind, 'ReportNumber] r WHERE (@r_rn IS NULL OR r.ReportNumber = @r_rn) ',
    'AND (@r_ris IS NULL OR r.RIS = @r_ris) AND (@r_name IS NULL OR r.ReportName = @r_name) ',
    'AND (@r_from IS NULL OR r.DateGenerated >= DATE(@r_from)) AND (@r_to IS NULL OR r.DateGenerated < DATE(@r_to) + INTERVAL 1 DAY) ',
    'AND (@r_p1 IS NULL OR r.ProcessPeriod >= @r_p1) AND (@r_p2 IS NULL OR r.ProcessPeriod <= @r_p2) ',
    'ORDER BY r.RIS, r.ReportName, r.ReportNumber');
  PREPARE iaea_stmt FROM @iaea_sql; EXECUTE iaea_stmt; DEALLOCATE PREPARE iaea_stmt;
  -- every record of the RIS and report name, so the screen can tell the latest number
  SET @iaea_sql = CONCAT('SELECT r.* FROM [IAEA', kind, 'ReportNumber] r WHERE (@r_ris IS NULL OR r.RIS = @r_ris) ',
    'AND (@r_name IS NULL OR r.ReportName = @r_name) ORDER BY r.RIS, r.ReportName, r.ReportNumber DESC');
  PREPARE iaea_stmt FROM @iaea_sql; EXECUTE iaea_stmt; DEALLOCATE PREPARE iaea_stmt;
END //

CREATE PROCEDURE Get_DeleteIAEAReportNumber(IN ReportNumber int, IN RIS varchar(10), IN ReportName varchar(20), IN StartDate datetime,
  IN EndDate datetime, IN FromPeriod int, IN ToPeriod int)
BEGIN
  CALL iaea_ReportsToDelete('', ReportNumber, RIS, ReportName, StartDate, EndDate, FromPeriod, ToPeriod);
END //

CREATE PROCEDURE Get_DeleteIAEA2015ReportNumber(IN ReportNumber int, IN RIS varchar(10), IN ReportName varchar(20), IN StartDate datetime,
  IN EndDate datetime, IN FromPeriod int, IN ToPeriod int)
BEGIN
  CALL iaea_ReportsToDelete('2015', ReportNumber, RIS, ReportName, StartDate, EndDate, FromPeriod, ToPeriod);
END //

-- The reports of a facility (all when RIS is NULL) the XML export screen offers, newest first:
-- the ICR-207 and ICR-288 reports with lines in IAEA207Data / IAEA288Data, which it exports.
CREATE PROCEDURE Get_IAEAXMLExportData(IN RIS varchar(10))
BEGIN
  SELECT r.* FROM [IAEA2015ReportNumber] r WHERE (RIS IS NULL OR r.RIS = RIS)
    AND (r.ReportName = 'ICR-207' AND EXISTS (SELECT 1 FROM [IAEA207Data] d WHERE d.IAEAReportNumber = r.ReportNumber AND r.RIS IN ('ALL', d.RIS))
      OR r.ReportName = 'ICR-288' AND EXISTS (SELECT 1 FROM [IAEA288Data] d WHERE d.IAEAReportNumber = r.ReportNumber AND d.RIS = r.RIS))
  ORDER BY r.RIS, r.DateGenerated DESC, r.ReportNumber DESC;
END //

DELIMITER ;
