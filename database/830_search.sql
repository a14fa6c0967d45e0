-- Search screens of 030 CALVALIO (LookUp.cs, InTransit.cs; 025 TransSearch, InvSearch,
-- frmP112NMIA, InTransit), in MariaDB SQL; conventions in 000_session.sql. OleDb binds by
-- POSITION: parameters are in the caller's order. An empty criterion arrives as NULL and matches
-- every row; text criteria may carry % wildcards. Dates come as the screen's text.

DELIMITER //

-- A date typed on a screen (ISO or month/day/year), NULL when empty or not a date.
CREATE FUNCTION srch_Date(t varchar(30)) RETURNS datetime DETERMINISTIC
BEGIN
  IF t IS NULL OR TRIM(t) = '' THEN RETURN NULL; END IF;
  RETURN COALESCE(STR_TO_DATE(TRIM(t), '%Y-%m-%d'), STR_TO_DATE(TRIM(t), '%c/%e/%Y'), STR_TO_DATE(TRIM(t), '%c/%e/%Y %r'));
END //

-- Text criterion test: NULL or empty matches all, otherwise LIKE (so % works).
CREATE FUNCTION srch_Like(v varchar(255), criterion varchar(255)) RETURNS int DETERMINISTIC
BEGIN
  RETURN criterion IS NULL OR TRIM(criterion) = '' OR IFNULL(v, '') LIKE TRIM(criterion);
END //

-- The transaction versions the transaction searches match, into srch_Versions. historical 'T'
-- keeps historical versions (otherwise left out); generated 'X' keeps generated data (otherwise
-- left out).
CREATE PROCEDURE srch_Versions(IN shipRIS varchar(10), IN recRIS varchar(10), IN Afrom varchar(30), IN Ato varchar(30),
  IN Pfrom varchar(10), IN Pto varchar(10), IN license varchar(50), IN transfer varchar(8), IN actioncode varchar(10),
  IN correction varchar(10), IN operTypeS varchar(10), IN operTypeR varchar(10), IN countryCode varchar(10),
  IN historical varchar(1), IN generated varchar(1))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS srch_V;
  CREATE TEMPORARY TABLE srch_V AS
  SELECT th.VersionID, th.SeriesID, ts.ShipperRIS, ts.ReceiverRIS, ts.TransferNumber, th.CorrectionNumber, th.ActionCode,
         th.ActivityDate, th.ProcessPeriod, th.LicenseNumber, th.IAEACountry, th.GeneratedData, th.Historical
  FROM [TransferSeries] ts JOIN [TransactionHeader] th ON th.SeriesID = ts.SeriesID
  LEFT JOIN [RIS] rs ON rs.RIS = ts.ShipperRIS LEFT JOIN [RIS] rr ON rr.RIS = ts.ReceiverRIS
  WHERE srch_Like(ts.ShipperRIS, shipRIS) AND srch_Like(ts.ReceiverRIS, recRIS)
    AND (srch_Date(Afrom) IS NULL OR th.ActivityDate >= srch_Date(Afrom))
    AND (srch_Date(Ato) IS NULL OR th.ActivityDate < srch_Date(Ato) + INTERVAL 1 DAY)
    AND (IFNULL(TRIM(Pfrom), '') = '' OR th.ProcessPeriod >= CAST(TRIM(Pfrom) AS signed))
    AND (IFNULL(TRIM(Pto), '') = '' OR th.ProcessPeriod <= CAST(TRIM(Pto) AS signed))
    AND srch_Like(th.LicenseNumber, license) AND srch_Like(ts.TransferNumber, transfer)
    AND srch_Like(th.ActionCode, actioncode) AND srch_Like(th.CorrectionNumber, correction)
    AND srch_Like(rs.OperationType, operTypeS) AND srch_Like(rr.OperationType, operTypeR)
    AND srch_Like(th.IAEACountry, countryCode)
    AND (IFNULL(historical, 'F') = 'T' OR IFNULL(th.Historical, '') <> 'Y')
    AND (IFNULL(generated, '') = 'X' OR IFNULL(th.GeneratedData, '') <> 'G');
END //

-- Transaction search: one row per material line; the last five columns are numbers.
CREATE PROCEDURE SearchTrans(IN shipRIS varchar(10), IN recRIS varchar(10), IN Afrom varchar(30), IN Ato varchar(30),
  IN Pfrom varchar(10), IN Pto varchar(10), IN materialType varchar(10), IN compCode varchar(10), IN license varchar(50),
  IN project varchar(20), IN transfer varchar(8), IN ownercode varchar(10), IN actioncode varchar(10), IN correction varchar(10),
  IN usecode varchar(10), IN operTypeS varchar(10), IN operTypeR varchar(10), IN batch varchar(50), IN countryCode varchar(10),
  IN historical varchar(1), IN generated varchar(1))
BEGIN
  CALL srch_Versions(shipRIS, recRIS, Afrom, Ato, Pfrom, Pto, license, transfer, actioncode, correction, operTypeS, operTypeR,
    countryCode, historical, generated);
  SELECT v.ShipperRIS AS [Shipper RIS], v.ReceiverRIS AS [Receiver RIS], v.TransferNumber AS [Transfer Number],
         v.CorrectionNumber AS [Correction], v.ActionCode AS [Action Code], v.ActivityDate AS [Activity Date],
         v.ProcessPeriod AS [Process Period], v.LicenseNumber AS [License], m.BatchNumber AS [Batch], i.MaterialType AS [Material Type],
         m.CompCode AS [Comp Code], m.OwnerCode AS [Owner Code], m.Project AS [Project], m.UseCode AS [Use Code],
         m.LineNumber AS [Line], m.NumberOfItems AS [Items], e.ElementWeight AS [Element Weight], i.IsotopeWeight AS [Isotope Weight],
         i.IsotopeWeightPercent AS [Isotope Weight %]
  FROM srch_V v JOIN [TransactionMaterial] m ON m.VersionID = v.VersionID
  LEFT JOIN [TransactionElement] e ON e.MaterialID = m.MaterialID
  LEFT JOIN [TransactionIsotope] i ON i.ElementID = e.ElementID
  WHERE srch_Like(i.MaterialType, materialType) AND srch_Like(m.CompCode, compCode) AND srch_Like(m.Project, project)
    AND srch_Like(m.OwnerCode, ownercode) AND srch_Like(m.UseCode, usecode) AND srch_Like(m.BatchNumber, batch)
  ORDER BY v.ActivityDate, v.TransferNumber, m.LineNumber;
  DROP TEMPORARY TABLE srch_V;
END //

-- Obligation search: one row per obligation line. reTrans 'T' keeps the lines obligated to
-- another country than the transaction's (material passed on to a third country).
CREATE PROCEDURE SearchTransObl(IN shipRIS varchar(10), IN recRIS varchar(10), IN Afrom varchar(30), IN Ato varchar(30),
  IN Pfrom varchar(10), IN Pto varchar(10), IN materialType varchar(10), IN license varchar(50), IN transfer varchar(8),
  IN actioncode varchar(10), IN correction varchar(10), IN operTypeS varchar(10), IN operTypeR varchar(10), IN reTrans varchar(1),
  IN countryCode varchar(10), IN Oblcountry varchar(10), IN historical varchar(1), IN generated varchar(1))
BEGIN
  CALL srch_Versions(shipRIS, recRIS, Afrom, Ato, Pfrom, Pto, license, transfer, actioncode, correction, operTypeS, operTypeR,
    countryCode, historical, generated);
  SELECT v.ShipperRIS AS [Shipper RIS], v.ReceiverRIS AS [Receiver RIS], v.TransferNumber AS [Transfer Number],
         v.CorrectionNumber AS [Correction], v.ActionCode AS [Action Code], v.ActivityDate AS [Activity Date],
         v.ProcessPeriod AS [Process Period], v.LicenseNumber AS [License], v.IAEACountry AS [Country],
         om.CountryOfObligation AS [Obligation Country], oi.MaterialType AS [Material Type], om.LineNumber AS [Line],
         oe.ElementWeight AS [Element Weight], oi.IsotopeWeight AS [Isotope Weight], oi.IsotopeWeightPercent AS [Isotope Weight %]
  FROM srch_V v JOIN [TransactionObligationMaterial] om ON om.VersionID = v.VersionID
  LEFT JOIN [TransactionObligationElement] oe ON oe.ObligationID = om.ObligationID
  LEFT JOIN [TransactionObligationIsotope] oi ON oi.ElementID = oe.ElementID
  WHERE srch_Like(oi.MaterialType, materialType) AND srch_Like(om.CountryOfObligation, Oblcountry)
    AND (IFNULL(reTrans, 'F') <> 'T' OR IFNULL(om.CountryOfObligation, '') <> IFNULL(v.IAEACountry, ''))
  ORDER BY v.ActivityDate, v.TransferNumber, om.LineNumber;
  DROP TEMPORARY TABLE srch_V;
END //

-- Inventory dates of a facility (P112 screen): searchType 'recent' gives each facility's latest
-- inventory only, 'all' every one; invDt and invClosedDt pick one inventory date / closing date;
-- openOnly 'Y' keeps inventories not closed; GeneratedData 'Y' keeps generated ('G') ones too.
CREATE PROCEDURE SearchInvDates(IN repRIS varchar(10), IN searchType varchar(10), IN invDt varchar(10), IN openOnly varchar(1),
  IN GeneratedData varchar(1), IN invClosedDt varchar(30))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS srch_Inv;
  CREATE TEMPORARY TABLE srch_Inv AS
  SELECT r.InventoryPeriodID, r.RIS, r.InventoryDate, r.DateClosed, r.GeneratedData
  FROM [InventoryReportDate] r
  WHERE srch_Like(r.RIS, repRIS)
    AND (srch_Date(invDt) IS NULL OR DATE(r.InventoryDate) = DATE(srch_Date(invDt)))
    AND (srch_Date(invClosedDt) IS NULL OR DATE(r.DateClosed) = DATE(srch_Date(invClosedDt)))
    AND (IFNULL(openOnly, 'N') <> 'Y' OR r.DateClosed IS NULL)
    AND (IFNULL(GeneratedData, 'N') = 'Y' OR IFNULL(r.GeneratedData, '') <> 'G');
  IF IFNULL(searchType, 'recent') <> 'all' THEN
    DROP TEMPORARY TABLE IF EXISTS srch_InvLast;
    CREATE TEMPORARY TABLE srch_InvLast AS SELECT l.RIS, MAX(l.InventoryDate) AS InventoryDate FROM srch_Inv l GROUP BY l.RIS;
    DELETE i FROM srch_Inv i JOIN srch_InvLast l ON l.RIS = i.RIS WHERE i.InventoryDate < l.InventoryDate;
    DROP TEMPORARY TABLE srch_InvLast;
  END IF;
  SELECT i.InventoryPeriodID, i.RIS, i.InventoryDate AS [Inventory Date], i.DateClosed AS [Date Closed], i.GeneratedData AS [Generated]
  FROM srch_Inv i ORDER BY i.RIS, i.InventoryDate DESC;
  DROP TEMPORARY TABLE srch_Inv;
END //

-- Inventory line search; lastInvOnly keeps each facility's latest inventory. The last five
-- columns are numbers.
CREATE PROCEDURE InvSearch(IN RIS varchar(10), IN InventoryDate varchar(10), IN OwnerCode varchar(10), IN materialtype varchar(10),
  IN compCode varchar(10), IN project varchar(20), IN batch varchar(50), IN lastInvOnly tinyint(1))
BEGIN
  SELECT r.RIS, r.InventoryDate AS [Inventory Date], m.BatchNumber AS [Batch], i.MaterialType AS [Material Type],
         m.CompCode AS [Comp Code], m.OwnerCode AS [Owner Code], m.Project AS [Project], m.KeyMeasurementPoint AS [KMP],
         m.SequenceNumber AS [Sequence], m.NumberOfItems AS [Items], e.ElementWeight AS [Element Weight],
         i.IsotopeWeight AS [Isotope Weight], i.IsotopeWeightPercent AS [Isotope Weight %]
  FROM [InventoryReportDate] r JOIN [InventoryMaterial] m ON m.InventoryPeriodID = r.InventoryPeriodID
  LEFT JOIN [InventoryElement] e ON e.MaterialID = m.MaterialID
  LEFT JOIN [InventoryIsotope] i ON i.ElementID = e.ElementID
  WHERE srch_Like(r.RIS, RIS)
    AND (srch_Date(InventoryDate) IS NULL OR DATE(r.InventoryDate) = DATE(srch_Date(InventoryDate)))
    AND srch_Like(m.OwnerCode, OwnerCode) AND srch_Like(i.MaterialType, materialtype) AND srch_Like(m.CompCode, compCode)
    AND srch_Like(m.Project, project) AND srch_Like(m.BatchNumber, batch)
    AND (NOT IFNULL(lastInvOnly, 0) OR r.InventoryDate = (SELECT MAX(l.InventoryDate) FROM [InventoryReportDate] l WHERE l.RIS = r.RIS))
  ORDER BY r.RIS, r.InventoryDate, m.SequenceNumber;
END //

-- P112: the facility's transactions after its inventory date, totalled per material type, or
-- with details 'Y' line by line.
CREATE PROCEDURE RPT_P112_N(IN RIS varchar(10), IN InventoryDate datetime, IN details varchar(1))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS srch_P112;
  CREATE TEMPORARY TABLE srch_P112 AS
  SELECT ts.ShipperRIS, ts.ReceiverRIS, ts.TransferNumber, th.CorrectionNumber, th.ActionCode, th.ActivityDate, m.LineNumber,
         m.BatchNumber, i.MaterialType, IF(ts.ShipperRIS = RIS, -1, 1) * IFNULL(e.ElementWeight, 0) AS ElementWeight,
         IF(ts.ShipperRIS = RIS, -1, 1) * IFNULL(i.IsotopeWeight, 0) AS IsotopeWeight
  FROM [TransferSeries] ts JOIN [TransactionHeader] th ON th.SeriesID = ts.SeriesID
  JOIN [TransactionMaterial] m ON m.VersionID = th.VersionID
  LEFT JOIN [TransactionElement] e ON e.MaterialID = m.MaterialID
  LEFT JOIN [TransactionIsotope] i ON i.ElementID = e.ElementID
  WHERE (ts.ShipperRIS = RIS OR ts.ReceiverRIS = RIS)
    AND th.ActivityDate > IFNULL(InventoryDate, '1753-01-01') AND IFNULL(th.GeneratedData, '') <> 'G';
  IF IFNULL(details, 'N') = 'Y' THEN
    SELECT p.ShipperRIS AS [Shipper RIS], p.ReceiverRIS AS [Receiver RIS], p.TransferNumber AS [Transfer Number],
           p.CorrectionNumber AS [Correction], p.ActionCode AS [Action Code], p.ActivityDate AS [Activity Date], p.LineNumber AS [Line],
           p.BatchNumber AS [Batch], p.MaterialType AS [Material Type], p.ElementWeight AS [Element Weight], p.IsotopeWeight AS [Isotope Weight]
    FROM srch_P112 p ORDER BY p.ActivityDate, p.TransferNumber, p.LineNumber;
  ELSE
    SELECT p.MaterialType AS [Material Type], COUNT(*) AS [Lines], SUM(p.ElementWeight) AS [Element Weight], SUM(p.IsotopeWeight) AS [Isotope Weight]
    FROM srch_P112 p GROUP BY p.MaterialType ORDER BY p.MaterialType;
  END IF;
  DROP TEMPORARY TABLE srch_P112;
END //

-- In-transit shipments (InTransit screen's "about" text): the shippers' original data (action A)
-- with no non-generated receiver side (action B, U, N, E, D or S) of the same transfer, leaving
-- out Q RISs other than QZA, 4-character receivers and receivers starting with V. NRCMT keeps
-- the lines with an NRC code. Then the obligations of those shipments and the four charts: lines
-- per material type, days since shipment per shipper, lines per owner code, shipments per
-- shipper RIS type.
CREATE PROCEDURE RPT_InTransit(IN NRCMT tinyint(1))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS srch_Transit;
  CREATE TEMPORARY TABLE srch_Transit AS
  SELECT th.VersionID, ts.SeriesID, ts.ShipperRIS, ts.ReceiverRIS, ts.TransferNumber, th.ActivityDate,
         DATEDIFF(NOW(), th.ActivityDate) AS DaysSinceShipment, m.LineNumber, m.BatchNumber, m.OwnerCode, i.MaterialType,
         e.ElementWeight, i.IsotopeWeight, r.RISType
  FROM [TransferSeries] ts JOIN [TransactionHeader] th ON th.SeriesID = ts.SeriesID AND th.ActionCode = 'A'
  JOIN [TransactionMaterial] m ON m.VersionID = th.VersionID
  LEFT JOIN [TransactionElement] e ON e.MaterialID = m.MaterialID
  LEFT JOIN [TransactionIsotope] i ON i.ElementID = e.ElementID
  LEFT JOIN [RIS] r ON r.RIS = ts.ShipperRIS
  WHERE NOT EXISTS (SELECT 1 FROM [TransactionHeader] b WHERE b.SeriesID = ts.SeriesID AND b.ActionCode IN ('B', 'U', 'N', 'E', 'D', 'S')
                    AND IFNULL(b.GeneratedData, '') <> 'G')
    AND (ts.ShipperRIS NOT LIKE 'Q%' OR ts.ShipperRIS = 'QZA') AND (ts.ReceiverRIS NOT LIKE 'Q%' OR ts.ReceiverRIS = 'QZA')
    AND CHAR_LENGTH(ts.ReceiverRIS) <> 4 AND ts.ReceiverRIS NOT LIKE 'V%'
    AND (NOT IFNULL(NRCMT, 0) OR IFNULL(m.NRCCode, '') <> '');
  SELECT t.ShipperRIS, t.ReceiverRIS, t.TransferNumber, t.ActivityDate, t.DaysSinceShipment, t.LineNumber, t.BatchNumber,
         t.OwnerCode, t.MaterialType, t.ElementWeight, t.IsotopeWeight
  FROM srch_Transit t ORDER BY t.ActivityDate, t.TransferNumber, t.LineNumber;
  DROP TEMPORARY TABLE IF EXISTS srch_TransitV;
  CREATE TEMPORARY TABLE srch_TransitV AS SELECT DISTINCT t.VersionID, t.ShipperRIS, t.ReceiverRIS, t.TransferNumber, t.ActivityDate FROM srch_Transit t;
  SELECT v.ShipperRIS, v.ReceiverRIS, v.TransferNumber, v.ActivityDate, om.LineNumber, om.CountryOfObligation,
         oi.MaterialType, oe.ElementWeight, oi.IsotopeWeight
  FROM srch_TransitV v JOIN [TransactionObligationMaterial] om ON om.VersionID = v.VersionID
  LEFT JOIN [TransactionObligationElement] oe ON oe.ObligationID = om.ObligationID
  LEFT JOIN [TransactionObligationIsotope] oi ON oi.ElementID = oe.ElementID
  ORDER BY v.ActivityDate, v.TransferNumber, om.LineNumber;
  SELECT IFNULL(t.MaterialType, '') AS [MaterialType], COUNT(*) AS [count] FROM srch_Transit t GROUP BY t.MaterialType ORDER BY 1;
  SELECT t.ShipperRIS, MAX(t.DaysSinceShipment) AS [DaysSinceShipment] FROM srch_Transit t GROUP BY t.ShipperRIS ORDER BY 1;
  SELECT IFNULL(t.OwnerCode, '') AS [OwnerCode], COUNT(*) AS [count] FROM srch_Transit t GROUP BY t.OwnerCode ORDER BY 1;
  SELECT IFNULL(t.RISType, '') AS [type], COUNT(DISTINCT t.VersionID) AS [count] FROM srch_Transit t GROUP BY t.RISType ORDER BY 1;
  DROP TEMPORARY TABLE srch_TransitV;
  DROP TEMPORARY TABLE srch_Transit;
END //

DELIMITER ;
