-- The transaction jobs' procedures (025 TransactionProcessForm, TransactionCloseForm,
-- TransactionDataGeneration, TransactionDeleteDuplicates; 031 NS_Transaction.Utility; 019
-- NS_Utility.CopyXMLImportFile; the 026 edit, back-reference, compatibility and TR checks through
-- NSDataLogic.FindTransaction); conventions in 000_session.sql.
-- The loaders return the 12 tables NSBusinessLogic.FindTransaction names by position, in the
-- order and shape of Get_TransactionDataAll (852_transaction_edit.sql): TransferSeries,
-- TransactionHeader, TransactionMaterial, TransactionElement, TransactionIsotope,
-- TransactionConciseNotes, TransactionProcess, TransactionProcessDetail,
-- TransactionObligationMaterial, TransactionObligationElement, TransactionObligationIsotope and
-- TransactionErrorCode. A version's key is its series (shipper, receiver, transfer number, fiscal
-- year), correction number and action code.

DELIMITER //

-- The 12 tables of the series in trj_Series and the versions in trj_Versions (both made by the caller).
CREATE PROCEDURE trj_Output()
BEGIN
  -- IsSeriesEditable ('F' once a version is historical) goes with the series: SaveDataSet drops it.
  SELECT s.*, CASE WHEN EXISTS (SELECT 1 FROM [TransactionHeader] h WHERE h.SeriesID = s.SeriesID AND h.Historical = 'T')
    THEN 'F' ELSE 'T' END AS IsSeriesEditable FROM [TransferSeries] s JOIN trj_Series t ON t.SeriesID = s.SeriesID
  ORDER BY s.ShipperRIS, s.ReceiverRIS, s.FiscalYear, s.TransferNumber;
  SELECT h.* FROM [TransactionHeader] h JOIN trj_Versions v ON v.VersionID = h.VersionID ORDER BY h.SeriesID, h.VersionID;
  SELECT m.* FROM [TransactionMaterial] m JOIN trj_Versions v ON v.VersionID = m.VersionID ORDER BY m.VersionID, m.LineNumber, m.MaterialID;
  SELECT e.* FROM [TransactionElement] e JOIN [TransactionMaterial] m ON m.MaterialID = e.MaterialID
  JOIN trj_Versions v ON v.VersionID = m.VersionID ORDER BY e.MaterialID, e.ElementID;
  SELECT i.* FROM [TransactionIsotope] i JOIN [TransactionElement] e ON e.ElementID = i.ElementID
  JOIN [TransactionMaterial] m ON m.MaterialID = e.MaterialID JOIN trj_Versions v ON v.VersionID = m.VersionID ORDER BY i.ElementID, i.IsotopeID;
  SELECT n.* FROM [TransactionConciseNotes] n JOIN trj_Versions v ON v.VersionID = n.VersionID ORDER BY n.VersionID, n.LineNumber;
  SELECT p.* FROM [TransactionProcess] p JOIN trj_Versions v ON v.VersionID = p.VersionID ORDER BY p.VersionID, p.WorkDate DESC, p.RunNumber DESC;
  SELECT d.* FROM [TransactionProcessDetail] d JOIN [TransactionProcess] p ON p.ProcessID = d.ProcessID
  JOIN trj_Versions v ON v.VersionID = p.VersionID ORDER BY d.ProcessID, d.LineNumber, d.ErrorID;
  SELECT o.* FROM [TransactionObligationMaterial] o JOIN trj_Versions v ON v.VersionID = o.VersionID ORDER BY o.VersionID, o.LineNumber;
  SELECT e.* FROM [TransactionObligationElement] e JOIN [TransactionObligationMaterial] o ON o.ObligationID = e.ObligationID
  JOIN trj_Versions v ON v.VersionID = o.VersionID ORDER BY e.ObligationID, e.ElementID;
  SELECT i.* FROM [TransactionObligationIsotope] i JOIN [TransactionObligationElement] e ON e.ElementID = i.ElementID
  JOIN [TransactionObligationMaterial] o ON o.ObligationID = e.ObligationID JOIN trj_Versions v ON v.VersionID = o.VersionID
  ORDER BY i.ElementID, i.IsotopeID;
  SELECT c.* FROM [TransactionErrorCode] c ORDER BY c.ErrorID;
  DROP TEMPORARY TABLE trj_Versions;
  DROP TEMPORARY TABLE trj_Series;
END //

CREATE PROCEDURE trj_Begin()
BEGIN
  DROP TEMPORARY TABLE IF EXISTS trj_Versions;
  CREATE TEMPORARY TABLE trj_Versions (VersionID int PRIMARY KEY, SeriesID int);
  DROP TEMPORARY TABLE IF EXISTS trj_Series;
  CREATE TEMPORARY TABLE trj_Series (SeriesID int PRIMARY KEY);
END //

-- Every version of the series in trj_Series (historical ones only when Historical is 'Y').
CREATE PROCEDURE trj_AllVersionsOfSeries(IN Historical varchar(1))
BEGIN
  INSERT IGNORE INTO trj_Versions (VersionID, SeriesID)
  SELECT h.VersionID, h.SeriesID FROM [TransactionHeader] h
  WHERE h.SeriesID IN (SELECT t.SeriesID FROM trj_Series t)
    AND (Historical = 'Y' OR IFNULL(h.Historical, 'F') <> 'T');
END //

-- Get_TransactionDataEditCheck (TransactionProcessForm.RunEditChecks, which sends the last finished
-- run as PreviousRunNumber and PreviousWorkDate): the versions processed since that run (a process
-- row of a later work day, or of the same day with a higher run number; no work date: any), with
-- their series.
CREATE PROCEDURE Get_TransactionDataEditCheck(IN PreviousRunNumber int, IN PreviousWorkDate datetime)
BEGIN
  CALL trj_Begin();
  INSERT IGNORE INTO trj_Versions (VersionID, SeriesID)
  SELECT h.VersionID, h.SeriesID FROM [TransactionHeader] h
  WHERE EXISTS (SELECT 1 FROM [TransactionProcess] p WHERE p.VersionID = h.VersionID
                  AND (PreviousWorkDate IS NULL OR DATE(p.WorkDate) > DATE(PreviousWorkDate)
                       OR (DATE(p.WorkDate) = DATE(PreviousWorkDate) AND IFNULL(p.RunNumber, 0) > IFNULL(PreviousRunNumber, 0))));
  INSERT IGNORE INTO trj_Series (SeriesID) SELECT DISTINCT v.SeriesID FROM trj_Versions v WHERE v.SeriesID IS NOT NULL;
  CALL trj_Output();
END //

-- Get_TransactionBackReferenceData (TransactionProcessForm.RunBackReference): the versions of the
-- run (RunNumber, processed between StartDate and EndDate, both days whole) and every other version
-- of their series, since back references point at the earlier versions of the same transfer.
-- The Get_TransactionDataAll criteria narrow the run's versions the same way.
CREATE PROCEDURE Get_TransactionBackReferenceData(IN TableName varchar(128), IN DateLastUpdated datetime, IN ServerName varchar(128),
  IN DatabaseName varchar(128), IN ShipperRis varchar(10), IN ReceiverRis varchar(10), IN StartDate datetime, IN EndDate datetime,
  IN RunNumber int, IN GeneratedData varchar(10), IN ExcludeHistoricalData varchar(1), IN MaterialType varchar(10),
  IN GenericMaterialType varchar(10), IN TransferNumber varchar(8), IN FiscalYear int, IN ProcessPeriod int, IN ReturnNoRows varchar(1),
  IN BackReference varchar(1))
BEGIN
  CALL trj_Begin();
  IF IFNULL(ReturnNoRows, 'N') <> 'Y' THEN
    INSERT IGNORE INTO trj_Versions (VersionID, SeriesID)
    SELECT h.VersionID, h.SeriesID FROM [TransactionHeader] h JOIN [TransferSeries] s ON s.SeriesID = h.SeriesID
    WHERE EXISTS (SELECT 1 FROM [TransactionProcess] p WHERE p.VersionID = h.VersionID
                    AND (IFNULL(RunNumber, 0) = 0 OR p.RunNumber = RunNumber)
                    AND (StartDate IS NULL OR p.WorkDate >= DATE(StartDate))
                    AND (EndDate IS NULL OR p.WorkDate < DATE(EndDate) + INTERVAL 1 DAY))
      AND (TRIM(IFNULL(ShipperRis, '')) = '' OR s.ShipperRIS = TRIM(ShipperRis))
      AND (TRIM(IFNULL(ReceiverRis, '')) = '' OR s.ReceiverRIS = TRIM(ReceiverRis))
      AND (TRIM(IFNULL(TransferNumber, '')) = '' OR s.TransferNumber LIKE TRIM(TransferNumber))
      AND (IFNULL(FiscalYear, 0) = 0 OR s.FiscalYear = FiscalYear)
      AND (IFNULL(ProcessPeriod, 0) = 0 OR h.ProcessPeriod = ProcessPeriod)
      AND (IFNULL(GeneratedData, '') = 'G' OR TRIM(IFNULL(h.GeneratedData, '')) = '')
      AND (IFNULL(ExcludeHistoricalData, 'N') <> 'Y' OR IFNULL(h.Historical, 'F') <> 'T')
      AND (TRIM(IFNULL(MaterialType, '')) = '' OR EXISTS (SELECT 1 FROM [TransactionMaterial] m JOIN [TransactionElement] e ON e.MaterialID = m.MaterialID
             JOIN [TransactionIsotope] i ON i.ElementID = e.ElementID WHERE m.VersionID = h.VersionID AND i.MaterialType = TRIM(MaterialType)))
      AND (TRIM(IFNULL(GenericMaterialType, '')) = '' OR EXISTS (SELECT 1 FROM [TransactionMaterial] m JOIN [TransactionElement] e ON e.MaterialID = m.MaterialID
             JOIN [TransactionIsotope] i ON i.ElementID = e.ElementID WHERE m.VersionID = h.VersionID AND i.GenericMaterialType = TRIM(GenericMaterialType)));
    INSERT IGNORE INTO trj_Series (SeriesID) SELECT DISTINCT v.SeriesID FROM trj_Versions v WHERE v.SeriesID IS NOT NULL;
    CALL trj_AllVersionsOfSeries(IF(IFNULL(ExcludeHistoricalData, 'N') = 'Y', 'N', 'Y'));
  END IF;
  CALL trj_Output();
END //

-- Get_TransactionCompatabilityData (RunCompatability of TransactionProcessForm and
-- NS_Transaction.Utility): the series holding a version of the process period, with all their
-- non-historical versions, so each report can be compared with the other side's report.
CREATE PROCEDURE Get_TransactionCompatabilityData(IN TableName varchar(128), IN DateLastUpdated datetime, IN ServerName varchar(128),
  IN DatabaseName varchar(128), IN ProcessPeriod int)
BEGIN
  CALL trj_Begin();
  INSERT IGNORE INTO trj_Series (SeriesID)
  SELECT DISTINCT h.SeriesID FROM [TransactionHeader] h
  WHERE h.SeriesID IS NOT NULL AND IFNULL(h.Historical, 'F') <> 'T'
    AND (IFNULL(ProcessPeriod, 0) = 0 OR h.ProcessPeriod = ProcessPeriod);
  CALL trj_AllVersionsOfSeries('N');
  CALL trj_Output();
END //

-- Get_TransactionTREDData (TransactionProcessForm.RunTRED): the series holding an open version
-- (not historical, not closed) of a process period up to ProcessPeriod, with all their
-- non-historical versions (TransactionTREdits compares the corrections of a series).
CREATE PROCEDURE Get_TransactionTREDData(IN TableName varchar(128), IN DateLastUpdated datetime, IN ServerName varchar(128),
  IN DatabaseName varchar(128), IN ProcessPeriod int)
BEGIN
  CALL trj_Begin();
  INSERT IGNORE INTO trj_Series (SeriesID)
  SELECT DISTINCT h.SeriesID FROM [TransactionHeader] h
  WHERE h.SeriesID IS NOT NULL AND IFNULL(h.Historical, 'F') <> 'T'
    AND IFNULL(h.ProcessPeriodClosed, 0) = 0 AND IFNULL(h.TransactionClosed, 0) = 0
    AND (IFNULL(ProcessPeriod, 0) = 0 OR h.ProcessPeriod <= ProcessPeriod);
  CALL trj_AllVersionsOfSeries('N');
  CALL trj_Output();
END //

-- Get_TransactionImportData (TransactionProcessForm.CheckForDuplicates): compares the imported
-- versions in #work (SeriesID, VersionID, ShipperRIS, ReceiverRIS, TransferNumber, FiscalYear,
-- CorrectionNumber, ProcessCode, ActionCode; one row per version and process) with the stored ones.
-- Result 1, one row per imported version: SeriesID (the stored series of the same shipper,
-- receiver, transfer number and fiscal year, 0 when none), ImportSeriesID, ImportVersionID,
-- VersionID (the stored version of the same key, the latest when several; 0 when none),
-- ProcessCode, and T/F flags: CDHeaderFound (a stored version of the key exists), Historical (that
-- version is historical), Duplicates (as CDHeaderFound: the key is already on file),
-- DuplicateInImportStream (a later imported version has the same key and process code: this one
-- is at the front of the queue), BEDuplicateInImportStream (an earlier imported version has the
-- same key), BEDuplicates (the stored series already holds more than one open version of the key).
-- Results 2-10: the stored rows a C (correction) or D (deletion) replaces or removes, i.e. the
-- found, non-historical version with its materials, elements, isotopes, notes and obligation
-- lines; the series itself only for a D that removes its last version.
CREATE PROCEDURE Get_TransactionImportData()
BEGIN
  DROP TEMPORARY TABLE IF EXISTS trj_Work;
  CREATE TEMPORARY TABLE trj_Work (Ord int NOT NULL AUTO_INCREMENT PRIMARY KEY, ImportSeriesID int, ImportVersionID int,
    ShipperRIS varchar(10), ReceiverRIS varchar(10), TransferNumber varchar(8), FiscalYear int, CorrectionNumber varchar(10),
    ProcessCode varchar(10), ActionCode varchar(10), SeriesID int NOT NULL DEFAULT 0, VersionID int NOT NULL DEFAULT 0,
    StoredCount int NOT NULL DEFAULT 0, Historical char(1) NOT NULL DEFAULT 'F', KEY (ImportVersionID));
  -- the import's order is the order of the rows in #work
  SET @trj_pos = 0;
  DROP TEMPORARY TABLE IF EXISTS trj_Raw;
  CREATE TEMPORARY TABLE trj_Raw AS SELECT (@trj_pos := @trj_pos + 1) AS Pos, w.* FROM `#work` w;
  INSERT INTO trj_Work (ImportSeriesID, ImportVersionID, ShipperRIS, ReceiverRIS, TransferNumber, FiscalYear, CorrectionNumber, ProcessCode, ActionCode)
  SELECT MIN(w.SeriesID), w.VersionID, MIN(TRIM(w.ShipperRIS)), MIN(TRIM(w.ReceiverRIS)), MIN(LPAD(TRIM(w.TransferNumber), 8, '0')),
         MIN(IFNULL(w.FiscalYear, 0)), MIN(TRIM(IFNULL(w.CorrectionNumber, ''))), MIN(TRIM(IFNULL(w.ProcessCode, ''))), MIN(TRIM(IFNULL(w.ActionCode, '')))
  FROM trj_Raw w GROUP BY w.VersionID ORDER BY MIN(w.Pos);
  DROP TEMPORARY TABLE trj_Raw;

  UPDATE trj_Work t SET t.SeriesID = IFNULL((SELECT MAX(s.SeriesID) FROM [TransferSeries] s
    WHERE TRIM(s.ShipperRIS) = t.ShipperRIS AND TRIM(s.ReceiverRIS) = t.ReceiverRIS
      AND LPAD(TRIM(s.TransferNumber), 8, '0') = t.TransferNumber AND (t.FiscalYear = 0 OR s.FiscalYear = t.FiscalYear)), 0);
  UPDATE trj_Work t SET
    t.VersionID = IFNULL((SELECT MAX(h.VersionID) FROM [TransactionHeader] h WHERE h.SeriesID = t.SeriesID
        AND TRIM(IFNULL(h.CorrectionNumber, '')) = t.CorrectionNumber AND TRIM(IFNULL(h.ActionCode, '')) = t.ActionCode), 0),
    t.StoredCount = (SELECT COUNT(*) FROM [TransactionHeader] h WHERE h.SeriesID = t.SeriesID
        AND TRIM(IFNULL(h.CorrectionNumber, '')) = t.CorrectionNumber AND TRIM(IFNULL(h.ActionCode, '')) = t.ActionCode
        AND IFNULL(h.Historical, 'F') <> 'T')
  WHERE t.SeriesID <> 0;
  UPDATE trj_Work t JOIN [TransactionHeader] h ON h.VersionID = t.VersionID
  SET t.Historical = IF(IFNULL(h.Historical, 'F') = 'T', 'T', 'F');

  DROP TEMPORARY TABLE IF EXISTS trj_Work2;
  CREATE TEMPORARY TABLE trj_Work2 AS SELECT * FROM trj_Work;
  SELECT t.SeriesID, t.ImportSeriesID, t.ImportVersionID, t.VersionID, t.ProcessCode,
         IF(t.VersionID <> 0, 'T', 'F') AS CDHeaderFound, t.Historical,
         IF(t.VersionID <> 0, 'T', 'F') AS Duplicates,
         IF(EXISTS (SELECT 1 FROM trj_Work2 u WHERE u.Ord > t.Ord AND u.ShipperRIS = t.ShipperRIS AND u.ReceiverRIS = t.ReceiverRIS
                      AND u.TransferNumber = t.TransferNumber AND u.FiscalYear = t.FiscalYear AND u.CorrectionNumber = t.CorrectionNumber
                      AND u.ActionCode = t.ActionCode AND u.ProcessCode = t.ProcessCode), 'T', 'F') AS DuplicateInImportStream,
         IF(t.StoredCount > 1, 'T', 'F') AS BEDuplicates,
         IF(EXISTS (SELECT 1 FROM trj_Work2 u WHERE u.Ord < t.Ord AND u.ShipperRIS = t.ShipperRIS AND u.ReceiverRIS = t.ReceiverRIS
                      AND u.TransferNumber = t.TransferNumber AND u.FiscalYear = t.FiscalYear AND u.CorrectionNumber = t.CorrectionNumber
                      AND u.ActionCode = t.ActionCode), 'T', 'F') AS BEDuplicateInImportStream
  FROM trj_Work t ORDER BY t.Ord;

  -- the stored rows the C and D versions replace or remove
  CALL trj_Begin();
  INSERT IGNORE INTO trj_Versions (VersionID, SeriesID)
  SELECT t.VersionID, t.SeriesID FROM trj_Work t WHERE t.ProcessCode IN ('C', 'D') AND t.VersionID <> 0 AND t.Historical = 'F';
  INSERT IGNORE INTO trj_Series (SeriesID)
  SELECT DISTINCT t.SeriesID FROM trj_Work t WHERE t.ProcessCode = 'D' AND t.VersionID <> 0 AND t.Historical = 'F'
    AND NOT EXISTS (SELECT 1 FROM [TransactionHeader] h WHERE h.SeriesID = t.SeriesID AND h.VersionID NOT IN (SELECT v.VersionID FROM trj_Versions v));
  SELECT s.* FROM [TransferSeries] s JOIN trj_Series t ON t.SeriesID = s.SeriesID ORDER BY s.SeriesID;
  SELECT h.* FROM [TransactionHeader] h JOIN trj_Versions v ON v.VersionID = h.VersionID ORDER BY h.VersionID;
  SELECT m.* FROM [TransactionMaterial] m JOIN trj_Versions v ON v.VersionID = m.VersionID ORDER BY m.MaterialID;
  SELECT e.* FROM [TransactionElement] e JOIN [TransactionMaterial] m ON m.MaterialID = e.MaterialID
  JOIN trj_Versions v ON v.VersionID = m.VersionID ORDER BY e.ElementID;
  SELECT i.* FROM [TransactionIsotope] i JOIN [TransactionElement] e ON e.ElementID = i.ElementID
  JOIN [TransactionMaterial] m ON m.MaterialID = e.MaterialID JOIN trj_Versions v ON v.VersionID = m.VersionID ORDER BY i.IsotopeID;
  SELECT n.* FROM [TransactionConciseNotes] n JOIN trj_Versions v ON v.VersionID = n.VersionID ORDER BY n.ConciseNotesID;
  SELECT o.* FROM [TransactionObligationMaterial] o JOIN trj_Versions v ON v.VersionID = o.VersionID ORDER BY o.ObligationID;
  SELECT e.* FROM [TransactionObligationElement] e JOIN [TransactionObligationMaterial] o ON o.ObligationID = e.ObligationID
  JOIN trj_Versions v ON v.VersionID = o.VersionID ORDER BY e.ElementID;
  SELECT i.* FROM [TransactionObligationIsotope] i JOIN [TransactionObligationElement] e ON e.ElementID = i.ElementID
  JOIN [TransactionObligationMaterial] o ON o.ObligationID = e.ObligationID JOIN trj_Versions v ON v.VersionID = o.VersionID
  ORDER BY i.IsotopeID;
  DROP TEMPORARY TABLE trj_Versions, trj_Series, trj_Work, trj_Work2;
END //

-- Com_ProcessRun: records a processing run (ProcessRun, read back by Get_ProcessRun) with the
-- program's user and the copied import file.
CREATE PROCEDURE Com_ProcessRun(IN RunNumber int, IN WorkDate datetime, IN RunType varchar(10), IN XMLImportFile varchar(255))
BEGIN
  INSERT INTO [ProcessRun] ([RunNumber], [WorkDate], [RunType], [ImportedBy], [XMLImportFile])
  VALUES (RunNumber, IFNULL(WorkDate, NOW()), RunType, LEFT(AuditUserName(), 50), XMLImportFile);
END //

-- Com_TransactionClosing (TransactionCloseForm): closes the open versions of the process period
-- and earlier ones: ProcessPeriodClosed takes the period the close ran in (yyyymm) and
-- TransactionClosed 1. Get_OpenProcessPeriod then opens the following period.
CREATE PROCEDURE Com_TransactionClosing(IN ProcessPeriod int, IN ProcessPeriodClosed int)
BEGIN
  UPDATE [TransactionHeader] h
  SET h.ProcessPeriodClosed = IFNULL(NULLIF(ProcessPeriodClosed, 0), YEAR(NOW()) * 100 + MONTH(NOW())), h.TransactionClosed = 1
  WHERE h.ProcessPeriod <= ProcessPeriod AND IFNULL(h.ProcessPeriodClosed, 0) = 0;
  SELECT ROW_COUNT() AS ClosedVersions;
END //

-- Removes a version with everything below it (materials, elements, isotopes, notes, processes,
-- process details, obligation lines).
CREATE PROCEDURE trj_DeleteVersions()
BEGIN
  -- trj_Del (VersionID) is made by the caller
  DELETE d FROM [TransactionProcessDetail] d JOIN [TransactionProcess] p ON p.ProcessID = d.ProcessID JOIN trj_Del x ON x.VersionID = p.VersionID;
  DELETE p FROM [TransactionProcess] p JOIN trj_Del x ON x.VersionID = p.VersionID;
  DELETE i FROM [TransactionIsotope] i JOIN [TransactionElement] e ON e.ElementID = i.ElementID
    JOIN [TransactionMaterial] m ON m.MaterialID = e.MaterialID JOIN trj_Del x ON x.VersionID = m.VersionID;
  DELETE e FROM [TransactionElement] e JOIN [TransactionMaterial] m ON m.MaterialID = e.MaterialID JOIN trj_Del x ON x.VersionID = m.VersionID;
  DELETE m FROM [TransactionMaterial] m JOIN trj_Del x ON x.VersionID = m.VersionID;
  DELETE n FROM [TransactionConciseNotes] n JOIN trj_Del x ON x.VersionID = n.VersionID;
  DELETE i FROM [TransactionObligationIsotope] i JOIN [TransactionObligationElement] e ON e.ElementID = i.ElementID
    JOIN [TransactionObligationMaterial] o ON o.ObligationID = e.ObligationID JOIN trj_Del x ON x.VersionID = o.VersionID;
  DELETE e FROM [TransactionObligationElement] e JOIN [TransactionObligationMaterial] o ON o.ObligationID = e.ObligationID
    JOIN trj_Del x ON x.VersionID = o.VersionID;
  DELETE o FROM [TransactionObligationMaterial] o JOIN trj_Del x ON x.VersionID = o.VersionID;
  DELETE h FROM [TransactionHeader] h JOIN trj_Del x ON x.VersionID = h.VersionID;
END //

-- Com_TransactionDeleteDups (TRANSDELOPENDUPS): of the open versions (not closed, not historical)
-- that repeat a key, only the latest (highest VersionID) stays; the earlier ones are deleted
-- with everything below them. Returns the versions deleted.
CREATE PROCEDURE Com_TransactionDeleteDups()
BEGIN
  DROP TEMPORARY TABLE IF EXISTS trj_Open;
  CREATE TEMPORARY TABLE trj_Open AS
  SELECT h.VersionID, h.SeriesID, TRIM(IFNULL(h.CorrectionNumber, '')) AS CorrectionNumber, TRIM(IFNULL(h.ActionCode, '')) AS ActionCode
  FROM [TransactionHeader] h
  WHERE IFNULL(h.ProcessPeriodClosed, 0) = 0 AND IFNULL(h.TransactionClosed, 0) = 0 AND IFNULL(h.Historical, 'F') <> 'T';
  DROP TEMPORARY TABLE IF EXISTS trj_Open2;
  CREATE TEMPORARY TABLE trj_Open2 AS SELECT * FROM trj_Open;
  DROP TEMPORARY TABLE IF EXISTS trj_Del;
  CREATE TEMPORARY TABLE trj_Del (VersionID int PRIMARY KEY)
  SELECT o.VersionID FROM trj_Open o
  WHERE EXISTS (SELECT 1 FROM trj_Open2 l WHERE l.SeriesID = o.SeriesID AND l.CorrectionNumber = o.CorrectionNumber
                  AND l.ActionCode = o.ActionCode AND l.VersionID > o.VersionID);
  SELECT s.ShipperRIS, s.ReceiverRIS, s.TransferNumber, s.FiscalYear, h.CorrectionNumber, h.ActionCode, h.VersionID, h.ProcessPeriod
  FROM trj_Del x JOIN [TransactionHeader] h ON h.VersionID = x.VersionID LEFT JOIN [TransferSeries] s ON s.SeriesID = h.SeriesID
  ORDER BY s.ShipperRIS, s.ReceiverRIS, s.TransferNumber, h.VersionID;
  CALL trj_DeleteVersions();
  DROP TEMPORARY TABLE trj_Open, trj_Open2, trj_Del;
END //

-- Com_Datagen (TransactionCloseForm after the close; TRANSDATAGEN "Inventory Data Generation"):
-- builds each facility's inventory at the end of the process period (yyyymm) from its latest
-- earlier inventory and the transfers since: the lines of that inventory (by project, owner code,
-- comp code and material type), plus what the latest version with material lines of each transfer
-- of a later process period up to this one brought in (receiver) and less what it sent out (shipper). Generated,
-- historical and deleted ('D' action) versions do not count. RIS blank: every facility with an
-- inventory or transfer. Updatetables 'Y' stores the result as a generated inventory
-- (GeneratedData 'G', replacing one generated before for that facility and day); the lines are
-- returned in any case.
CREATE PROCEDURE Com_Datagen(IN RIS varchar(10), IN ProcessPeriod int, IN Updatetables varchar(1))
BEGIN
  DECLARE periodEnd date;
  DECLARE baseMaterial int;
  DECLARE baseElement int;
  DECLARE baseIsotope int;
  IF IFNULL(ProcessPeriod, 0) < 190001 THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Com_Datagen: a process period (yyyymm) is required';
  END IF;
  SET periodEnd = LAST_DAY(STR_TO_DATE(CONCAT(ProcessPeriod, '01'), '%Y%m%d'));

  DROP TEMPORARY TABLE IF EXISTS dg_Facility;
  CREATE TEMPORARY TABLE dg_Facility (RIS varchar(10) PRIMARY KEY, BasePeriodID int, BasePeriod int NOT NULL DEFAULT 0);
  INSERT IGNORE INTO dg_Facility (RIS)
  SELECT r.RIS FROM [InventoryReportDate] r WHERE r.InventoryDate <= periodEnd AND (TRIM(IFNULL(RIS, '')) = '' OR r.RIS = TRIM(RIS))
  UNION SELECT s.ShipperRIS FROM [TransferSeries] s WHERE TRIM(IFNULL(RIS, '')) = '' OR s.ShipperRIS = TRIM(RIS)
  UNION SELECT s.ReceiverRIS FROM [TransferSeries] s WHERE TRIM(IFNULL(RIS, '')) = '' OR s.ReceiverRIS = TRIM(RIS);
  DELETE FROM dg_Facility WHERE TRIM(IFNULL(dg_Facility.RIS, '')) = '';
  -- the latest inventory before the period's end (a generated one for this day is replaced)
  UPDATE dg_Facility f SET f.BasePeriodID = (SELECT r.InventoryPeriodID FROM [InventoryReportDate] r
      WHERE r.RIS = f.RIS AND (r.InventoryDate < periodEnd OR (r.InventoryDate < periodEnd + INTERVAL 1 DAY AND TRIM(IFNULL(r.GeneratedData, '')) = ''))
      ORDER BY r.InventoryDate DESC, (TRIM(IFNULL(r.GeneratedData, '')) = '') DESC, r.InventoryPeriodID DESC LIMIT 1);
  UPDATE dg_Facility f JOIN [InventoryReportDate] r ON r.InventoryPeriodID = f.BasePeriodID
  SET f.BasePeriod = YEAR(r.InventoryDate) * 100 + MONTH(r.InventoryDate);

  DROP TEMPORARY TABLE IF EXISTS dg_Lines;
  CREATE TEMPORARY TABLE dg_Lines (RIS varchar(10), Project varchar(20), OwnerCode varchar(10), CompCode varchar(10),
    MaterialType varchar(10), GenericMaterialType varchar(10), ElementWeight double, IsotopeWeight double);
  INSERT INTO dg_Lines
  SELECT f.RIS, IFNULL(m.Project, ''), IFNULL(m.OwnerCode, ''), IFNULL(m.CompCode, ''), IFNULL(i.MaterialType, ''),
         IFNULL(i.GenericMaterialType, ''), IFNULL(e.ElementWeight, 0), IFNULL(i.IsotopeWeight, 0)
  FROM dg_Facility f JOIN [InventoryMaterial] m ON m.InventoryPeriodID = f.BasePeriodID
  JOIN [InventoryElement] e ON e.MaterialID = m.MaterialID JOIN [InventoryIsotope] i ON i.ElementID = e.ElementID;
  -- the latest counted version of each transfer of the facility after its base inventory
  DROP TEMPORARY TABLE IF EXISTS dg_Versions;
  CREATE TEMPORARY TABLE dg_Versions (VersionID int, RIS varchar(10), Sign int, PRIMARY KEY (VersionID, RIS));
  INSERT IGNORE INTO dg_Versions (VersionID, RIS, Sign)
  SELECT h.VersionID, f.RIS, IF(s.ReceiverRIS = f.RIS, 1, -1)
  FROM dg_Facility f JOIN [TransferSeries] s ON (s.ShipperRIS = f.RIS OR s.ReceiverRIS = f.RIS) AND s.ShipperRIS <> s.ReceiverRIS
  JOIN [TransactionHeader] h ON h.VersionID = (SELECT MAX(h2.VersionID) FROM [TransactionHeader] h2 WHERE h2.SeriesID = s.SeriesID
        AND TRIM(IFNULL(h2.GeneratedData, '')) = '' AND IFNULL(h2.Historical, 'F') <> 'T'
        AND EXISTS (SELECT 1 FROM [TransactionMaterial] m2 WHERE m2.VersionID = h2.VersionID))
  WHERE h.ProcessPeriod > f.BasePeriod AND h.ProcessPeriod <= ProcessPeriod AND IFNULL(TRIM(h.ActionCode), '') <> 'D';
  INSERT INTO dg_Lines
  SELECT v.RIS, IFNULL(IF(v.Sign > 0 AND IFNULL(m.ToProject, '') <> '', m.ToProject, m.Project), ''), IFNULL(m.OwnerCode, ''),
         IFNULL(IF(v.Sign > 0 AND IFNULL(m.ToCompCode, '') <> '', m.ToCompCode, m.CompCode), ''), IFNULL(i.MaterialType, ''),
         IFNULL(i.GenericMaterialType, ''), v.Sign * IFNULL(e.ElementWeight, 0), v.Sign * IFNULL(i.IsotopeWeight, 0)
  FROM dg_Versions v JOIN [TransactionMaterial] m ON m.VersionID = v.VersionID
  JOIN [TransactionElement] e ON e.MaterialID = m.MaterialID JOIN [TransactionIsotope] i ON i.ElementID = e.ElementID;

  DROP TEMPORARY TABLE IF EXISTS dg_Result;
  CREATE TEMPORARY TABLE dg_Result AS
  SELECT l.RIS, periodEnd AS InventoryDate, l.Project, l.OwnerCode, l.CompCode, l.MaterialType, l.GenericMaterialType,
         ROUND(SUM(l.ElementWeight), 7) AS ElementWeight, ROUND(SUM(l.IsotopeWeight), 7) AS IsotopeWeight,
         ROW_NUMBER() OVER (ORDER BY l.RIS, l.MaterialType, l.Project, l.OwnerCode, l.CompCode) AS Seq,
         ROW_NUMBER() OVER (PARTITION BY l.RIS ORDER BY l.MaterialType, l.Project, l.OwnerCode, l.CompCode) AS SequenceNumber
  FROM dg_Lines l
  GROUP BY l.RIS, l.Project, l.OwnerCode, l.CompCode, l.MaterialType, l.GenericMaterialType
  HAVING ROUND(SUM(l.ElementWeight), 7) <> 0 OR ROUND(SUM(l.IsotopeWeight), 7) <> 0;

  IF IFNULL(Updatetables, 'N') = 'Y' THEN
    DROP TEMPORARY TABLE IF EXISTS dg_Old;
    CREATE TEMPORARY TABLE dg_Old (InventoryPeriodID int PRIMARY KEY)
    SELECT r.InventoryPeriodID FROM [InventoryReportDate] r JOIN dg_Facility f ON f.RIS = r.RIS
    WHERE r.InventoryDate >= periodEnd AND r.InventoryDate < periodEnd + INTERVAL 1 DAY AND TRIM(IFNULL(r.GeneratedData, '')) = 'G';
    DELETE i FROM [InventoryIsotope] i JOIN [InventoryElement] e ON e.ElementID = i.ElementID
      JOIN [InventoryMaterial] m ON m.MaterialID = e.MaterialID JOIN dg_Old o ON o.InventoryPeriodID = m.InventoryPeriodID;
    DELETE e FROM [InventoryElement] e JOIN [InventoryMaterial] m ON m.MaterialID = e.MaterialID JOIN dg_Old o ON o.InventoryPeriodID = m.InventoryPeriodID;
    DELETE m FROM [InventoryMaterial] m JOIN dg_Old o ON o.InventoryPeriodID = m.InventoryPeriodID;
    DELETE r FROM [InventoryReportDate] r JOIN dg_Old o ON o.InventoryPeriodID = r.InventoryPeriodID;
    DROP TEMPORARY TABLE dg_Old;

    INSERT INTO [InventoryReportDate] ([RIS], [GeneratedData], [InventoryDate])
    SELECT DISTINCT d.RIS, 'G', periodEnd FROM dg_Result d;
    SET baseMaterial = (SELECT IFNULL(MAX(m.MaterialID), 0) FROM [InventoryMaterial] m);
    SET baseElement = (SELECT IFNULL(MAX(e.ElementID), 0) FROM [InventoryElement] e);
    SET baseIsotope = (SELECT IFNULL(MAX(i.IsotopeID), 0) FROM [InventoryIsotope] i);
    INSERT INTO [InventoryMaterial] ([MaterialID], [InventoryPeriodID], [Project], [OwnerCode], [CompCode], [SequenceNumber], [NumberOfItems])
    SELECT baseMaterial + d.Seq, (SELECT MAX(r.InventoryPeriodID) FROM [InventoryReportDate] r WHERE r.RIS = d.RIS AND r.InventoryDate = periodEnd
                                    AND r.GeneratedData = 'G'), NULLIF(d.Project, ''), NULLIF(d.OwnerCode, ''), NULLIF(d.CompCode, ''), d.SequenceNumber, 0
    FROM dg_Result d;
    INSERT INTO [InventoryElement] ([ElementID], [MaterialID], [ElementWeight])
    SELECT baseElement + d.Seq, baseMaterial + d.Seq, d.ElementWeight FROM dg_Result d;
    INSERT INTO [InventoryIsotope] ([IsotopeID], [ElementID], [MaterialType], [GenericMaterialType], [IsotopeWeight])
    SELECT baseIsotope + d.Seq, baseElement + d.Seq, NULLIF(d.MaterialType, ''), NULLIF(d.GenericMaterialType, ''), d.IsotopeWeight FROM dg_Result d;
  END IF;

  SELECT d.RIS, d.InventoryDate, d.SequenceNumber, d.Project, d.OwnerCode, d.CompCode, d.MaterialType, d.GenericMaterialType,
         d.ElementWeight, d.IsotopeWeight
  FROM dg_Result d ORDER BY d.RIS, d.SequenceNumber;
  DROP TEMPORARY TABLE dg_Facility, dg_Lines, dg_Versions, dg_Result;
END //

-- Com_ObligationSummary (TRANSOBLSUM): the obligation balance moved in a process period: for each
-- country of obligation, facility and material type, the obligated weights received less those
-- shipped by the latest version with obligation lines of each transfer of the period (generated, historical
-- and deleted versions left out).
CREATE PROCEDURE Com_ObligationSummary(IN ProcessPeriod int)
BEGIN
  SELECT ProcessPeriod AS ProcessPeriod, x.CountryOfObligation, x.RIS, x.MaterialType,
         ROUND(SUM(x.Sign * x.ElementWeight), 7) AS ElementWeight, ROUND(SUM(x.Sign * x.IsotopeWeight), 7) AS IsotopeWeight,
         COUNT(DISTINCT x.VersionID) AS Transactions
  FROM (SELECT o.CountryOfObligation, f.RIS, f.Sign, h.VersionID, IFNULL(i.MaterialType, '') AS MaterialType,
               IFNULL(e.ElementWeight, 0) AS ElementWeight, IFNULL(i.IsotopeWeight, 0) AS IsotopeWeight
        FROM [TransferSeries] s
        JOIN [TransactionHeader] h ON h.VersionID = (SELECT MAX(h2.VersionID) FROM [TransactionHeader] h2 WHERE h2.SeriesID = s.SeriesID
              AND TRIM(IFNULL(h2.GeneratedData, '')) = '' AND IFNULL(h2.Historical, 'F') <> 'T'
              AND EXISTS (SELECT 1 FROM [TransactionObligationMaterial] o2 WHERE o2.VersionID = h2.VersionID))
        JOIN (SELECT s2.SeriesID, s2.ReceiverRIS AS RIS, 1 AS Sign FROM [TransferSeries] s2
              UNION ALL SELECT s3.SeriesID, s3.ShipperRIS, -1 FROM [TransferSeries] s3) f ON f.SeriesID = s.SeriesID
        JOIN [TransactionObligationMaterial] o ON o.VersionID = h.VersionID
        LEFT JOIN [TransactionObligationElement] e ON e.ObligationID = o.ObligationID
        LEFT JOIN [TransactionObligationIsotope] i ON i.ElementID = e.ElementID
        WHERE h.ProcessPeriod = ProcessPeriod AND IFNULL(TRIM(h.ActionCode), '') <> 'D') x
  GROUP BY x.CountryOfObligation, x.RIS, x.MaterialType
  ORDER BY x.CountryOfObligation, x.RIS, x.MaterialType;
END //

-- Get_RISMaterialTypeTransaction (026 TransactionRulesBase.IsRISMaterialTypeTransactionValid): IsValid 'Y' when the facility may report the
-- material type in transactions: the pair is listed in RISMaterialTypeTransaction, or the facility has no list
-- there (nothing restricted); else 'N'.
CREATE PROCEDURE Get_RISMaterialTypeTransaction(IN RIS varchar(10), IN MaterialType varchar(10), INOUT IsValid char(1))
BEGIN
  SET IsValid = IF(EXISTS (SELECT 1 FROM [RISMaterialTypeTransaction] a WHERE a.RIS = TRIM(RIS) AND a.MaterialType = TRIM(MaterialType))
                   OR NOT EXISTS (SELECT 1 FROM [RISMaterialTypeTransaction] a WHERE a.RIS = TRIM(RIS)), 'Y', 'N');
END //

-- Get_TransactionHistorical (031 TransferSeries IsSeriesEditable): the number of historical
-- versions of the series in Count; a series with any is not editable.
CREATE PROCEDURE Get_TransactionHistorical(IN SeriesID int, INOUT Count int)
BEGIN
  SET Count = (SELECT COUNT(*) FROM [TransactionHeader] h WHERE h.SeriesID = SeriesID AND IFNULL(h.Historical, 'F') = 'T');
END //

DELIMITER ;
