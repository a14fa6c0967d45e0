-- IAEA ICR-288 (one facility, IAEAReportRIS) and ICR-207 (country-wide) report lines of 030
-- CALVALIO (IAEA288REport, IAEA207Report, IAEA288CN, IAEA207CN, IAEA288MBR, IAEAReport), in
-- MariaDB SQL; conventions in 000_session.sql. CALVALIO calls these through OleDb, which binds
-- by POSITION: each parameter list is in the caller's order. Several are run twice by their
-- caller (ExecuteNonQuery, then Fill), so the ones that return rows change nothing, or change it
-- the same way again.
-- A report line is one transaction material line (TransactionMaterial with its element and
-- isotope) of a transaction filed for the facility (207: any), with the IAEA tag
-- columns filled from it; weights are negative on the shipper's side. Report numbers run per
-- facility ('ALL' for 207) across the IAEA2015ReportNumber records and the stored lines.
-- Table-valued parameters (@tvp288, @tvp207): a MariaDB procedure takes no table parameter, so
-- the merge procedures read the rows from the session temporary table `#tvp288` / `#tvp207`
-- (the DataTable's columns), which the SQL Server stand-in fills from the structured parameter.

-- Concise notes already sent on a TR-288 textual report, by the TR's report number.
CREATE TABLE [IAEA288TR] (
  [IAEATRID] int NOT NULL AUTO_INCREMENT,
  [IAEAReportRIS] varchar(10),
  [IAEAReportNumber] int,
  [ConciseNotesID] int,
  [VersionID] int,
  [generatedDate] datetime,
  PRIMARY KEY ([IAEATRID])
);

DELIMITER //

-- Next report number of a facility ('ALL' for 207): one past every number recorded or held.
CREATE FUNCTION iaea_NextReportNumber(ris varchar(10), kind varchar(3)) RETURNS int READS SQL DATA
BEGIN
  DECLARE recorded int;
  DECLARE held int;
  SET recorded = (SELECT MAX(r.ReportNumber) FROM [IAEA2015ReportNumber] r
                  WHERE r.RIS = ris AND r.ReportGroup = CONCAT('ICR-', kind));
  IF kind = '207' THEN
    SET held = (SELECT MAX(d.IAEAReportNumber) FROM [IAEA207DataNew] d);
  ELSE
    SET held = GREATEST(IFNULL((SELECT MAX(d.IAEAReportNumber) FROM [IAEA288DataNew] d WHERE d.IAEAReportRIS = ris), 0),
                        IFNULL((SELECT MAX(m.IAEAReportNumber) FROM [IAEA288MBR] m WHERE m.IAEAReportRIS = ris), 0),
                        IFNULL((SELECT MAX(t.IAEAReportNumber) FROM [IAEA288TR] t WHERE t.IAEAReportRIS = ris), 0));
  END IF;
  RETURN GREATEST(IFNULL(recorded, 0), IFNULL(held, 0)) + 1;
END //

-- Weight text of a report line: signed (shipper side negative), up to 3 decimals.
CREATE FUNCTION iaea_Weight(weight double, outgoing int) RETURNS varchar(50) DETERMINISTIC
BEGIN
  IF weight IS NULL THEN RETURN ''; END IF;
  RETURN CAST(ROUND(IF(outgoing, -weight, weight), 3) AS char);
END //

-- Fills iaea_Lines with the candidate report lines: kind '288' for facility ris, '207' for every
-- facility; activity dates from startDate to endDate (each optional); materialID > 0 picks one
-- material line; onlyNew 1 leaves out lines already on a report. T015 is the period, start/end.
-- A line's facility (T207; 207: T307) is the one its transaction's latest process row reports
-- for; a 288 takes the lines of its facility.
CREATE PROCEDURE iaea_BuildLines(IN kind varchar(3), IN ris varchar(10), IN startDate datetime, IN endDate datetime,
  IN materialID int, IN onlyNew int)
BEGIN
  DROP TEMPORARY TABLE IF EXISTS iaea_Lines;
  CREATE TEMPORARY TABLE iaea_Lines AS
  SELECT CASE WHEN kind = '207' THEN 'ALL' ELSE ris END AS IAEAReportRIS, 1 AS active,
         CAST(NULL AS signed) AS IAEAReportNumber, CAST(NULL AS signed) AS IAEALineNumber,
         CONCAT('ICR-', kind) AS T010_IAEAReportType,
         CONCAT(IFNULL(DATE_FORMAT(startDate, '%Y%m%d'), ''), '/', IFNULL(DATE_FORMAT(endDate, '%Y%m%d'), '')) AS T015_EarliestActDate_LatestActDate,
         IF(ts.ShipperRIS = p.RIS, ts.ShipperRIS, ts.ReceiverRIS) AS T207_FacilityCode,
         CASE WHEN kind = '207' THEN IFNULL(p.RIS, ts.ShipperRIS) ELSE ris END AS T307_RIS,
         'N' AS EntryStatus, ts.TransferNumber AS T310_TransferSeries, ts.ShipperRIS AS T370_IAEAShipperRIS,
         ts.ReceiverRIS AS T372_IAEAReceiverRIS, IFNULL(th.ConciseNoteFlag, '') AS T390_ConciseNoteFlag,
         IFNULL(m.KeyMeasurementPoint, '') AS T407_KeyMeasurementPoint, IFNULL(m.UseCode, '') AS T411_UseCode,
         DATE_FORMAT(th.ActivityDate, '%Y%m%d') AS T412_ActivityDate, IFNULL(m.IAEACompCode, '') AS T430_IAEACompCode,
         IFNULL(m.CompCode, '') AS T435_CompCode, IFNULL(m.BatchNumber, '') AS T446_BatchNumber,
         CONCAT(IFNULL(m.MeasurementBasis, ''), IFNULL(m.OtherKeyMeasurementPoint, ''), IFNULL(m.MeasurementMethod, '')) AS T469_MB_OKMP_MM,
         IFNULL(CAST(m.NumberOfItems AS char), '') AS T470_NumberOfItems,
         IFNULL(i.MaterialType, '') AS TagElement,
         iaea_Weight(e.ElementWeight, kind = '288' AND ts.ShipperRIS = ris) AS TagElementWeight, 'G' AS TAGElementunit,
         IFNULL(i.IsotopeType, '') AS TagIsotope,
         iaea_Weight(i.IsotopeWeight, kind = '288' AND ts.ShipperRIS = ris) AS TagIsotopeWeight, 'G' AS TagIsotopeunit,
         th.SeriesID, th.VersionID, m.MaterialID, ts.ShipperRIS, ts.ReceiverRIS, ts.TransferNumber, th.ActionCode,
         th.ActivityDate, i.MaterialType, 0 AS forceonreport, NOW() AS generatedDate, th.ActivityDate AS validLineDate
  FROM [TransferSeries] ts JOIN [TransactionHeader] th ON th.SeriesID = ts.SeriesID
  LEFT JOIN [TransactionProcess] p ON p.ProcessID = (SELECT MAX(x.ProcessID) FROM [TransactionProcess] x WHERE x.VersionID = th.VersionID)
  JOIN [TransactionMaterial] m ON m.VersionID = th.VersionID
  LEFT JOIN [TransactionElement] e ON e.MaterialID = m.MaterialID
  LEFT JOIN [TransactionIsotope] i ON i.ElementID = e.ElementID
  WHERE (kind = '207' OR ts.ShipperRIS = ris OR ts.ReceiverRIS = ris)
    AND (startDate IS NULL OR th.ActivityDate >= DATE(startDate))
    AND (endDate IS NULL OR th.ActivityDate < DATE(endDate) + INTERVAL 1 DAY)
    AND (IFNULL(materialID, 0) <= 0 OR m.MaterialID = materialID);
  IF kind = '288' THEN
    DELETE FROM iaea_Lines WHERE NOT iaea_Lines.T207_FacilityCode <=> ris;
  END IF;
  IF onlyNew THEN
    IF kind = '207' THEN
      DELETE l FROM iaea_Lines l JOIN [IAEA207DataNew] d ON d.MaterialID = l.MaterialID AND d.VersionID = l.VersionID;
    ELSE
      DELETE l FROM iaea_Lines l JOIN [IAEA288DataNew] d ON d.MaterialID = l.MaterialID AND d.VersionID = l.VersionID
        AND d.IAEAReportRIS = l.IAEAReportRIS;
    END IF;
  END IF;
END //

-- Numbers the candidate lines as report reportNumber, in activity-date order, and returns them.
CREATE PROCEDURE iaea_ReturnLines(IN reportNumber int)
BEGIN
  DECLARE total int DEFAULT (SELECT COUNT(*) FROM iaea_Lines);
  SET @iaea_line = 0;
  UPDATE iaea_Lines SET IAEAReportNumber = reportNumber, IAEALineNumber = (@iaea_line := @iaea_line + 1)
  ORDER BY ActivityDate, TransferNumber, MaterialID;
  SELECT l.*, CAST(reportNumber AS char) AS T001_IAEAReportNumber,
         CONCAT(l.IAEALineNumber, '/', total) AS T002_IAEALineNumber_TotalEntries,
         DATE_FORMAT(NOW(), '%Y%m%d') AS T003_IAEAReportDate
  FROM iaea_Lines l ORDER BY l.IAEALineNumber;
  DROP TEMPORARY TABLE iaea_Lines;
END //

-- New ICR-288 for the facility: the lines not yet reported, numbered as its next report. Only
-- reads; the client stores the rows (bulk copy into IAEA288DataNew).
CREATE PROCEDURE Com_IAEA288_N(IN startDate datetime, IN endDate datetime, IN RIS varchar(10))
BEGIN
  CALL iaea_BuildLines('288', RIS, startDate, endDate, 0, 1);
  CALL iaea_ReturnLines(iaea_NextReportNumber(RIS, '288'));
END //

-- New ICR-207 (all facilities), as Com_IAEA288_N; the forced lines waiting (IAEA207DataNewForce,
-- active 1) go onto it after the new lines: the screen stops them waiting once it is stored.
CREATE PROCEDURE Com_IAEA207_N(IN startDate datetime, IN endDate datetime)
BEGIN
  CALL iaea_BuildLines('207', 'ALL', startDate, endDate, 0, 1);
  CALL iaea_ReturnReport('tvp207', iaea_NextReportNumber('ALL', '207'), 'IAEA207DataNewForce');
END //

-- The candidate lines (iaea_Lines) numbered as report reportNumber, then the waiting lines of the
-- forced table forced (active 1; NULL: none) after them, returned in the report table's column
-- order (tvp: tvp288 / tvp207) with no IAEAReportID: the edited grid goes back to the merges as
-- a table-valued parameter, which binds by position.
CREATE PROCEDURE iaea_ReturnReport(IN tvp varchar(10), IN reportNumber int, IN forced varchar(30))
BEGIN
  DECLARE cols text;
  DECLARE sets text;
  CALL iaea_MergeColumns('iaea_Lines', tvp, cols, sets);
  DROP TEMPORARY TABLE IF EXISTS iaea_Line;
  SET @iaea_sql = CONCAT('CREATE TEMPORARY TABLE iaea_Line LIKE [', tvp, ']');
  PREPARE iaea_stmt FROM @iaea_sql; EXECUTE iaea_stmt; DEALLOCATE PREPARE iaea_stmt;
  SET @iaea_sql = CONCAT('INSERT INTO iaea_Line (', cols, ') SELECT ', cols, ' FROM iaea_Lines');
  PREPARE iaea_stmt FROM @iaea_sql; EXECUTE iaea_stmt; DEALLOCATE PREPARE iaea_stmt;
  DROP TEMPORARY TABLE iaea_Lines;
  IF forced IS NOT NULL THEN
    CALL iaea_MergeColumns(forced, tvp, cols, sets);
    SET @iaea_sql = CONCAT('INSERT INTO iaea_Line (', cols, ') SELECT ', cols, ' FROM [', forced, '] WHERE active = 1 ORDER BY IAEAReportID');
    PREPARE iaea_stmt FROM @iaea_sql; EXECUTE iaea_stmt; DEALLOCATE PREPARE iaea_stmt;
  END IF;
  SET @iaea_line = 0, @iaea_total = (SELECT COUNT(*) FROM iaea_Line);
  UPDATE iaea_Line SET IAEAReportNumber = reportNumber, IAEALineNumber = (@iaea_line := @iaea_line + 1),
    T001_IAEAReportNumber = CAST(reportNumber AS char), T002_IAEALineNumber_TotalEntries = CONCAT(@iaea_line, '/', @iaea_total),
    T003_IAEAReportDate = DATE_FORMAT(NOW(), '%Y%m%d')
  ORDER BY IFNULL(forceonreport, 0), ActivityDate, TransferNumber, MaterialID;
  SELECT * FROM iaea_Line ORDER BY IAEALineNumber;
  DROP TEMPORARY TABLE iaea_Line;
END //

-- The report line of one material of the facility, built afresh (a line to add by hand, which
-- goes to the forced merge).
CREATE PROCEDURE Com_IAEA288N_GenLine(IN MaterialID int, IN RIS varchar(10))
BEGIN
  CALL iaea_BuildLines('288', RIS, NULL, NULL, IFNULL(MaterialID, -1), 0);
  CALL iaea_ReturnReport('tvp288', iaea_NextReportNumber(RIS, '288'), NULL);
END //

-- Stored lines of the facility: report IAEAReportNumber (0 = every report), shipper, receiver,
-- batch and transfer number (blank = any; % wildcards allowed).
CREATE PROCEDURE Com_IAEA288N_search(IN IAEAReportNumber int, IN RIS varchar(10), IN shipRIS varchar(10), IN recRIS varchar(10),
  IN batch varchar(50), IN Transfer varchar(8))
BEGIN
  SELECT d.* FROM [IAEA288DataNew] d
  WHERE d.IAEAReportRIS = RIS
    AND (IFNULL(IAEAReportNumber, 0) = 0 OR d.IAEAReportNumber = IAEAReportNumber)
    AND (IFNULL(TRIM(shipRIS), '') = '' OR d.ShipperRIS LIKE TRIM(shipRIS))
    AND (IFNULL(TRIM(recRIS), '') = '' OR d.ReceiverRIS LIKE TRIM(recRIS))
    AND (IFNULL(TRIM(batch), '') = '' OR d.T446_BatchNumber LIKE TRIM(batch))
    AND (IFNULL(TRIM(Transfer), '') = '' OR d.TransferNumber LIKE TRIM(Transfer))
  ORDER BY d.IAEAReportNumber, d.IAEALineNumber, d.IAEAReportID;
END //

CREATE PROCEDURE Com_IAEA207N_search(IN IAEAReportNumber int, IN shipRIS varchar(10), IN recRIS varchar(10),
  IN batch varchar(50), IN Transfer varchar(8))
BEGIN
  SELECT d.* FROM [IAEA207DataNew] d
  WHERE (IFNULL(IAEAReportNumber, 0) = 0 OR d.IAEAReportNumber = IAEAReportNumber)
    AND (IFNULL(TRIM(shipRIS), '') = '' OR d.ShipperRIS LIKE TRIM(shipRIS))
    AND (IFNULL(TRIM(recRIS), '') = '' OR d.ReceiverRIS LIKE TRIM(recRIS))
    AND (IFNULL(TRIM(batch), '') = '' OR d.T446_BatchNumber LIKE TRIM(batch))
    AND (IFNULL(TRIM(Transfer), '') = '' OR d.TransferNumber LIKE TRIM(Transfer))
  ORDER BY d.IAEAReportNumber, d.IAEALineNumber, d.IAEAReportID;
END //

-- Forced lines no longer wait for a report.
CREATE PROCEDURE Com_IAEA288N_removeForced(IN RIS varchar(10))
BEGIN
  UPDATE [IAEA288DataNewForce] SET active = 0 WHERE IAEAReportRIS = RIS AND active = 1;
END //

CREATE PROCEDURE Com_IAEA207N_removeForced()
BEGIN
  UPDATE [IAEA207DataNewForce] SET active = 0 WHERE active = 1;
END //

-- The report number the facility's forced lines will go on.
CREATE PROCEDURE Com_IAEA288N_GetNextForcedRepNumber(IN RIS varchar(10))
BEGIN
  SELECT iaea_NextReportNumber(RIS, '288') AS [ReportNumber];
END //

-- Puts the facility's waiting forced lines on report reportNumber (after its lines) and stops
-- them waiting; a report number not yet recorded is recorded (IAEA2015ReportNumber, ICR-288);
-- returns the report number.
CREATE PROCEDURE Com_IAEA288N_InsertForced(IN RIS varchar(10), IN reportNumber int)
BEGIN
  DECLARE forced int;
  SET @iaea_line = IFNULL((SELECT MAX(d.IAEALineNumber) FROM [IAEA288DataNew] d
                           WHERE d.IAEAReportRIS = RIS AND d.IAEAReportNumber = reportNumber), 0);
  INSERT INTO [IAEA288DataNew] (IAEAReportRIS, active, IAEAReportNumber, IAEALineNumber, T001_IAEAReportNumber,
    T003_IAEAReportDate, T006_IAEAEncoder, T010_IAEAReportType, T015_EarliestActDate_LatestActDate, T207_FacilityCode, T307_RIS,
    T309_EntryStatus_RefLine_refreport, T309_RefReport, T309_RefLine, T310_TransferSeries, T370_IAEAShipperRIS, T372_IAEAReceiverRIS,
    T390_ConciseNoteFlag, T407_KeyMeasurementPoint, T411_UseCode, T412_ActivityDate, T430_IAEACompCode, T435_CompCode, T436_CompDesc,
    T445_NonLatinAlpahID, T446_BatchNumber, T447_ShipperBatchName, T469_MB_OKMP_MM, T470_NumberOfItems, T600_800_WeightData,
    TagElement, TagElementWeight, TAGElementunit, TagIsotope, TagIsotopeWeight, TagIsotopeunit, TagToElement, TagToElementWeight,
    TagToElementunit, TagToIsotope, TagToIsotopeWeight, TagToIsotopeunit, EntryStatus, SeriesID, VersionID, MaterialID, ShipperRIS,
    ReceiverRIS, TransferNumber, ActionCode, ActivityDate, MaterialType, forceonreport, changedBy, changedDate, changedComment,
    changedInfo, generatedDate, validLineDate)
  SELECT RIS, 1, reportNumber, (@iaea_line := @iaea_line + 1), CAST(reportNumber AS char),
    f.T003_IAEAReportDate, f.T006_IAEAEncoder, f.T010_IAEAReportType, f.T015_EarliestActDate_LatestActDate, f.T207_FacilityCode, f.T307_RIS,
    f.T309_EntryStatus_RefLine_refreport, f.T309_RefReport, f.T309_RefLine, f.T310_TransferSeries, f.T370_IAEAShipperRIS, f.T372_IAEAReceiverRIS,
    f.T390_ConciseNoteFlag, f.T407_KeyMeasurementPoint, f.T411_UseCode, f.T412_ActivityDate, f.T430_IAEACompCode, f.T435_CompCode, f.T436_CompDesc,
    f.T445_NonLatinAlpahID, f.T446_BatchNumber, f.T447_ShipperBatchName, f.T469_MB_OKMP_MM, f.T470_NumberOfItems, f.T600_800_WeightData,
    f.TagElement, f.TagElementWeight, f.TAGElementunit, f.TagIsotope, f.TagIsotopeWeight, f.TagIsotopeunit, f.TagToElement, f.TagToElementWeight,
    f.TagToElementunit, f.TagToIsotope, f.TagToIsotopeWeight, f.TagToIsotopeunit, f.EntryStatus, f.SeriesID, f.VersionID, f.MaterialID, f.ShipperRIS,
    f.ReceiverRIS, f.TransferNumber, f.ActionCode, f.ActivityDate, f.MaterialType, 1, f.changedBy, f.changedDate, f.changedComment,
    f.changedInfo, NOW(), f.validLineDate
  FROM [IAEA288DataNewForce] f WHERE f.IAEAReportRIS = RIS AND f.active = 1 ORDER BY f.IAEAReportID;
  SET forced = ROW_COUNT();
  UPDATE [IAEA288DataNewForce] SET active = 0 WHERE IAEAReportRIS = RIS AND active = 1;
  CALL Com_IAEA288N_renumber(reportNumber, RIS);
  IF forced > 0 AND NOT EXISTS (SELECT 1 FROM [IAEA2015ReportNumber] r WHERE r.RIS = RIS AND r.ReportNumber = reportNumber
                                AND r.ReportGroup = 'ICR-288') THEN
    CALL Com_AddIAEA2015Data('ICR-288', RIS, reportNumber, forced, 'forced lines', CURDATE(), CURDATE());
  END IF;
  SELECT reportNumber AS [ReportNumber];
END //

-- Numbers the active lines of a report 1..n in their order and rewrites the number tags;
-- lines taken off the report (active 0) lose their line number.
CREATE PROCEDURE iaea_Renumber(IN kind varchar(3), IN reportNumber int, IN ris varchar(10))
BEGIN
  DECLARE total int;
  SET @iaea_line = 0;
  IF kind = '207' THEN
    SET total = (SELECT COUNT(*) FROM [IAEA207DataNew] d WHERE d.IAEAReportNumber = reportNumber AND d.active = 1);
    UPDATE [IAEA207DataNew] SET IAEALineNumber = (@iaea_line := @iaea_line + 1)
    WHERE IAEAReportNumber = reportNumber AND active = 1 ORDER BY IAEALineNumber IS NULL, IAEALineNumber, IAEAReportID;
    UPDATE [IAEA207DataNew] SET IAEALineNumber = NULL WHERE IAEAReportNumber = reportNumber AND IFNULL(active, 0) = 0;
    UPDATE [IAEA207DataNew] SET T001_IAEAReportNumber = CAST(reportNumber AS char),
      T002_IAEALineNumber_TotalEntries = IF(IAEALineNumber IS NULL, '', CONCAT(IAEALineNumber, '/', total))
    WHERE IAEAReportNumber = reportNumber;
  ELSE
    SET total = (SELECT COUNT(*) FROM [IAEA288DataNew] d WHERE d.IAEAReportRIS = ris AND d.IAEAReportNumber = reportNumber AND d.active = 1);
    UPDATE [IAEA288DataNew] SET IAEALineNumber = (@iaea_line := @iaea_line + 1)
    WHERE IAEAReportRIS = ris AND IAEAReportNumber = reportNumber AND active = 1 ORDER BY IAEALineNumber IS NULL, IAEALineNumber, IAEAReportID;
    UPDATE [IAEA288DataNew] SET IAEALineNumber = NULL WHERE IAEAReportRIS = ris AND IAEAReportNumber = reportNumber AND IFNULL(active, 0) = 0;
    UPDATE [IAEA288DataNew] SET T001_IAEAReportNumber = CAST(reportNumber AS char),
      T002_IAEALineNumber_TotalEntries = IF(IAEALineNumber IS NULL, '', CONCAT(IAEALineNumber, '/', total))
    WHERE IAEAReportRIS = ris AND IAEAReportNumber = reportNumber;
  END IF;
END //

CREATE PROCEDURE Com_IAEA288N_renumber(IN IAEAReportNumber int, IN RIS varchar(10))
BEGIN
  CALL iaea_Renumber('288', IAEAReportNumber, RIS);
END //

CREATE PROCEDURE Com_IAEA207N_renumber(IN IAEAReportNumber int)
BEGIN
  CALL iaea_Renumber('207', IAEAReportNumber, 'ALL');
END //

-- Deletes an unsubmitted report: its lines and its report-number record. A submitted report
-- (a line with submittedDate) is left alone.
CREATE PROCEDURE Com_IAEA288N_delete(IN ReportNumber int, IN RIS varchar(10))
BEGIN
  IF NOT EXISTS (SELECT 1 FROM [IAEA288DataNew] d WHERE d.IAEAReportRIS = RIS AND d.IAEAReportNumber = ReportNumber AND d.submittedDate IS NOT NULL) THEN
    DELETE FROM [IAEA2015ReportNumber] WHERE [IAEA2015ReportNumber].RIS = RIS AND [IAEA2015ReportNumber].ReportNumber = ReportNumber
      AND [IAEA2015ReportNumber].ReportGroup = 'ICR-288';
    DELETE FROM [IAEA288DataNew] WHERE IAEAReportRIS = RIS AND IAEAReportNumber = ReportNumber;
  END IF;
END //

CREATE PROCEDURE Com_IAEA207N_delete(IN ReportNumber int)
BEGIN
  IF NOT EXISTS (SELECT 1 FROM [IAEA207DataNew] d WHERE d.IAEAReportNumber = ReportNumber AND d.submittedDate IS NOT NULL) THEN
    DELETE FROM [IAEA2015ReportNumber] WHERE [IAEA2015ReportNumber].ReportNumber = ReportNumber AND [IAEA2015ReportNumber].ReportGroup = 'ICR-207';
    DELETE FROM [IAEA207DataNew] WHERE IAEAReportNumber = ReportNumber;
  END IF;
END //

-- The columns the rows in src (a session temporary table) share with the report table target,
-- except the key: as a column list and as an UPDATE set list. Temporary tables are not listed in
-- information_schema, so an empty copy of src shows its columns.
CREATE PROCEDURE iaea_MergeColumns(IN src varchar(20), IN target varchar(30), OUT cols text, OUT sets text)
BEGIN
  DECLARE scratch varchar(64) DEFAULT CONCAT('iaea_tvp_', CONNECTION_ID());
  SET @iaea_sql = CONCAT('DROP TABLE IF EXISTS ', scratch);
  PREPARE iaea_stmt FROM @iaea_sql; EXECUTE iaea_stmt; DEALLOCATE PREPARE iaea_stmt;
  SET @iaea_sql = CONCAT('CREATE TABLE ', scratch, ' AS SELECT * FROM ', src, ' WHERE 1 = 0');
  PREPARE iaea_stmt FROM @iaea_sql; EXECUTE iaea_stmt; DEALLOCATE PREPARE iaea_stmt;
  SELECT GROUP_CONCAT(CONCAT('[', c.COLUMN_NAME, ']') ORDER BY c.ORDINAL_POSITION),
         GROUP_CONCAT(CONCAT('t.[', c.COLUMN_NAME, '] = s.[', c.COLUMN_NAME, ']') ORDER BY c.ORDINAL_POSITION)
    INTO cols, sets
  FROM information_schema.COLUMNS c JOIN information_schema.COLUMNS s
    ON s.TABLE_SCHEMA = c.TABLE_SCHEMA AND LOWER(s.TABLE_NAME) = scratch AND LOWER(s.COLUMN_NAME) = LOWER(c.COLUMN_NAME)
  WHERE c.TABLE_SCHEMA = DATABASE() AND LOWER(c.TABLE_NAME) = LOWER(target) AND c.COLUMN_NAME <> 'IAEAReportID';
  SET @iaea_sql = CONCAT('DROP TABLE ', scratch);
  PREPARE iaea_stmt FROM @iaea_sql; EXECUTE iaea_stmt; DEALLOCATE PREPARE iaea_stmt;
END //

-- Merge of edited grid rows (`#tvpNNN`, columns as the grid's): a row with the IAEAReportID of
-- a stored line updates it, other rows are added. The forced variants add the rows as waiting
-- forced lines (active 1).
CREATE PROCEDURE iaea_Merge(IN target varchar(30))
BEGIN
  DECLARE src varchar(10) DEFAULT IF(target LIKE 'IAEA207%', '`#tvp207`', '`#tvp288`');
  DECLARE cols text;
  DECLARE sets text;
  CALL iaea_MergeColumns(src, target, cols, sets);
  IF cols IS NULL THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'merge: the rows share no column with the report table';
  END IF;
  IF target NOT LIKE '%Force' THEN
    SET @iaea_sql = CONCAT('UPDATE [', target, '] t JOIN ', src, ' s ON t.IAEAReportID = s.IAEAReportID SET ', sets);
    PREPARE iaea_stmt FROM @iaea_sql; EXECUTE iaea_stmt; DEALLOCATE PREPARE iaea_stmt;
    SET @iaea_sql = CONCAT('INSERT INTO [', target, '] (', cols, ') SELECT ', REPLACE(cols, '[', 's.['), ' FROM ', src,
      ' s WHERE s.IAEAReportID IS NULL OR NOT EXISTS (SELECT 1 FROM [', target, '] t WHERE t.IAEAReportID = s.IAEAReportID)');
  ELSE
    SET @iaea_sql = CONCAT('INSERT INTO [', target, '] (', cols, ') SELECT ', REPLACE(cols, '[', 's.['), ' FROM ', src, ' s');
  END IF;
  PREPARE iaea_stmt FROM @iaea_sql; EXECUTE iaea_stmt; DEALLOCATE PREPARE iaea_stmt;
  IF target LIKE '%Force' THEN
    SET @iaea_sql = CONCAT('UPDATE [', target, '] SET active = 1, forceonreport = 1 WHERE active IS NULL OR forceonreport IS NULL');
    PREPARE iaea_stmt FROM @iaea_sql; EXECUTE iaea_stmt; DEALLOCATE PREPARE iaea_stmt;
  END IF;
END //

CREATE PROCEDURE Com_IAEA288N_merge() BEGIN CALL iaea_Merge('IAEA288DataNew'); END //
CREATE PROCEDURE Com_IAEA288N_mergeForced() BEGIN CALL iaea_Merge('IAEA288DataNewForce'); END //
CREATE PROCEDURE Com_IAEA207N_merge() BEGIN CALL iaea_Merge('IAEA207DataNew'); END //
CREATE PROCEDURE Com_IAEA207N_mergeForced() BEGIN CALL iaea_Merge('IAEA207DataNewForce'); END //
CREATE PROCEDURE Com_IAEA288N_MBRmerge()
BEGIN
  DECLARE cols text;
  DECLARE sets text;
  CALL iaea_MergeColumns('`#tvp288`', 'IAEA288MBR', cols, sets);
  SET @iaea_sql = CONCAT('UPDATE [IAEA288MBR] t JOIN `#tvp288` s ON t.IAEAReportID = s.IAEAReportID SET ', sets);
  PREPARE iaea_stmt FROM @iaea_sql; EXECUTE iaea_stmt; DEALLOCATE PREPARE iaea_stmt;
END //

-- The concise notes of the transactions on a report (0 = every report), by shipper and receiver
-- (blank = any), with the IAEA tags the screens' "to TXT" writes: 001 report, 002 note/notes on
-- the report, 003 report date, 010 report type, 099 the entry the note refers to, 207 facility,
-- 307 RIS, 391 the note.
CREATE PROCEDURE Com_IAEA288N_CN(IN reportNumber int, IN RIS varchar(10), IN ship varchar(10), IN rec varchar(10))
BEGIN
  SELECT n.*, n.IAEAReportNumber AS [001],
         CONCAT(ROW_NUMBER() OVER (PARTITION BY n.IAEAReportNumber ORDER BY n.TransferNumber, n.LineNumber),
                '/', COUNT(*) OVER (PARTITION BY n.IAEAReportNumber)) AS [002]
  FROM (SELECT DISTINCT d.IAEAReportNumber, d.ShipperRIS, d.ReceiverRIS, d.TransferNumber, d.ActionCode, cn.VersionID,
               cn.LineNumber, cn.EntryReference, cn.ConciseNoteText, d.T003_IAEAReportDate AS [003], d.T010_IAEAReportType AS [010],
               cn.EntryReference AS [099], d.T207_FacilityCode AS [207], d.T307_RIS AS [307], cn.ConciseNoteText AS [391]
        FROM [IAEA288DataNew] d JOIN [TransactionConciseNotes] cn ON cn.VersionID = d.VersionID
        WHERE d.IAEAReportRIS = RIS AND IFNULL(d.active, 1) = 1
          AND (IFNULL(reportNumber, 0) = 0 OR d.IAEAReportNumber = reportNumber)
          AND (IFNULL(TRIM(ship), '') = '' OR d.ShipperRIS = TRIM(ship))
          AND (IFNULL(TRIM(rec), '') = '' OR d.ReceiverRIS = TRIM(rec))) n
  ORDER BY n.IAEAReportNumber, n.TransferNumber, n.LineNumber;
END //

CREATE PROCEDURE Com_IAEA207N_CN(IN reportNumber int, IN ship varchar(10), IN rec varchar(10))
BEGIN
  SELECT n.*, n.IAEAReportNumber AS [001],
         CONCAT(ROW_NUMBER() OVER (PARTITION BY n.IAEAReportNumber ORDER BY n.TransferNumber, n.LineNumber),
                '/', COUNT(*) OVER (PARTITION BY n.IAEAReportNumber)) AS [002]
  FROM (SELECT DISTINCT d.IAEAReportNumber, d.ShipperRIS, d.ReceiverRIS, d.TransferNumber, d.ActionCode, cn.VersionID,
               cn.LineNumber, cn.EntryReference, cn.ConciseNoteText, d.T003_IAEAReportDate AS [003], d.T010_IAEAReportType AS [010],
               cn.EntryReference AS [099], d.T207_FacilityCode AS [207], d.T307_RIS AS [307], cn.ConciseNoteText AS [391]
        FROM [IAEA207DataNew] d JOIN [TransactionConciseNotes] cn ON cn.VersionID = d.VersionID
        WHERE IFNULL(d.active, 1) = 1
          AND (IFNULL(reportNumber, 0) = 0 OR d.IAEAReportNumber = reportNumber)
          AND (IFNULL(TRIM(ship), '') = '' OR d.ShipperRIS = TRIM(ship))
          AND (IFNULL(TRIM(rec), '') = '' OR d.ReceiverRIS = TRIM(rec))) n
  ORDER BY n.IAEAReportNumber, n.TransferNumber, n.LineNumber;
END //

-- Textual reports (TR-288): the concise notes of the facility's reported lines, once each. A
-- waiting note is one not yet on a TR.
CREATE PROCEDURE iaea_WaitingNotes(IN ris varchar(10))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS iaea_Notes;
  CREATE TEMPORARY TABLE iaea_Notes AS
  SELECT DISTINCT cn.ConciseNotesID, cn.VersionID FROM [TransactionConciseNotes] cn
  JOIN [IAEA288DataNew] d ON d.VersionID = cn.VersionID AND d.IAEAReportRIS = ris AND IFNULL(d.active, 1) = 1
  WHERE NOT EXISTS (SELECT 1 FROM [IAEA288TR] t WHERE t.IAEAReportRIS = ris AND t.ConciseNotesID = cn.ConciseNotesID);
END //

CREATE PROCEDURE Com_IAEA288N_TRCount(IN RIS varchar(10))
BEGIN
  CALL iaea_WaitingNotes(RIS);
  SELECT COUNT(*) AS [TRCount] FROM iaea_Notes;
  DROP TEMPORARY TABLE iaea_Notes;
END //

-- Puts the waiting notes on the facility's next report number, which it returns.
CREATE PROCEDURE Com_IAEA288N_insertDummy(IN RIS varchar(10))
BEGIN
  DECLARE n int DEFAULT iaea_NextReportNumber(RIS, '288');
  CALL iaea_WaitingNotes(RIS);
  INSERT INTO [IAEA288TR] (IAEAReportRIS, IAEAReportNumber, ConciseNotesID, VersionID, generatedDate)
  SELECT RIS, n, w.ConciseNotesID, w.VersionID, NOW() FROM iaea_Notes w;
  DROP TEMPORARY TABLE iaea_Notes;
  SELECT n AS [ReportNumber];
END //

CREATE PROCEDURE Com_IAEA288N_TR(IN reportNumber int, IN RIS varchar(10), IN ship varchar(10), IN rec varchar(10))
BEGIN
  SELECT t.IAEAReportNumber, ts.ShipperRIS, ts.ReceiverRIS, ts.TransferNumber, th.CorrectionNumber, th.ActionCode,
         cn.LineNumber, cn.EntryReference, cn.ConciseNoteText, t.generatedDate,
         t.IAEAReportNumber AS [001],
         CONCAT(ROW_NUMBER() OVER (PARTITION BY t.IAEAReportNumber ORDER BY ts.TransferNumber, cn.LineNumber),
                '/', COUNT(*) OVER (PARTITION BY t.IAEAReportNumber)) AS [002],
         DATE_FORMAT(t.generatedDate, '%Y%m%d') AS [003], 'TR-288' AS [010], cn.EntryReference AS [099],
         t.IAEAReportRIS AS [207], t.IAEAReportRIS AS [307], cn.ConciseNoteText AS [391]
  FROM [IAEA288TR] t JOIN [TransactionConciseNotes] cn ON cn.ConciseNotesID = t.ConciseNotesID
  JOIN [TransactionHeader] th ON th.VersionID = t.VersionID JOIN [TransferSeries] ts ON ts.SeriesID = th.SeriesID
  WHERE t.IAEAReportRIS = RIS AND (IFNULL(reportNumber, 0) = 0 OR t.IAEAReportNumber = reportNumber)
    AND (IFNULL(TRIM(ship), '') = '' OR ts.ShipperRIS = TRIM(ship))
    AND (IFNULL(TRIM(rec), '') = '' OR ts.ReceiverRIS = TRIM(rec))
  ORDER BY t.IAEAReportNumber, ts.TransferNumber, cn.LineNumber;
END //

-- Material balance report reportNumber of the facility: per material type and isotope, the sum
-- of the weights on its active ICR lines since its previous MBR (reports numbered after that
-- MBR and before this one). An unsubmitted MBR of this number is built afresh each time.
CREATE PROCEDURE Com_IAEA288N_MBR(IN IAEAReportRIS varchar(10), IN reportNumber int)
BEGIN
  DECLARE previous int;
  IF NOT EXISTS (SELECT 1 FROM [IAEA288MBR] m WHERE m.IAEAReportRIS = IAEAReportRIS AND m.IAEAReportNumber = reportNumber
                 AND m.submittedDate IS NOT NULL) THEN
    DELETE FROM [IAEA288MBR] WHERE [IAEA288MBR].IAEAReportRIS = IAEAReportRIS AND [IAEA288MBR].IAEAReportNumber = reportNumber;
    SET previous = IFNULL((SELECT MAX(m.IAEAReportNumber) FROM [IAEA288MBR] m WHERE m.IAEAReportRIS = IAEAReportRIS
                           AND m.IAEAReportNumber < reportNumber), 0);
    SET @iaea_line = 0;
    INSERT INTO [IAEA288MBR] (IAEAReportRIS, active, IAEAReportNumber, IAEALineNumber, T001_IAEAReportNumber, T003_IAEAReportDate,
      T010_IAEAReportType, T307_RIS, T411_UseCode, TagElement, TagElementWeight, TAGElementunit, TagIsotope, TagIsotopeWeight,
      TagIsotopeunit, MaterialType, generatedDate)
    SELECT IAEAReportRIS, 1, reportNumber, (@iaea_line := @iaea_line + 1), CAST(reportNumber AS char), DATE_FORMAT(NOW(), '%Y%m%d'),
      'MBR-288', IAEAReportRIS, 'MB', s.TagElement, iaea_Weight(s.ew, 0), 'G', s.TagIsotope, iaea_Weight(s.iw, 0), 'G', s.TagElement, NOW()
    FROM (SELECT d.TagElement, d.TagIsotope,
                 SUM(CAST(NULLIF(d.TagElementWeight, '') AS double)) AS ew,
                 SUM(CAST(NULLIF(d.TagIsotopeWeight, '') AS double)) AS iw
          FROM [IAEA288DataNew] d
          WHERE d.IAEAReportRIS = IAEAReportRIS AND d.active = 1 AND d.IAEAReportNumber > previous AND d.IAEAReportNumber < reportNumber
          GROUP BY d.TagElement, d.TagIsotope ORDER BY d.TagElement, d.TagIsotope) s;
    UPDATE [IAEA288MBR] SET T002_IAEALineNumber_TotalEntries = CONCAT(IAEALineNumber, '/', @iaea_line)
    WHERE [IAEA288MBR].IAEAReportRIS = IAEAReportRIS AND [IAEA288MBR].IAEAReportNumber = reportNumber;
  END IF;
  CALL Com_IAEA288N_MBRSearch(IAEAReportRIS, reportNumber);
END //

CREATE PROCEDURE Com_IAEA288N_MBRSearch(IN IAEAReportRIS varchar(10), IN reportNumber int)
BEGIN
  SELECT m.* FROM [IAEA288MBR] m
  WHERE m.IAEAReportRIS = IAEAReportRIS AND (IFNULL(reportNumber, 0) = 0 OR m.IAEAReportNumber = reportNumber)
  ORDER BY m.IAEAReportNumber, m.IAEALineNumber;
END //

CREATE PROCEDURE Com_IAEA288N_MBRdelete(IN ReportNumber int, IN RIS varchar(10))
BEGIN
  IF NOT EXISTS (SELECT 1 FROM [IAEA288MBR] m WHERE m.IAEAReportRIS = RIS AND m.IAEAReportNumber = ReportNumber AND m.submittedDate IS NOT NULL) THEN
    DELETE FROM [IAEA2015ReportNumber] WHERE [IAEA2015ReportNumber].RIS = RIS AND [IAEA2015ReportNumber].ReportNumber = ReportNumber
      AND [IAEA2015ReportNumber].ReportName = 'MBR-288';
    DELETE FROM [IAEA288MBR] WHERE IAEAReportRIS = RIS AND IAEAReportNumber = ReportNumber;
  END IF;
END //

-- Report-number records (IAEAReport.insertRepNumberStats / updateRepNumberStats and the delete
-- form): ReportGroup is the ICR the report belongs to, from the '-207'/'-288' of its name.
CREATE PROCEDURE Com_AddIAEA2015Data(IN ReportName varchar(20), IN RIS varchar(10), IN ReportNumber int, IN NumberOfLines int,
  IN Notes varchar(255), IN StartDate datetime, IN EndDate datetime)
BEGIN
  INSERT INTO [IAEA2015ReportNumber] (RIS, NumberOfLines, ReportGroup, ReportNumber, ReportName, TotalLines, ProcessPeriod,
    DateGenerated, BeginDate, EndDate, mnotes)
  VALUES (RIS, NumberOfLines, CASE WHEN ReportName LIKE '%207' THEN 'ICR-207' WHEN ReportName LIKE '%288' THEN 'ICR-288' ELSE ReportName END,
    ReportNumber, ReportName, NumberOfLines, YEAR(IFNULL(EndDate, NOW())) * 100 + MONTH(IFNULL(EndDate, NOW())), NOW(), StartDate, EndDate, Notes);
END //

-- An MBR submitted (IAEA288MBR.UpdateMBRSubmittedDate stamps its rows) is recorded as MBR-288,
-- once, with its active line count: GetLastMBR(RIS, true) reads that record.
CREATE TRIGGER [IAEA288MBR_Submitted] AFTER UPDATE ON [IAEA288MBR] FOR EACH ROW
BEGIN
  IF OLD.submittedDate IS NULL AND NEW.submittedDate IS NOT NULL AND NOT EXISTS (SELECT 1 FROM [IAEA2015ReportNumber] r
      WHERE r.RIS = NEW.IAEAReportRIS AND r.ReportNumber = NEW.IAEAReportNumber AND r.ReportName = 'MBR-288') THEN
    CALL Com_AddIAEA2015Data('MBR-288', NEW.IAEAReportRIS, NEW.IAEAReportNumber, (SELECT COUNT(*) FROM [IAEA288MBR] m
      WHERE m.IAEAReportRIS = NEW.IAEAReportRIS AND m.IAEAReportNumber = NEW.IAEAReportNumber AND m.active = 1), 'submitted', NULL, NULL);
  END IF;
END //

CREATE PROCEDURE Com_UpdateIAEA2015Data(IN RIS varchar(10), IN ReportNumber int, IN NumberOfLines int, IN totalLines int, IN ReportGroup varchar(20))
BEGIN
  UPDATE [IAEA2015ReportNumber] r SET r.NumberOfLines = NumberOfLines, r.TotalLines = totalLines
  WHERE r.RIS = RIS AND r.ReportNumber = ReportNumber AND (ReportGroup IS NULL OR r.ReportGroup = ReportGroup);
END //

-- The facilities selected for IAEA reporting today (IAEAAttachedSelected), for the ICR-288
-- screen's facility list: RIS and Name.
CREATE PROCEDURE Get_IAEASelected()
BEGIN
  SELECT DISTINCT s.RIS, CONCAT(s.RIS, ' - ', IFNULL(r.Name, '')) AS [Name]
  FROM [IAEAAttachedSelected] s LEFT JOIN [RIS] r ON r.RIS = s.RIS
  WHERE (s.StartDate IS NULL OR s.StartDate <= NOW()) AND (s.EndDate IS NULL OR s.EndDate >= CURDATE())
  ORDER BY s.RIS;
END //

DELIMITER ;
