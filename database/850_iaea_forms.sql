-- IAEA screens of 025 over the 028 collections: exclusions (IAEAExclusionForm,
-- IAEA2015ExclusionForm; 028 Exclusion, Exclusion2015) and report deletion (DeleteIAEADataForm,
-- DeleteIAEA2015DataForm; 028 ReportNumber, ReportNumber2015), in MariaDB SQL; conventions in
-- 000_session.sql. ReportType is the screen's '207', '288' or '2588'; the 288 reports cover the
-- facilities selected for IAEA reporting (IAEAAttachedSelected). Empty criteria (sent as NULL or
-- '') match every row.

DELIMITER //

-- The transactions a report type covers, into iaea_XTrans.
CREATE PROCEDURE iaea_ExclusionTransactions(IN ReportType varchar(20))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS iaea_XTrans;
  CREATE TEMPORARY TABLE iaea_XTrans AS
  SELECT th.SeriesID, th.VersionID, ts.ShipperRIS, ts.ReceiverRIS, ts.TransferNumber, th.CorrectionNumber, th.ActionCode,
         th.NumberofLines AS NumberOfLines, th.GeneratedData, th.ActivityDate, th.Capturedate AS CaptureDate, th.ProcessPeriod
  FROM [TransferSeries] ts JOIN [TransactionHeader] th ON th.SeriesID = ts.SeriesID
  WHERE IFNULL(ReportType, '207') = '207'
     OR EXISTS (SELECT 1 FROM [IAEAAttachedSelected] s WHERE s.RIS IN (ts.ShipperRIS, ts.ReceiverRIS));
END //

-- The six pick lists of an exclusion screen: shippers, receivers and transfer numbers of the 207
-- transactions, then of the 288 ones.
CREATE PROCEDURE iaea_ExclusionLists()
BEGIN
  CALL iaea_ExclusionTransactions('207');
  SELECT DISTINCT t.ShipperRIS FROM iaea_XTrans t ORDER BY 1;
  SELECT DISTINCT t.ReceiverRIS FROM iaea_XTrans t ORDER BY 1;
  SELECT DISTINCT t.TransferNumber FROM iaea_XTrans t ORDER BY 1;
  CALL iaea_ExclusionTransactions('288');
  SELECT DISTINCT t.ShipperRIS FROM iaea_XTrans t ORDER BY 1;
  SELECT DISTINCT t.ReceiverRIS FROM iaea_XTrans t ORDER BY 1;
  SELECT DISTINCT t.TransferNumber FROM iaea_XTrans t ORDER BY 1;
  DROP TEMPORARY TABLE iaea_XTrans;
END //

CREATE PROCEDURE get_IAEAExclusionFormLoad() BEGIN CALL iaea_ExclusionLists(); END //
CREATE PROCEDURE get_IAEA2015ExclusionFormLoad() BEGIN CALL iaea_ExclusionLists(); END //

-- The stored exclusions of a report type (and facility for 2015), with the TableIndex column the
-- screen numbers.
CREATE PROCEDURE iaea_ExclusionGrid(IN kind varchar(4), IN ReportType varchar(20), IN IAEARIS varchar(10), IN ShipperRIS varchar(10),
  IN ReceiverRIS varchar(10), IN TransferNumber varchar(8))
BEGIN
  SET @x_type = NULLIF(ReportType, ''), @x_ris = NULLIF(IAEARIS, ''), @x_ship = NULLIF(ShipperRIS, ''), @x_rec = NULLIF(ReceiverRIS, ''),
      @x_tn = NULLIF(TransferNumber, '');
  SET @iaea_sql = CONCAT('SELECT x.*, CAST(NULL AS signed) AS [TableIndex] FROM [IAEA', kind, 'Exclusion] x ',
    'WHERE (@x_type IS NULL OR x.ReportType = @x_type) AND (@x_ris IS NULL OR x.IAEARIS = @x_ris) ',
    'AND (@x_ship IS NULL OR x.ShipperRIS = @x_ship) AND (@x_rec IS NULL OR x.ReceiverRIS = @x_rec) ',
    'AND (@x_tn IS NULL OR x.TransferNumber = @x_tn) ORDER BY x.ShipperRIS, x.ReceiverRIS, x.TransferNumber, x.IAEAExclusionID');
  PREPARE iaea_stmt FROM @iaea_sql; EXECUTE iaea_stmt; DEALLOCATE PREPARE iaea_stmt;
END //

CREATE PROCEDURE Get_IAEAExclusionGridLoad(IN ReportType varchar(20), IN ShipperRIS varchar(10), IN ReceiverRIS varchar(10), IN TransferNumber varchar(8))
BEGIN
  CALL iaea_ExclusionGrid('', ReportType, NULL, ShipperRIS, ReceiverRIS, TransferNumber);
END //

CREATE PROCEDURE Get_IAEA2015ExclusionGridLoad(IN ReportType varchar(20), IN IAEARIS varchar(10), IN ShipperRIS varchar(10),
  IN ReceiverRIS varchar(10), IN TransferNumber varchar(8))
BEGIN
  CALL iaea_ExclusionGrid('2015', ReportType, IAEARIS, ShipperRIS, ReceiverRIS, TransferNumber);
END //

-- New exclusions to edit: each version of the transfer (shipper, receiver, transfer number) the
-- report type covers and that is not excluded yet, in the exclusion table's shape with a new
-- (negative) IAEAExclusionID, excluded from its own process period on.
CREATE PROCEDURE iaea_ExclusionCandidates(IN kind varchar(4), IN ReportType varchar(20), IN IAEARIS varchar(10), IN ShipperRIS varchar(10),
  IN ReceiverRIS varchar(10), IN TransferNumber varchar(8))
BEGIN
  CALL iaea_ExclusionTransactions(ReportType);
  DELETE FROM iaea_XTrans WHERE NOT (iaea_XTrans.ShipperRIS = ShipperRIS AND iaea_XTrans.ReceiverRIS = ReceiverRIS
    AND iaea_XTrans.TransferNumber = TransferNumber);
  SET @x_type = ReportType, @x_ris = NULLIF(IAEARIS, '');
  SET @iaea_sql = CONCAT('DELETE t FROM iaea_XTrans t JOIN [IAEA', kind, 'Exclusion] x ON x.VersionID = t.VersionID ',
    'AND x.ReportType = @x_type AND (@x_ris IS NULL OR x.IAEARIS = @x_ris)');
  PREPARE iaea_stmt FROM @iaea_sql; EXECUTE iaea_stmt; DEALLOCATE PREPARE iaea_stmt;
  SET @x_id = 0;
  SELECT (@x_id := @x_id - 1) AS [IAEAExclusionID], t.SeriesID, t.VersionID, ReportType AS [ReportType], CAST(NULL AS signed) AS [IAEAReportNumber],
         t.ShipperRIS, t.ReceiverRIS, t.TransferNumber, t.CorrectionNumber, t.ActionCode, t.NumberOfLines, t.GeneratedData,
         t.ActivityDate, t.CaptureDate, t.ProcessPeriod, t.ProcessPeriod AS [ExclusionProcessPeriod], CAST(NULL AS char(255)) AS [mnotes],
         NULLIF(IAEARIS, '') AS [IAEARIS], CAST(NULL AS signed) AS [TableIndex]
  FROM iaea_XTrans t ORDER BY t.VersionID;
  DROP TEMPORARY TABLE iaea_XTrans;
END //

CREATE PROCEDURE Get_IAEAExclusionData(IN ReportType varchar(20), IN ShipperRIS varchar(10), IN ReceiverRIS varchar(10), IN TransferNumber varchar(8))
BEGIN
  CALL iaea_ExclusionCandidates('', ReportType, NULL, ShipperRIS, ReceiverRIS, TransferNumber);
END //

CREATE PROCEDURE Get_IAEA2015ExclusionData(IN ReportType varchar(20), IN IAEARIS varchar(10), IN ShipperRIS varchar(10),
  IN ReceiverRIS varchar(10), IN TransferNumber varchar(8))
BEGIN
  CALL iaea_ExclusionCandidates('2015', ReportType, IAEARIS, ShipperRIS, ReceiverRIS, TransferNumber);
END //

-- Pick lists of the delete screens: the RISs, report names and process periods of the recorded
-- reports.
CREATE PROCEDURE Get_DeleteIAEAReportData()
BEGIN
  SELECT DISTINCT r.RIS FROM [IAEAReportNumber] r WHERE r.RIS IS NOT NULL ORDER BY 1;
  SELECT DISTINCT r.ReportName FROM [IAEAReportNumber] r WHERE r.ReportName IS NOT NULL ORDER BY 1;
  SELECT DISTINCT r.ProcessPeriod FROM [IAEAReportNumber] r WHERE r.ProcessPeriod IS NOT NULL ORDER BY 1;
END //

CREATE PROCEDURE Get_DeleteIAEA2015ReportData()
BEGIN
  SELECT DISTINCT r.RIS FROM [IAEA2015ReportNumber] r WHERE r.RIS IS NOT NULL ORDER BY 1;
  SELECT DISTINCT r.ReportName FROM [IAEA2015ReportNumber] r WHERE r.ReportName IS NOT NULL ORDER BY 1;
  SELECT DISTINCT r.ProcessPeriod FROM [IAEA2015ReportNumber] r WHERE r.ProcessPeriod IS NOT NULL ORDER BY 1;
END //

-- Deletes a recorded report (IAEAReportNumber) and its data: the headers and lines of that report
-- number (ICR-207; ICR-288 for its RIS).
CREATE PROCEDURE Com_DeleteIAEAData(IN IAEAReportNumberID int, IN ReportName varchar(20))
BEGIN
  DECLARE v_ris varchar(10);
  DECLARE v_n int;
  SELECT r.RIS, r.ReportNumber INTO v_ris, v_n FROM [IAEAReportNumber] r WHERE r.IAEAReportNumberID = IAEAReportNumberID;
  IF ReportName LIKE '%207' THEN
    DELETE FROM [IAEA207Material] WHERE IAEAVersionID IN (SELECT h.IAEAVersionID FROM [IAEA207Header] h WHERE h.ReportNumber = v_n);
    DELETE FROM [IAEA207Header] WHERE [IAEA207Header].ReportNumber = v_n;
  ELSEIF ReportName LIKE '%288' THEN
    DELETE FROM [IAEA288Material] WHERE IAEAVersionID IN (SELECT h.IAEAVersionID FROM [IAEA288Header] h WHERE h.ReportNumber = v_n AND h.RIS = v_ris);
    DELETE FROM [IAEA288Header] WHERE [IAEA288Header].ReportNumber = v_n AND [IAEA288Header].RIS = v_ris;
  END IF;
  DELETE FROM [IAEAReportNumber] WHERE [IAEAReportNumber].IAEAReportNumberID = IAEAReportNumberID;
END //

-- Deletes a recorded 2015 report (IAEA2015ReportNumber) and its lines: the report's data lines
-- (IAEA207Data / IAEA288Data) and its stored lines of the report screens (ICR-207, ICR-288,
-- MBR-288, TR-288).
CREATE PROCEDURE Com_DeleteIAEA2015Data(IN IAEAReportNumberID int, IN ReportName varchar(20))
BEGIN
  DECLARE v_ris varchar(10);
  DECLARE v_n int;
  SELECT r.RIS, r.ReportNumber INTO v_ris, v_n FROM [IAEA2015ReportNumber] r WHERE r.IAEAReportNumberID = IAEAReportNumberID;
  CASE ReportName
    WHEN 'ICR-207' THEN
      DELETE FROM [IAEA207Data] WHERE [IAEA207Data].IAEAReportNumber = v_n;
      DELETE FROM [IAEA207DataNew] WHERE [IAEA207DataNew].IAEAReportNumber = v_n;
    WHEN 'ICR-288' THEN
      DELETE FROM [IAEA288Data] WHERE [IAEA288Data].IAEAReportNumber = v_n AND [IAEA288Data].RIS = v_ris;
      DELETE FROM [IAEA288DataNew] WHERE [IAEA288DataNew].IAEAReportNumber = v_n AND [IAEA288DataNew].IAEAReportRIS = v_ris;
    WHEN 'MBR-288' THEN
      DELETE FROM [IAEA288MBR] WHERE [IAEA288MBR].IAEAReportNumber = v_n AND [IAEA288MBR].IAEAReportRIS = v_ris;
    WHEN 'TR-288' THEN
      DELETE FROM [IAEA288TR] WHERE [IAEA288TR].IAEAReportNumber = v_n AND [IAEA288TR].IAEAReportRIS = v_ris;
    ELSE
      BEGIN END;
  END CASE;
  DELETE FROM [IAEA2015ReportNumber] WHERE [IAEA2015ReportNumber].IAEAReportNumberID = IAEAReportNumberID;
END //

-- 2015 IAEA data generation (IAEAProcessForm): the transaction lines with activity dates from
-- StartDate to EndDate not yet in the report's data and not excluded (IAEA2015Exclusion), for
-- ReportType 'ICR-207' every facility (IAEARIS 'All'), for 'ICR-288' the facility IAEARIS, become
-- the next report (its number after the facility's recorded ones) in IAEA207Data / IAEA288Data,
-- with the 2015 XML fields filled from the transactions (E, U and U235: the element weight of
-- enriched uranium, generic material types 20/70, and of any uranium, 10/20/70/81, and type 20's
-- U-235 weight; N, D, P and T the element weight of types 81, 10, 50 and 88; CC and MBA the
-- facility's IAEA country and MBA; FromCC/ToCC and FromMBA/ToMBA the shipper's and receiver's),
-- numbered EN in activity-date order; the report is recorded in IAEA2015ReportNumber. A line
-- belongs to the facility its transaction's latest process row is reported for (RIS: the
-- shipper, else the receiver); a 288 takes the lines of its facility.
-- Returns the new lines.
CREATE PROCEDURE Com_IAEA_DataGen(IN IAEARIS varchar(10), IN IAEAReportNumber int, IN StartDate datetime, IN EndDate datetime,
  IN GeneratedDate datetime, IN ReportType varchar(20))
BEGIN
  DECLARE v_kind varchar(3) DEFAULT IF(ReportType = 'ICR-207', '207', '288');
  DECLARE v_ris varchar(10) DEFAULT IF(ReportType = 'ICR-207', 'ALL', NULLIF(TRIM(IAEARIS), ''));
  DECLARE v_n int;
  DECLARE v_lines int;
  SET v_n = IF(IFNULL(IAEAReportNumber, 0) > 0, IAEAReportNumber,
    IFNULL((SELECT MAX(r.ReportNumber) FROM [IAEA2015ReportNumber] r WHERE r.RIS = v_ris AND r.ReportGroup = ReportType), 0) + 1);
  DROP TEMPORARY TABLE IF EXISTS iaea_Gen;
  CREATE TEMPORARY TABLE iaea_Gen AS
  SELECT th.SeriesID, th.VersionID, m.MaterialID, ts.ShipperRIS, ts.ReceiverRIS, ts.TransferNumber, th.CorrectionNumber, th.ActionCode,
         th.GeneratedData, m.UseCode, m.BatchNumber, i.MaterialType, m.CompCode, m.OwnerCode, m.KeyMeasurementPoint, m.MeasurementBasis,
         m.OtherKeyMeasurementPoint, m.MeasurementMethod, m.IAEACompCode, m.FacilityCompCode, m.NRCCode, th.ProcessPeriod,
         IF(ts.ShipperRIS = p.RIS, ts.ShipperRIS, ts.ReceiverRIS) AS RIS,
         m.NumberOfItems, e.ElementWeight, i.IsotopeWeight, i.IsotopeWeightPercent, i.GenericMaterialType, m.LineNumber,
         th.ActivityDate, th.Capturedate AS CaptureDate, th.NumberofLines AS NumberOfLines, th.ConciseNoteFlag,
         IF(IFNULL(NULLIF(i.GenericMaterialType, ''), mt.GenericMaterialType) IN ('20', '70'), e.ElementWeight, NULL) AS E,
         IF(IFNULL(NULLIF(i.GenericMaterialType, ''), mt.GenericMaterialType) IN ('10', '20', '70', '81'), e.ElementWeight, NULL) AS U,
         IF(IFNULL(NULLIF(i.GenericMaterialType, ''), mt.GenericMaterialType) = '20', i.IsotopeWeight, NULL) AS U235,
         IF(IFNULL(NULLIF(i.GenericMaterialType, ''), mt.GenericMaterialType) = '81', e.ElementWeight, NULL) AS N,
         IF(IFNULL(NULLIF(i.GenericMaterialType, ''), mt.GenericMaterialType) = '10', e.ElementWeight, NULL) AS D,
         IF(IFNULL(NULLIF(i.GenericMaterialType, ''), mt.GenericMaterialType) = '50', e.ElementWeight, NULL) AS P,
         IF(IFNULL(NULLIF(i.GenericMaterialType, ''), mt.GenericMaterialType) = '88', e.ElementWeight, NULL) AS T,
         rf.IAEACountry AS CC, rf.IAEAMBA AS MBA, rs.IAEACountry AS FromCC, rr.IAEACountry AS ToCC, rs.IAEAMBA AS FromMBA, rr.IAEAMBA AS ToMBA
  FROM [TransferSeries] ts JOIN [TransactionHeader] th ON th.SeriesID = ts.SeriesID
  LEFT JOIN [TransactionProcess] p ON p.ProcessID = (SELECT MAX(x.ProcessID) FROM [TransactionProcess] x WHERE x.VersionID = th.VersionID)
  JOIN [TransactionMaterial] m ON m.VersionID = th.VersionID
  LEFT JOIN [TransactionElement] e ON e.MaterialID = m.MaterialID
  LEFT JOIN [TransactionIsotope] i ON i.ElementID = e.ElementID
  LEFT JOIN [MaterialType] mt ON mt.MaterialType = i.MaterialType
  LEFT JOIN [RIS] rf ON rf.RIS = IF(ts.ShipperRIS = p.RIS, ts.ShipperRIS, ts.ReceiverRIS)
  LEFT JOIN [RIS] rs ON rs.RIS = ts.ShipperRIS LEFT JOIN [RIS] rr ON rr.RIS = ts.ReceiverRIS
  WHERE (v_kind = '207' OR ts.ShipperRIS = v_ris OR ts.ReceiverRIS = v_ris)
    AND (StartDate IS NULL OR th.ActivityDate >= DATE(StartDate)) AND (EndDate IS NULL OR th.ActivityDate < DATE(EndDate) + INTERVAL 1 DAY)
    AND NOT EXISTS (SELECT 1 FROM [IAEA2015Exclusion] x WHERE x.VersionID = th.VersionID AND x.ReportType = v_kind
                    AND (v_kind = '207' OR IFNULL(x.IAEARIS, v_ris) = v_ris));
  IF v_kind = '207' THEN
    DELETE g FROM iaea_Gen g JOIN [IAEA207Data] d ON d.VersionID = g.VersionID AND d.MaterialID = g.MaterialID;
  ELSE
    DELETE FROM iaea_Gen WHERE NOT iaea_Gen.RIS <=> v_ris;
    DELETE g FROM iaea_Gen g JOIN [IAEA288Data] d ON d.VersionID = g.VersionID AND d.MaterialID = g.MaterialID AND d.RIS = v_ris;
  END IF;
  SET v_lines = (SELECT COUNT(*) FROM iaea_Gen);
  IF v_lines > 0 THEN
    SET @iaea_key = IFNULL((SELECT MAX(x.k) FROM (SELECT MAX(d.IAEAVersionID) AS k FROM [IAEA207Data] d
                                                  UNION ALL SELECT MAX(d.IAEAVersionID) FROM [IAEA288Data] d) x), 0);
    DROP TEMPORARY TABLE IF EXISTS iaea_GenLines;
    CREATE TEMPORARY TABLE iaea_GenLines AS
    SELECT g.*, ROW_NUMBER() OVER (ORDER BY ActivityDate, TransferNumber, LineNumber) AS EN,
           @iaea_key + ROW_NUMBER() OVER (ORDER BY ActivityDate, TransferNumber, LineNumber) AS IAEAVersionID
    FROM iaea_Gen g;
    SET @iaea_sql = CONCAT('INSERT INTO [IAEA', v_kind, 'Data] (SeriesID, VersionID, MaterialID, IAEAVersionID, ShipperRIS, ReceiverRIS, ',
      'TransferNumber, CorrectionNumber, ActionCode, GeneratedData, UseCode, BatchNumber, MaterialType, CompCode, OwnerCode, KeyMeasurementPoint, ',
      'MeasurementBasis, OtherKeyMeasurementPoint, MeasurementMethod, IAEACompCode, FacilityCompCode, NRCCode, ProcessPeriod, RIS, NumberOfItems, ',
      'ElementWeight, IsotopeWeight, IsotopeWeightPercent, GenericMaterialType, LineNumber, IAEALineNumber, IAEAReportNumber, ActivityDate, ',
      'CaptureDate, NumberOfLines, ConciseNoteFlag, FAC, MBA, RN, RepDate, StartDate, EndDate, EN, EventDate, AccDate, FromFAC, ToFAC, KMP, ',
      'Batch, NumItems, MeasBasis, MeasKMP, MeasMethod, InventoryChangeReport, E, U, U235, N, D, P, T, CC, FromCC, ToCC, FromMBA, ToMBA) ',
      'SELECT SeriesID, VersionID, MaterialID, IAEAVersionID, ShipperRIS, ReceiverRIS, TransferNumber, CorrectionNumber, ActionCode, GeneratedData, ',
      'UseCode, BatchNumber, MaterialType, CompCode, OwnerCode, KeyMeasurementPoint, MeasurementBasis, OtherKeyMeasurementPoint, MeasurementMethod, ',
      'IAEACompCode, FacilityCompCode, NRCCode, ProcessPeriod, RIS, NumberOfItems, ElementWeight, IsotopeWeight, IsotopeWeightPercent, ',
      'GenericMaterialType, LineNumber, EN, @g_n, ActivityDate, CaptureDate, NumberOfLines, ConciseNoteFlag, RIS, MBA, @g_n, @g_date, @g_from, ',
      '@g_to, EN, ActivityDate, CaptureDate, ShipperRIS, ReceiverRIS, KeyMeasurementPoint, BatchNumber, NumberOfItems, MeasurementBasis, ',
      'OtherKeyMeasurementPoint, MeasurementMethod, @g_type, E, U, U235, N, D, P, T, CC, FromCC, ToCC, FromMBA, ToMBA FROM iaea_GenLines');
    SET @g_n = v_n, @g_date = IFNULL(GeneratedDate, NOW()), @g_from = StartDate, @g_to = EndDate, @g_type = ReportType;
    PREPARE iaea_stmt FROM @iaea_sql; EXECUTE iaea_stmt; DEALLOCATE PREPARE iaea_stmt;
    INSERT INTO [IAEA2015ReportNumber] (RIS, NumberOfLines, ReportGroup, ReportNumber, ReportName, TotalLines, ProcessPeriod, DateGenerated,
      BeginDate, EndDate, mnotes)
    VALUES (v_ris, v_lines, ReportType, v_n, ReportType, v_lines, YEAR(IFNULL(EndDate, NOW())) * 100 + MONTH(IFNULL(EndDate, NOW())),
      IFNULL(GeneratedDate, NOW()), StartDate, EndDate, 'generated');
    SET @iaea_sql = CONCAT('SELECT d.* FROM [IAEA', v_kind, 'Data] d WHERE d.IAEAReportNumber = @g_n AND d.IAEAVersionID IN ',
      '(SELECT l.IAEAVersionID FROM iaea_GenLines l) ORDER BY d.EN');
    PREPARE iaea_stmt FROM @iaea_sql; EXECUTE iaea_stmt; DEALLOCATE PREPARE iaea_stmt;
    DROP TEMPORARY TABLE iaea_GenLines;
  END IF;
  DROP TEMPORARY TABLE iaea_Gen;
END //

DELIMITER ;
