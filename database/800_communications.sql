-- Communications procedures (025 CommunicationsForm, 012 ComHeader.Collection via NSDataLogic
-- FindCommunications), in MariaDB SQL; conventions in 000_session.sql.
-- A text criterion that is NULL, empty or a single space (the form sends " " for "any") matches
-- every row. Transaction lines are TransactionMaterial rows with their element and isotope
-- weights; obligations are TransactionObligationMaterial rows with theirs.

DELIMITER //

-- Text criterion test: blank means any.
CREATE FUNCTION com_Any(criterion varchar(255)) RETURNS int DETERMINISTIC
BEGIN
  RETURN criterion IS NULL OR TRIM(criterion) = '';
END //

-- Serial number bound test: numeric serials compare as numbers, others as text.
CREATE FUNCTION com_SerialCompare(serial varchar(50), bound varchar(50)) RETURNS int DETERMINISTIC
BEGIN
  IF serial REGEXP '^[0-9]+$' AND TRIM(bound) REGEXP '^[0-9]+$' THEN
    RETURN SIGN(CAST(serial AS decimal(30)) - CAST(TRIM(bound) AS decimal(30)));
  END IF;
  RETURN SIGN(STRCMP(serial, TRIM(bound)));
END //

-- FindCommunications: the headers whose serial number, activity date and capture date (A or B)
-- fall in the given ranges (each bound optional), then every table in ComHeader.Collection's
-- TableNames for those headers, in that order. ReturnNoRows 'Y' gives the table shapes only.
CREATE PROCEDURE Get_CommunicationsDataAll(IN TableName varchar(128), IN DateLastUpdated datetime, IN ServerName varchar(128),
  IN DatabaseName varchar(128), IN SerialNumberFrom varchar(50), IN SerialNumberTo varchar(50), IN ActivityStartDate datetime,
  IN ActivityEndDate datetime, IN CaptureStartDate datetime, IN CaptureEndDate datetime, IN ReturnNoRows varchar(1))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS com_Headers;
  CREATE TEMPORARY TABLE com_Headers (HeaderId int PRIMARY KEY);
  IF IFNULL(ReturnNoRows, 'N') <> 'Y' THEN
    INSERT INTO com_Headers (HeaderId)
    SELECT h.HeaderId FROM [ComHeader] h
    WHERE (com_Any(SerialNumberFrom) OR com_SerialCompare(h.SerialNumber, SerialNumberFrom) >= 0)
      AND (com_Any(SerialNumberTo) OR com_SerialCompare(h.SerialNumber, SerialNumberTo) <= 0)
      AND (ActivityStartDate IS NULL OR h.ActivityDate >= DATE(ActivityStartDate))
      AND (ActivityEndDate IS NULL OR h.ActivityDate < DATE(ActivityEndDate) + INTERVAL 1 DAY)
      AND (CaptureStartDate IS NULL OR h.CaptureDateA >= DATE(CaptureStartDate) OR h.CaptureDateB >= DATE(CaptureStartDate))
      AND (CaptureEndDate IS NULL OR h.CaptureDateA < DATE(CaptureEndDate) + INTERVAL 1 DAY OR h.CaptureDateB < DATE(CaptureEndDate) + INTERVAL 1 DAY);
  END IF;
  SELECT h.* FROM [ComHeader] h JOIN com_Headers s ON s.HeaderId = h.HeaderId ORDER BY h.HeaderId;
  SELECT c.* FROM [ComLinkCom] c JOIN com_Headers s ON s.HeaderId = c.HeaderId ORDER BY c.HeaderId, c.ParentID;
  SELECT c.* FROM [ComLink741Header] c JOIN com_Headers s ON s.HeaderId = c.HeaderId ORDER BY c.Link741HeaderID;
  SELECT c.* FROM [ComLink741Material] c JOIN com_Headers s ON s.HeaderId = c.HeaderId ORDER BY c.VersionID, c.LineNumber;
  SELECT c.* FROM [ComLink741Obligation] c JOIN com_Headers s ON s.HeaderId = c.HeaderId ORDER BY c.VersionID, c.LineNumber;
  SELECT c.* FROM [ComBatch] c JOIN com_Headers s ON s.HeaderId = c.HeaderId ORDER BY c.ComBatchId;
  SELECT c.* FROM [ComMaterial] c JOIN com_Headers s ON s.HeaderId = c.HeaderId ORDER BY c.MaterialID;
  SELECT c.* FROM [ComTransitMatchMass] c JOIN com_Headers s ON s.HeaderId = c.HeaderId;
  SELECT c.* FROM [ComTransitMatchBatch] c JOIN com_Headers s ON s.HeaderId = c.HeaderId;
  SELECT c.* FROM [ComTransitMatchObl] c JOIN com_Headers s ON s.HeaderId = c.HeaderId;
  DROP TEMPORARY TABLE com_Headers;
END //

-- One transaction (series by shipper, receiver and transfer number; version by correction number
-- and action code, blanks matching blanks) for linking under the header HeaderId: its material
-- lines, then its obligation lines, each tagged with that HeaderId.
CREATE PROCEDURE Get_ComTransactions(IN ShipperRIS varchar(10), IN ReceiverRIS varchar(10), IN TransferNumber varchar(8),
  IN CorrectionNumber varchar(10), IN ActionCode varchar(10), IN HeaderId int)
BEGIN
  DROP TEMPORARY TABLE IF EXISTS com_Versions;
  CREATE TEMPORARY TABLE com_Versions (SeriesID int, VersionID int PRIMARY KEY, ActivityDate datetime, ProcessPeriod int);
  INSERT INTO com_Versions
  SELECT th.SeriesID, th.VersionID, th.ActivityDate, th.ProcessPeriod
  FROM [TransferSeries] ts JOIN [TransactionHeader] th ON th.SeriesID = ts.SeriesID
  WHERE ts.ShipperRIS = TRIM(ShipperRIS) AND ts.ReceiverRIS = TRIM(ReceiverRIS) AND ts.TransferNumber = TRIM(TransferNumber)
    AND TRIM(IFNULL(th.CorrectionNumber, '')) = TRIM(IFNULL(CorrectionNumber, ''))
    AND TRIM(IFNULL(th.ActionCode, '')) = TRIM(IFNULL(ActionCode, ''));

  SELECT HeaderId AS [HeaderId], v.SeriesID AS [SeriesId], v.VersionID, m.MaterialID, m.LineNumber, IFNULL(m.BatchNumber, '') AS [BatchNumber],
         IFNULL(i.MaterialType, '') AS [MaterialType], IFNULL(i.GenericMaterialType, '') AS [GenericMaterialType],
         IFNULL(e.ElementWeight, 0) AS [ElementWeight], IFNULL(i.IsotopeWeight, 0) AS [IsotopeWeight],
         IFNULL(i.IsotopeWeightPercent, 0) AS [IsotopeWeightPercent], v.ActivityDate, IFNULL(v.ProcessPeriod, 0) AS [ProcessPeriod]
  FROM com_Versions v JOIN [TransactionMaterial] m ON m.VersionID = v.VersionID
  LEFT JOIN [TransactionElement] e ON e.MaterialID = m.MaterialID
  LEFT JOIN [TransactionIsotope] i ON i.ElementID = e.ElementID
  ORDER BY v.VersionID, m.LineNumber;

  SELECT HeaderId AS [HeaderId], om.VersionID, om.ObligationID, om.LineNumber, IFNULL(om.CountryOfObligation, '') AS [CountryOfObligation],
         IFNULL(oi.MaterialType, '') AS [MaterialType], IFNULL(mt.GenericMaterialType, '') AS [GenericMaterialType],
         IFNULL(oe.ElementWeight, 0) AS [ElementWeight], IFNULL(oi.IsotopeWeight, 0) AS [IsotopeWeight]
  FROM com_Versions v JOIN [TransactionObligationMaterial] om ON om.VersionID = v.VersionID
  LEFT JOIN [TransactionObligationElement] oe ON oe.ObligationID = om.ObligationID
  LEFT JOIN [TransactionObligationIsotope] oi ON oi.ElementID = oe.ElementID
  LEFT JOIN (SELECT mi.MaterialType, MIN(mi.GenericMaterialType) AS GenericMaterialType FROM [TransactionIsotope] mi GROUP BY mi.MaterialType) mt
    ON mt.MaterialType = oi.MaterialType
  ORDER BY om.VersionID, om.LineNumber;
  DROP TEMPORARY TABLE com_Versions;
END //

-- The transaction versions a transit search covers: shipper, receiver, transfer, correction and
-- action code (blank = any) and activity dates from StartDate to EndDate (each optional).
CREATE PROCEDURE com_TransitVersions(IN Shipper varchar(10), IN Receiver varchar(10), IN TransferNumber varchar(8),
  IN CorrectionNumber varchar(10), IN ActionCode varchar(10), IN StartDate datetime, IN EndDate datetime)
BEGIN
  DROP TEMPORARY TABLE IF EXISTS com_Transit;
  CREATE TEMPORARY TABLE com_Transit (SeriesID int, VersionID int PRIMARY KEY, ShipperRIS varchar(10), ReceiverRIS varchar(10),
    TransferNumber varchar(8), CorrectionNumber varchar(10), ActionCode varchar(10), ActivityDate datetime, ProcessPeriod int);
  INSERT INTO com_Transit
  SELECT th.SeriesID, th.VersionID, ts.ShipperRIS, ts.ReceiverRIS, ts.TransferNumber, IFNULL(th.CorrectionNumber, ''),
         IFNULL(th.ActionCode, ''), th.ActivityDate, IFNULL(th.ProcessPeriod, 0)
  FROM [TransferSeries] ts JOIN [TransactionHeader] th ON th.SeriesID = ts.SeriesID
  WHERE (com_Any(Shipper) OR ts.ShipperRIS = TRIM(Shipper))
    AND (com_Any(Receiver) OR ts.ReceiverRIS = TRIM(Receiver))
    AND (com_Any(TransferNumber) OR ts.TransferNumber = TRIM(TransferNumber))
    AND (com_Any(CorrectionNumber) OR th.CorrectionNumber = TRIM(CorrectionNumber))
    AND (com_Any(ActionCode) OR th.ActionCode = TRIM(ActionCode))
    AND (StartDate IS NULL OR th.ActivityDate >= DATE(StartDate))
    AND (EndDate IS NULL OR th.ActivityDate < DATE(EndDate) + INTERVAL 1 DAY);
END //

-- Transit match by mass: every material line of the matching transactions, then the batch view
-- (weights summed per transaction version and material type, with the version's first country
-- of obligation), both tagged with HeaderId.
CREATE PROCEDURE Get_TransitMatchMassAndBatch(IN HeaderId int, IN Shipper varchar(10), IN Receiver varchar(10), IN TransferNumber varchar(8),
  IN CorrectionNumber varchar(10), IN ActionCode varchar(10), IN StartDate datetime, IN EndDate datetime)
BEGIN
  CALL com_TransitVersions(Shipper, Receiver, TransferNumber, CorrectionNumber, ActionCode, StartDate, EndDate);
  DROP TEMPORARY TABLE IF EXISTS com_TransitLines;
  CREATE TEMPORARY TABLE com_TransitLines AS
  SELECT t.ShipperRIS, t.ReceiverRIS, t.TransferNumber, t.CorrectionNumber, t.ActionCode, IFNULL(m.LineNumber, 0) AS LineNumber,
         IFNULL(i.MaterialType, '') AS MaterialType, IFNULL(i.GenericMaterialType, '') AS GenericMaterialType,
         IFNULL(m.BatchNumber, '') AS BatchNumber,
         IFNULL((SELECT MIN(om.CountryOfObligation) FROM [TransactionObligationMaterial] om WHERE om.VersionID = t.VersionID), '') AS CountryOfObligation,
         IFNULL(e.ElementWeight, 0) AS ElementWeight, IFNULL(i.IsotopeWeight, 0) AS IsotopeWeight,
         IFNULL(i.IsotopeWeightPercent, 0) AS IsotopeWeightPercent, t.ActivityDate, t.ProcessPeriod, t.SeriesID AS SeriesId,
         t.VersionID, m.MaterialID AS MaterialId, 0 AS ObligationId, HeaderId AS HeaderId
  FROM com_Transit t JOIN [TransactionMaterial] m ON m.VersionID = t.VersionID
  LEFT JOIN [TransactionElement] e ON e.MaterialID = m.MaterialID
  LEFT JOIN [TransactionIsotope] i ON i.ElementID = e.ElementID;

  SELECT l.* FROM com_TransitLines l ORDER BY l.VersionID, l.LineNumber;
  SELECT l.ShipperRIS, l.ReceiverRIS, l.TransferNumber, l.CorrectionNumber, l.ActionCode, l.MaterialType, MIN(l.CountryOfObligation) AS [CountryOfObligation],
         SUM(l.ElementWeight) AS [ElementWeight], SUM(l.IsotopeWeight) AS [IsotopeWeight], MIN(l.ActivityDate) AS [ActivityDate],
         MIN(l.ProcessPeriod) AS [ProcessPeriod], l.SeriesId, l.VersionID, MIN(l.HeaderId) AS [HeaderId]
  FROM com_TransitLines l
  GROUP BY l.SeriesId, l.VersionID, l.ShipperRIS, l.ReceiverRIS, l.TransferNumber, l.CorrectionNumber, l.ActionCode, l.MaterialType
  ORDER BY l.VersionID, l.MaterialType;
  DROP TEMPORARY TABLE com_TransitLines;
  DROP TEMPORARY TABLE com_Transit;
END //

-- Transit match by obligation: every obligation line of the matching transactions, tagged with
-- HeaderId (the ComTransitMatchObl shape).
CREATE PROCEDURE Get_TransitMatchObls(IN HeaderId int, IN Shipper varchar(10), IN Receiver varchar(10), IN TransferNumber varchar(8),
  IN CorrectionNumber varchar(10), IN ActionCode varchar(10), IN StartDate datetime, IN EndDate datetime)
BEGIN
  CALL com_TransitVersions(Shipper, Receiver, TransferNumber, CorrectionNumber, ActionCode, StartDate, EndDate);
  SELECT t.ShipperRIS, t.ReceiverRIS, t.TransferNumber, t.CorrectionNumber, t.ActionCode, IFNULL(oi.MaterialType, '') AS [MaterialType],
         '' AS [BatchNumber], IFNULL(om.CountryOfObligation, '') AS [CountryOfObligation], IFNULL(oe.ElementWeight, 0) AS [ElementWeight],
         IFNULL(oi.IsotopeWeight, 0) AS [IsotopeWeight], t.ActivityDate, t.ProcessPeriod, t.SeriesID AS [SeriesId], t.VersionID,
         om.ObligationID, HeaderId AS [HeaderId]
  FROM com_Transit t JOIN [TransactionObligationMaterial] om ON om.VersionID = t.VersionID
  LEFT JOIN [TransactionObligationElement] oe ON oe.ObligationID = om.ObligationID
  LEFT JOIN [TransactionObligationIsotope] oi ON oi.ElementID = oe.ElementID
  ORDER BY t.VersionID, om.LineNumber;
  DROP TEMPORARY TABLE com_Transit;
END //

-- Save check of CommunicationsForm: the headers staged in #work (HeaderId, SerialNumber,
-- RevisionNumber, DocumentType) whose document (serial, revision, type) is already held by
-- another header, stored or staged.
CREATE PROCEDURE Get_CommunicationDuplicates()
BEGIN
  DROP TEMPORARY TABLE IF EXISTS com_Work2;
  CREATE TEMPORARY TABLE com_Work2 AS SELECT w.HeaderId, w.SerialNumber, w.RevisionNumber, w.DocumentType FROM `#work` w;
  SELECT DISTINCT w.SerialNumber, w.RevisionNumber, w.DocumentType
  FROM `#work` w
  WHERE EXISTS (SELECT 1 FROM [ComHeader] h
                WHERE h.HeaderId <> w.HeaderId AND UPPER(TRIM(h.SerialNumber)) = UPPER(TRIM(w.SerialNumber))
                  AND IFNULL(h.RevisionNumber, 0) = IFNULL(w.RevisionNumber, 0)
                  AND UPPER(TRIM(IFNULL(h.DocumentType, ''))) = UPPER(TRIM(IFNULL(w.DocumentType, ''))))
     OR EXISTS (SELECT 1 FROM com_Work2 o
                WHERE o.HeaderId <> w.HeaderId AND UPPER(TRIM(o.SerialNumber)) = UPPER(TRIM(w.SerialNumber))
                  AND IFNULL(o.RevisionNumber, 0) = IFNULL(w.RevisionNumber, 0)
                  AND UPPER(TRIM(IFNULL(o.DocumentType, ''))) = UPPER(TRIM(IFNULL(w.DocumentType, ''))))
  ORDER BY w.SerialNumber, w.RevisionNumber, w.DocumentType;
  DROP TEMPORARY TABLE com_Work2;
END //

DELIMITER ;
