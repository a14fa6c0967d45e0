-- Transaction edit screen (025 TransactionForm) through NSDataLogic FindTransaction, and the
-- last-used transfer number of its Last Transfer # button; conventions in 000_session.sql.
-- NSBusinessLogic names the result sets by position, so they come in the order given.
-- A text criterion that is NULL or blank matches every row, a number 0 or NULL likewise.

DELIMITER //

-- Get_TransactionDataAll: the transfer series of the shipper, receiver, transfer number (a %
-- makes it a pattern) and fiscal year given, with those of their transaction versions that match
-- the header criteria: process period, run (a process row of that run), material and generic
-- material type (an isotope of that type), GeneratedData ('G' includes generated versions) and
-- ExcludeHistoricalData ('Y' leaves out historical versions). A series is kept when a version
-- matches or it has no version yet. StartDate and EndDate do not narrow the search: the screens
-- send the moment of the search for both. Then the versions' materials, elements, isotopes,
-- notes, processes, process details, obligation materials, elements and isotopes, and the error
-- codes (12 tables). ReturnNoRows 'Y' gives the shapes only.
CREATE PROCEDURE Get_TransactionDataAll(IN TableName varchar(128), IN DateLastUpdated datetime, IN ServerName varchar(128),
  IN DatabaseName varchar(128), IN ShipperRis varchar(10), IN ReceiverRis varchar(10), IN StartDate datetime, IN EndDate datetime,
  IN RunNumber int, IN GeneratedData varchar(10), IN ExcludeHistoricalData varchar(1), IN MaterialType varchar(10),
  IN GenericMaterialType varchar(10), IN TransferNumber varchar(8), IN FiscalYear int, IN ProcessPeriod int, IN ReturnNoRows varchar(1))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS tre_Versions;
  CREATE TEMPORARY TABLE tre_Versions (VersionID int PRIMARY KEY, SeriesID int);
  DROP TEMPORARY TABLE IF EXISTS tre_Series;
  CREATE TEMPORARY TABLE tre_Series (SeriesID int PRIMARY KEY);
  IF IFNULL(ReturnNoRows, 'N') <> 'Y' THEN
    INSERT INTO tre_Versions (VersionID, SeriesID)
    SELECT h.VersionID, h.SeriesID FROM [TransactionHeader] h
    WHERE (IFNULL(ProcessPeriod, 0) = 0 OR h.ProcessPeriod = ProcessPeriod)
      AND (IFNULL(GeneratedData, '') = 'G' OR TRIM(IFNULL(h.GeneratedData, '')) = '')
      AND (IFNULL(ExcludeHistoricalData, 'N') <> 'Y' OR IFNULL(h.Historical, 'F') <> 'T')
      AND (IFNULL(RunNumber, 0) = 0 OR EXISTS (SELECT 1 FROM [TransactionProcess] p WHERE p.VersionID = h.VersionID AND p.RunNumber = RunNumber))
      AND (TRIM(IFNULL(MaterialType, '')) = '' OR EXISTS (SELECT 1 FROM [TransactionMaterial] m JOIN [TransactionElement] e ON e.MaterialID = m.MaterialID
             JOIN [TransactionIsotope] i ON i.ElementID = e.ElementID WHERE m.VersionID = h.VersionID AND i.MaterialType = TRIM(MaterialType)))
      AND (TRIM(IFNULL(GenericMaterialType, '')) = '' OR EXISTS (SELECT 1 FROM [TransactionMaterial] m JOIN [TransactionElement] e ON e.MaterialID = m.MaterialID
             JOIN [TransactionIsotope] i ON i.ElementID = e.ElementID WHERE m.VersionID = h.VersionID AND i.GenericMaterialType = TRIM(GenericMaterialType)));

    INSERT INTO tre_Series (SeriesID)
    SELECT s.SeriesID FROM [TransferSeries] s
    WHERE (TRIM(IFNULL(ShipperRis, '')) = '' OR s.ShipperRIS = TRIM(ShipperRis))
      AND (TRIM(IFNULL(ReceiverRis, '')) = '' OR s.ReceiverRIS = TRIM(ReceiverRis))
      AND (TRIM(IFNULL(TransferNumber, '')) = '' OR s.TransferNumber LIKE TRIM(TransferNumber))
      AND (IFNULL(FiscalYear, 0) = 0 OR s.FiscalYear = FiscalYear)
      AND (s.SeriesID IN (SELECT v.SeriesID FROM tre_Versions v)
           OR NOT EXISTS (SELECT 1 FROM [TransactionHeader] h WHERE h.SeriesID = s.SeriesID));
    DELETE FROM tre_Versions WHERE tre_Versions.SeriesID NOT IN (SELECT ts.SeriesID FROM tre_Series ts);
  END IF;

  -- IsSeriesEditable ('F' once a version is historical) goes with the series: SaveDataSet drops it.
  SELECT s.*, CASE WHEN EXISTS (SELECT 1 FROM [TransactionHeader] h WHERE h.SeriesID = s.SeriesID AND h.Historical = 'T')
    THEN 'F' ELSE 'T' END AS IsSeriesEditable FROM [TransferSeries] s JOIN tre_Series t ON t.SeriesID = s.SeriesID
  ORDER BY s.ShipperRIS, s.ReceiverRIS, s.FiscalYear, s.TransferNumber;
  SELECT h.* FROM [TransactionHeader] h JOIN tre_Versions v ON v.VersionID = h.VersionID ORDER BY h.SeriesID, h.VersionID;
  SELECT m.* FROM [TransactionMaterial] m JOIN tre_Versions v ON v.VersionID = m.VersionID ORDER BY m.VersionID, m.LineNumber, m.MaterialID;
  SELECT e.* FROM [TransactionElement] e JOIN [TransactionMaterial] m ON m.MaterialID = e.MaterialID
  JOIN tre_Versions v ON v.VersionID = m.VersionID ORDER BY e.MaterialID, e.ElementID;
  SELECT i.* FROM [TransactionIsotope] i JOIN [TransactionElement] e ON e.ElementID = i.ElementID
  JOIN [TransactionMaterial] m ON m.MaterialID = e.MaterialID JOIN tre_Versions v ON v.VersionID = m.VersionID ORDER BY i.ElementID, i.IsotopeID;
  SELECT n.* FROM [TransactionConciseNotes] n JOIN tre_Versions v ON v.VersionID = n.VersionID ORDER BY n.VersionID, n.LineNumber;
  SELECT p.* FROM [TransactionProcess] p JOIN tre_Versions v ON v.VersionID = p.VersionID ORDER BY p.VersionID, p.WorkDate DESC, p.RunNumber DESC;
  SELECT d.* FROM [TransactionProcessDetail] d JOIN [TransactionProcess] p ON p.ProcessID = d.ProcessID
  JOIN tre_Versions v ON v.VersionID = p.VersionID ORDER BY d.ProcessID, d.LineNumber, d.ErrorID;
  SELECT o.* FROM [TransactionObligationMaterial] o JOIN tre_Versions v ON v.VersionID = o.VersionID ORDER BY o.VersionID, o.LineNumber;
  SELECT e.* FROM [TransactionObligationElement] e JOIN [TransactionObligationMaterial] o ON o.ObligationID = e.ObligationID
  JOIN tre_Versions v ON v.VersionID = o.VersionID ORDER BY e.ObligationID, e.ElementID;
  SELECT i.* FROM [TransactionObligationIsotope] i JOIN [TransactionObligationElement] e ON e.ElementID = i.ElementID
  JOIN [TransactionObligationMaterial] o ON o.ObligationID = e.ObligationID JOIN tre_Versions v ON v.VersionID = o.VersionID
  ORDER BY i.ElementID, i.IsotopeID;
  SELECT c.* FROM [TransactionErrorCode] c ORDER BY c.ErrorID;
  DROP TEMPORARY TABLE tre_Versions;
  DROP TEMPORARY TABLE tre_Series;
END //

-- Get_MaxTransferNumber: the highest transfer number used between the shipper and receiver given
-- (blank: any), in the live series or, with Audit 'Y', in the audited ones; '' when none.
CREATE PROCEDURE Get_MaxTransferNumber(IN ShipperRIS varchar(10), IN ReceiverRIS varchar(10), INOUT TransferNumber varchar(8), IN Audit varchar(1))
BEGIN
  IF IFNULL(Audit, 'N') = 'Y' THEN
    SET TransferNumber = (SELECT IFNULL(MAX(s.TransferNumber), '') FROM [Audit_TransferSeries] s
    WHERE (TRIM(IFNULL(ShipperRIS, '')) = '' OR s.ShipperRIS = TRIM(ShipperRIS))
      AND (TRIM(IFNULL(ReceiverRIS, '')) = '' OR s.ReceiverRIS = TRIM(ReceiverRIS)));
  ELSE
    SET TransferNumber = (SELECT IFNULL(MAX(s.TransferNumber), '') FROM [TransferSeries] s
    WHERE (TRIM(IFNULL(ShipperRIS, '')) = '' OR s.ShipperRIS = TRIM(ShipperRIS))
      AND (TRIM(IFNULL(ReceiverRIS, '')) = '' OR s.ReceiverRIS = TRIM(ReceiverRIS)));
  END IF;
END //

DELIMITER ;
