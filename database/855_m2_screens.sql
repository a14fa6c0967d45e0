-- Procedures of the screens 025 opens that were missing (IAEA207/288 delete-entries, the SAMS
-- export and historical screens, the activity portal, the allotment builder A-107), in MariaDB
-- SQL (conventions: database/000_session.sql). Parameters carry the names the code sends.
--
-- SAMS export/historical: NSDataLogic.FindTransaction/FindInventory/FindMaterialBalance choose
-- SAMS_Get_* by the calling form's name, and NSBusinessLogic names the result sets by position,
-- so each returns the full layout of its area (transactions: 12 sets, inventory and material
-- balance: 8). "Error free" = not yet historical and processed, with no error left unexcluded on
-- its last process run (an inventory or material balance: on the last process of each of its
-- lines, as processing writes a process row per line); "historical" = a transaction header with
-- Historical 'T', an inventory or material balance period with DateClosed set (moved there by the
-- export screens).

DELIMITER //

-- Deletes one transaction version's lines from the generated 207 or 288 data and records the
-- deletion (with the user's notes) in IAEA2015DeleteEntries (IAEA207/288DeleteEntriesForm).
CREATE PROCEDURE Com_DeleteIAEA2015Entries(IN ReportType varchar(20), IN IAEAVersionID int, IN Notes varchar(255))
BEGIN
  IF ReportType = 'ICR-207' THEN
    INSERT INTO [IAEA2015DeleteEntries] ([SeriesID], [VersionID], [ReportType], [IAEAReportNumber], [ShipperRIS], [ReceiverRIS],
      [TransferNumber], [CorrectionNumber], [ActionCode], [NumberOfLines], [GeneratedData], [ActivityDate], [CaptureDate],
      [ProcessPeriod], [mnotes])
    SELECT d.[SeriesID], d.[VersionID], ReportType, d.[IAEAReportNumber], d.[ShipperRIS], d.[ReceiverRIS], d.[TransferNumber],
      d.[CorrectionNumber], d.[ActionCode], d.[NumberOfLines], d.[GeneratedData], d.[ActivityDate], d.[CaptureDate],
      d.[ProcessPeriod], UPPER(TRIM(Notes))
    FROM [IAEA207Data] d WHERE d.[IAEAVersionID] = IAEAVersionID ORDER BY d.[IAEAMaterialID] LIMIT 1;
    DELETE FROM [IAEA207Data] WHERE [IAEA207Data].[IAEAVersionID] = IAEAVersionID;
  ELSEIF ReportType = 'ICR-288' THEN
    INSERT INTO [IAEA2015DeleteEntries] ([SeriesID], [VersionID], [ReportType], [IAEAReportNumber], [ShipperRIS], [ReceiverRIS],
      [TransferNumber], [CorrectionNumber], [ActionCode], [NumberOfLines], [GeneratedData], [ActivityDate], [CaptureDate],
      [ProcessPeriod], [mnotes])
    SELECT d.[SeriesID], d.[VersionID], ReportType, d.[IAEAReportNumber], d.[ShipperRIS], d.[ReceiverRIS], d.[TransferNumber],
      d.[CorrectionNumber], d.[ActionCode], d.[NumberOfLines], d.[GeneratedData], d.[ActivityDate], d.[CaptureDate],
      d.[ProcessPeriod], UPPER(TRIM(Notes))
    FROM [IAEA288Data] d WHERE d.[IAEAVersionID] = IAEAVersionID ORDER BY d.[IAEAMaterialID] LIMIT 1;
    DELETE FROM [IAEA288Data] WHERE [IAEA288Data].[IAEAVersionID] = IAEAVersionID;
  ELSE
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Report type must be ICR-207 or ICR-288';
  END IF;
END //

-- The transactions of the selection table sams_tr (SeriesID, VersionID, ProcessID), as the 12
-- result sets FindTransaction names.
CREATE PROCEDURE SAMS_TransactionResult()
BEGIN
  SELECT s.*, h.[VersionID], h.[ActionCode], h.[CorrectionNumber], p.[ProcessCode], t.[ProcessID]
  FROM sams_tr t JOIN [TransferSeries] s ON s.[SeriesID] = t.[SeriesID]
  JOIN [TransactionHeader] h ON h.[VersionID] = t.[VersionID]
  LEFT JOIN [TransactionProcess] p ON p.[ProcessID] = t.[ProcessID]
  ORDER BY s.[ShipperRIS], s.[ReceiverRIS], s.[TransferNumber], h.[VersionID];
  SELECT h.* FROM sams_tr t JOIN [TransactionHeader] h ON h.[VersionID] = t.[VersionID];
  SELECT m.* FROM sams_tr t JOIN [TransactionMaterial] m ON m.[VersionID] = t.[VersionID];
  SELECT e.* FROM sams_tr t JOIN [TransactionMaterial] m ON m.[VersionID] = t.[VersionID]
    JOIN [TransactionElement] e ON e.[MaterialID] = m.[MaterialID];
  SELECT i.* FROM sams_tr t JOIN [TransactionMaterial] m ON m.[VersionID] = t.[VersionID]
    JOIN [TransactionElement] e ON e.[MaterialID] = m.[MaterialID] JOIN [TransactionIsotope] i ON i.[ElementID] = e.[ElementID];
  SELECT c.* FROM sams_tr t JOIN [TransactionConciseNotes] c ON c.[VersionID] = t.[VersionID];
  SELECT p.* FROM sams_tr t JOIN [TransactionProcess] p ON p.[ProcessID] = t.[ProcessID];
  SELECT d.* FROM sams_tr t JOIN [TransactionProcessDetail] d ON d.[ProcessID] = t.[ProcessID];
  SELECT o.* FROM sams_tr t JOIN [TransactionObligationMaterial] o ON o.[VersionID] = t.[VersionID];
  SELECT oe.* FROM sams_tr t JOIN [TransactionObligationMaterial] o ON o.[VersionID] = t.[VersionID]
    JOIN [TransactionObligationElement] oe ON oe.[ObligationID] = o.[ObligationID];
  SELECT oi.* FROM sams_tr t JOIN [TransactionObligationMaterial] o ON o.[VersionID] = t.[VersionID]
    JOIN [TransactionObligationElement] oe ON oe.[ObligationID] = o.[ObligationID]
    JOIN [TransactionObligationIsotope] oi ON oi.[ElementID] = oe.[ElementID];
  SELECT ec.* FROM [TransactionErrorCode] ec;
  DROP TEMPORARY TABLE IF EXISTS sams_tr;
END //

-- Transaction versions by shipper, receiver, transfer number (padded to 8) and fiscal year (empty
-- or 0: any), historical ('T') or error free (otherwise).
CREATE PROCEDURE SAMS_TransactionSelect(IN pHistorical char(1), IN pShipperRis varchar(10), IN pReceiverRis varchar(10),
  IN pTransferNumber varchar(8), IN pFiscalYear int)
BEGIN
  DROP TEMPORARY TABLE IF EXISTS sams_tr;
  CREATE TEMPORARY TABLE sams_tr AS
  SELECT h.[SeriesID], h.[VersionID],
         (SELECT MAX(p.[ProcessID]) FROM [TransactionProcess] p WHERE p.[VersionID] = h.[VersionID]) AS ProcessID
  FROM [TransactionHeader] h JOIN [TransferSeries] s ON s.[SeriesID] = h.[SeriesID]
  WHERE (IFNULL(h.[Historical], 'F') = 'T') = (pHistorical = 'T')
    AND (IFNULL(pShipperRis, '') = '' OR s.[ShipperRIS] = pShipperRis)
    AND (IFNULL(pReceiverRis, '') = '' OR s.[ReceiverRIS] = pReceiverRis)
    AND (IFNULL(pTransferNumber, '') = '' OR s.[TransferNumber] = LPAD(UPPER(pTransferNumber), 8, '0'))
    AND (IFNULL(pFiscalYear, 0) = 0 OR s.[FiscalYear] = pFiscalYear);
  IF pHistorical <> 'T' THEN
    DELETE FROM sams_tr WHERE sams_tr.ProcessID IS NULL;
    DELETE t FROM sams_tr t JOIN [TransactionProcessDetail] d ON d.[ProcessID] = t.[ProcessID]
      WHERE IFNULL(d.[ExcludeError], 'F') <> 'T';
  END IF;
  CALL SAMS_TransactionResult();
END //

CREATE PROCEDURE SAMS_Get_TransactionErrorFreeData(IN ShipperRis varchar(10), IN ReceiverRis varchar(10),
  IN TransferNumber varchar(8), IN FiscalYear int)
BEGIN
  CALL SAMS_TransactionSelect('F', ShipperRis, ReceiverRis, TransferNumber, FiscalYear);
END //

CREATE PROCEDURE SAMS_Get_TransactionHistoricalData(IN ShipperRis varchar(10), IN ReceiverRIS varchar(10),
  IN TransferNumber varchar(8), IN FiscalYear int)
BEGIN
  CALL SAMS_TransactionSelect('T', ShipperRis, ReceiverRIS, TransferNumber, FiscalYear);
END //

-- Export screen, Move To Historical: the version leaves the error-free list.
CREATE PROCEDURE SAMS_MoveTransactionToHistorical(IN SeriesID int, IN VersionID int)
BEGIN
  UPDATE [TransactionHeader] h SET h.[Historical] = 'T' WHERE h.[SeriesID] = SeriesID AND h.[VersionID] = VersionID;
END //

-- The inventory periods of the selection table sams_inv (InventoryPeriodID, ProcessID), as the 8 result sets
-- FindInventory names.
CREATE PROCEDURE SAMS_InventoryResult()
BEGIN
  SELECT r.*, p.[ProcessCode], t.[ProcessID]
  FROM sams_inv t JOIN [InventoryReportDate] r ON r.[InventoryPeriodID] = t.[InventoryPeriodID]
  LEFT JOIN [InventoryProcess] p ON p.[ProcessID] = t.[ProcessID]
  ORDER BY r.[RIS], r.[InventoryDate];
  SELECT m.*, 'F' AS HasErrors FROM sams_inv t JOIN [InventoryMaterial] m ON m.[InventoryPeriodID] = t.[InventoryPeriodID];
  SELECT e.* FROM sams_inv t JOIN [InventoryMaterial] m ON m.[InventoryPeriodID] = t.[InventoryPeriodID] JOIN [InventoryElement] e ON e.[MaterialID] = m.[MaterialID];
  SELECT i.* FROM sams_inv t JOIN [InventoryMaterial] m ON m.[InventoryPeriodID] = t.[InventoryPeriodID] JOIN [InventoryElement] e ON e.[MaterialID] = m.[MaterialID]
    JOIN [InventoryIsotope] i ON i.[ElementID] = e.[ElementID];
  SELECT c.* FROM sams_inv t JOIN [InventoryConciseNotes] c ON c.[InventoryPeriodID] = t.[InventoryPeriodID];
  SELECT p.* FROM sams_inv t JOIN [InventoryProcess] p ON p.[ProcessID] = t.[ProcessID];
  SELECT d.* FROM sams_inv t JOIN [InventoryProcessDetail] d ON d.[ProcessID] = t.[ProcessID];
  SELECT ec.* FROM [InventoryErrorCode] ec;
  DROP TEMPORARY TABLE IF EXISTS sams_inv;
END //

-- Periods of a RIS (empty: all) whose InventoryDate lies in StartDate..EndDate (NULL: open),
-- historical ('T': closed) or error free (open, processed, no error left).
CREATE PROCEDURE SAMS_InventorySelect(IN pHistorical char(1), IN pRis varchar(10), IN pStartDate datetime, IN pEndDate datetime)
BEGIN
  DROP TEMPORARY TABLE IF EXISTS sams_inv;
  CREATE TEMPORARY TABLE sams_inv AS
  SELECT r.[InventoryPeriodID], (SELECT MAX(p.[ProcessID]) FROM [InventoryProcess] p WHERE p.[InventoryPeriodID] = r.[InventoryPeriodID]) AS ProcessID
  FROM [InventoryReportDate] r
  WHERE (r.[DateClosed] IS NOT NULL) = (pHistorical = 'T')
    AND (IFNULL(pRis, '') = '' OR r.[RIS] = pRis)
    AND (pStartDate IS NULL OR r.[InventoryDate] >= pStartDate)
    AND (pEndDate IS NULL OR r.[InventoryDate] <= pEndDate);
  IF pHistorical <> 'T' THEN
    DELETE FROM sams_inv WHERE sams_inv.ProcessID IS NULL;
    DELETE t FROM sams_inv t JOIN [InventoryMaterial] m ON m.[InventoryPeriodID] = t.[InventoryPeriodID]
      JOIN [InventoryProcess] p ON p.[ProcessID] = (SELECT MAX(p2.[ProcessID]) FROM [InventoryProcess] p2 WHERE p2.[MaterialID] = m.[MaterialID])
      JOIN [InventoryProcessDetail] d ON d.[ProcessID] = p.[ProcessID]
      WHERE IFNULL(d.[ExcludeError], 'F') <> 'T';
  END IF;
  CALL SAMS_InventoryResult();
END //

CREATE PROCEDURE SAMS_Get_InventoryErrorFreeData(IN Ris varchar(10), IN StartDate datetime, IN EndDate datetime)
BEGIN
  CALL SAMS_InventorySelect('F', Ris, StartDate, EndDate);
END //

CREATE PROCEDURE SAMS_Get_InventoryHistoricalData(IN Ris varchar(10), IN StartDate datetime, IN EndDate datetime)
BEGIN
  CALL SAMS_InventorySelect('T', Ris, StartDate, EndDate);
END //

-- The periods the export screen put in the session table #work (InventoryPeriodID).
CREATE PROCEDURE SAMS_Get_InventoryExportData()
BEGIN
  DROP TEMPORARY TABLE IF EXISTS sams_inv;
  CREATE TEMPORARY TABLE sams_inv AS
  SELECT DISTINCT w.[InventoryPeriodID], (SELECT MAX(p.[ProcessID]) FROM [InventoryProcess] p WHERE p.[InventoryPeriodID] = w.[InventoryPeriodID]) AS ProcessID
  FROM `#work` w;
  CALL SAMS_InventoryResult();
END //

-- Export screen, Move To Historical: the period is closed and leaves the error-free list.
CREATE PROCEDURE SAMS_MoveInventoryToHistorical(IN InventoryPeriodID int)
BEGIN
  UPDATE [InventoryReportDate] r SET r.[DateClosed] = NOW() WHERE r.[InventoryPeriodID] = InventoryPeriodID AND r.[DateClosed] IS NULL;
END //

-- The material balance periods of the selection table sams_mb (MaterialBalancePeriodID, ProcessID), as the 8 result sets
-- FindMaterialBalance names.
CREATE PROCEDURE SAMS_MaterialBalanceResult()
BEGIN
  SELECT r.*, p.[ProcessCode], t.[ProcessID]
  FROM sams_mb t JOIN [MaterialBalanceReportDate] r ON r.[MaterialBalancePeriodID] = t.[MaterialBalancePeriodID]
  LEFT JOIN [MaterialBalanceProcess] p ON p.[ProcessID] = t.[ProcessID]
  ORDER BY r.[RIS], r.[EndDate];
  SELECT m.*, 'F' AS HasErrors FROM sams_mb t JOIN [MaterialBalanceMaterial] m ON m.[MaterialBalancePeriodID] = t.[MaterialBalancePeriodID];
  SELECT e.* FROM sams_mb t JOIN [MaterialBalanceMaterial] m ON m.[MaterialBalancePeriodID] = t.[MaterialBalancePeriodID] JOIN [MaterialBalanceElement] e ON e.[MaterialID] = m.[MaterialID];
  SELECT i.* FROM sams_mb t JOIN [MaterialBalanceMaterial] m ON m.[MaterialBalancePeriodID] = t.[MaterialBalancePeriodID] JOIN [MaterialBalanceElement] e ON e.[MaterialID] = m.[MaterialID]
    JOIN [MaterialBalanceIsotope] i ON i.[ElementID] = e.[ElementID];
  SELECT c.* FROM sams_mb t JOIN [MaterialBalanceConciseNotes] c ON c.[MaterialBalancePeriodID] = t.[MaterialBalancePeriodID];
  SELECT p.* FROM sams_mb t JOIN [MaterialBalanceProcess] p ON p.[ProcessID] = t.[ProcessID];
  SELECT d.* FROM sams_mb t JOIN [MaterialBalanceProcessDetail] d ON d.[ProcessID] = t.[ProcessID];
  SELECT ec.* FROM [MaterialBalanceErrorCode] ec;
  DROP TEMPORARY TABLE IF EXISTS sams_mb;
END //

-- Periods of a RIS (empty: all) whose EndDate lies in StartDate..EndDate (NULL: open),
-- historical ('T': closed) or error free (open, processed, no error left).
CREATE PROCEDURE SAMS_MaterialBalanceSelect(IN pHistorical char(1), IN pRis varchar(10), IN pStartDate datetime, IN pEndDate datetime)
BEGIN
  DROP TEMPORARY TABLE IF EXISTS sams_mb;
  CREATE TEMPORARY TABLE sams_mb AS
  SELECT r.[MaterialBalancePeriodID], (SELECT MAX(p.[ProcessID]) FROM [MaterialBalanceProcess] p WHERE p.[MaterialBalancePeriodID] = r.[MaterialBalancePeriodID]) AS ProcessID
  FROM [MaterialBalanceReportDate] r
  WHERE (r.[DateClosed] IS NOT NULL) = (pHistorical = 'T')
    AND (IFNULL(pRis, '') = '' OR r.[RIS] = pRis)
    AND (pStartDate IS NULL OR r.[EndDate] >= pStartDate)
    AND (pEndDate IS NULL OR r.[EndDate] <= pEndDate);
  IF pHistorical <> 'T' THEN
    DELETE FROM sams_mb WHERE sams_mb.ProcessID IS NULL;
    DELETE t FROM sams_mb t JOIN [MaterialBalanceMaterial] m ON m.[MaterialBalancePeriodID] = t.[MaterialBalancePeriodID]
      JOIN [MaterialBalanceProcess] p ON p.[ProcessID] = (SELECT MAX(p2.[ProcessID]) FROM [MaterialBalanceProcess] p2 WHERE p2.[MaterialID] = m.[MaterialID])
      JOIN [MaterialBalanceProcessDetail] d ON d.[ProcessID] = p.[ProcessID]
      WHERE IFNULL(d.[ExcludeError], 'F') <> 'T';
  END IF;
  CALL SAMS_MaterialBalanceResult();
END //

CREATE PROCEDURE SAMS_Get_MaterialBalanceErrorFreeData(IN Ris varchar(10), IN StartDate datetime, IN EndDate datetime)
BEGIN
  CALL SAMS_MaterialBalanceSelect('F', Ris, StartDate, EndDate);
END //

CREATE PROCEDURE SAMS_Get_MaterialBalanceHistoricalData(IN Ris varchar(10), IN StartDate datetime, IN EndDate datetime)
BEGIN
  CALL SAMS_MaterialBalanceSelect('T', Ris, StartDate, EndDate);
END //

-- The periods the export screen put in the session table #work (MaterialBalancePeriodID).
CREATE PROCEDURE SAMS_Get_MaterialBalanceExportData()
BEGIN
  DROP TEMPORARY TABLE IF EXISTS sams_mb;
  CREATE TEMPORARY TABLE sams_mb AS
  SELECT DISTINCT w.[MaterialBalancePeriodID], (SELECT MAX(p.[ProcessID]) FROM [MaterialBalanceProcess] p WHERE p.[MaterialBalancePeriodID] = w.[MaterialBalancePeriodID]) AS ProcessID
  FROM `#work` w;
  CALL SAMS_MaterialBalanceResult();
END //

-- Export screen, Move To Historical: the period is closed and leaves the error-free list.
CREATE PROCEDURE SAMS_MoveMaterialBalanceToHistorical(IN MaterialBalancePeriodID int)
BEGIN
  UPDATE [MaterialBalanceReportDate] r SET r.[DateClosed] = NOW() WHERE r.[MaterialBalancePeriodID] = MaterialBalancePeriodID AND r.[DateClosed] IS NULL;
END //

-- Activity Portal: the logged user actions of a user (empty: all) from StartDate up to EndDate,
-- newest first (LogTime is the client's date text: a text no format below reads is always
-- listed), and the process locks held now.
CREATE PROCEDURE Get_ActivityPortalData(IN UserName varchar(255), IN StartDate datetime, IN EndDate datetime)
BEGIN
  SELECT a.[UserName], a.[LogTime], a.[LogType], a.[FormName], a.[ReportName], a.[AdditionalInfo], a.[MachineName]
  FROM (SELECT l.*, COALESCE(STR_TO_DATE(l.[LogTime], '%c/%e/%Y %r'), STR_TO_DATE(l.[LogTime], '%c/%e/%Y %T'),
                             STR_TO_DATE(l.[LogTime], '%Y-%m-%d %T'), STR_TO_DATE(l.[LogTime], '%e/%c/%Y %T')) AS LoggedAt
        FROM [UserActionLog] l) a
  WHERE (IFNULL(UserName, '') = '' OR a.[UserName] = UserName)
    AND (a.LoggedAt IS NULL OR ((StartDate IS NULL OR a.LoggedAt >= StartDate) AND (EndDate IS NULL OR a.LoggedAt < EndDate)))
  ORDER BY a.[UserActionLogID] DESC;
  SELECT k.[ProcessName], k.[UserId], k.[LockTime] FROM [ProcessLock] k ORDER BY k.[LockTime];
END //

-- Report A-107, run by the Allotment Builder (AllotmentBuilder, a ReportForm, through
-- ReportGenerator; conventions: 650_report_helpers.sql): builds the allotment totals of the
-- latest inventory of each RIS, per project allotment code (ProjectNumber.AllotmentCode,
-- described by StaticData PRJ ALLOTMENT), RIS and project.
CREATE PROCEDURE RPT_A107(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS rpt_main;
  CREATE TEMPORARY TABLE rpt_main AS
  SELECT 'MAINREPORT' AS TableName, a.AllotmentCode, IFNULL(sd.[Description], '') AS Allotment, a.RIS AS ClassifyByRIS,
         a.InventoryDate, a.Project, a.Items, a.ElementWeight, a.IsotopeWeight
  FROM (SELECT IFNULL((SELECT MAX(pn.[AllotmentCode]) FROM [ProjectNumber] pn WHERE pn.[Project] = m.[Project]), '') AS AllotmentCode,
               r.[RIS], r.[InventoryDate], IFNULL(m.[Project], '') AS Project, COUNT(DISTINCT m.[MaterialID]) AS Items,
               SUM(IFNULL(e.[ElementWeight], 0)) AS ElementWeight,
               SUM(IFNULL((SELECT SUM(i.[IsotopeWeight]) FROM [InventoryIsotope] i WHERE i.[ElementID] = e.[ElementID]), 0)) AS IsotopeWeight
        FROM [InventoryReportDate] r
        JOIN (SELECT x.[RIS], MAX(x.[InventoryDate]) AS LastDate FROM [InventoryReportDate] x GROUP BY x.[RIS]) last
          ON last.[RIS] = r.[RIS] AND last.LastDate = r.[InventoryDate]
        JOIN [InventoryMaterial] m ON m.[InventoryPeriodID] = r.[InventoryPeriodID]
        LEFT JOIN [InventoryElement] e ON e.[MaterialID] = m.[MaterialID]
        GROUP BY 1, r.[RIS], r.[InventoryDate], IFNULL(m.[Project], '')) a
  LEFT JOIN [StaticData] sd ON sd.[FieldName] = 'PRJ ALLOTMENT' AND sd.[IDCode] = a.AllotmentCode
  ORDER BY a.AllotmentCode, a.RIS, a.Project;
  SELECT * FROM rpt_main;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'I', NULL, '');
END //

DELIMITER ;

-- The A-107 report row (MELBERIA), with the generic style sheet of 660_report_procedures.sql.
INSERT INTO [ReportID] ([ReportID], [Name], [ReportTitle1], [ReportCount], [ProcedureName], [StyleSheetName], [FacilityLevel], [HeadquartersLevel])
  SELECT 'A-107', 'Allotment Builder', 'Allotment Totals by Project Allotment Code', 0, 'RPT_A107', 'Report.xsl', 'T', 'T' FROM DUAL
  WHERE DATABASE() = 'melberia';
