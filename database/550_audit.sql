-- Auditing: the audit rows every change leaves, which the audit screens read (AUDIT:
-- Get_AuditedData, AUDIT_INV/AUDIT_MB: Get_InventoryAuditDataAll/Get_MaterialBalanceAuditDataAll,
-- in 85x files), the AuditedTables list and the AUDIT_TRANS loader Get_TransactionAuditDataAll.
-- * Added rows reach the tables by SqlBulkCopy with FireTriggers (NSDataLogic.SaveDataSet),
--   changed and deleted ones through Com_AllTables, process rows from the processing runs: so the
--   audit rows are written by AFTER INSERT/UPDATE/DELETE triggers on the audited tables.
-- * Transaction, inventory and material balance tables: one row in Audit_<table> per change,
--   the row's values (the new ones; the old ones for a delete), ChangedByUserID, SystemDate,
--   ModType A/U/D and ParentID, the AuditID of the latest audit row of the parent record (the
--   023/005/013 collections show a child under its parent's audit row: "VersionID = 3 And
--   ParentID = 120"); 0 for the roots.
-- * Reference tables (004 RalraLor, TeltaLia audit mode): one AdminAudit row per change, with
--   KeyFields ";Key=value..." (a child table's parent key last: ReportAutoRunParameters is
--   matched by "KeyFields Like '%ReportAutoRunID=42'") and Image ";aColumn=value;b..." holding
--   every column (TeltaLia.Obj.GetColValues reads both).
-- * The user is the one in #TrueUser (written around every GetReport/Find call). The final bulk
--   copy of a save runs after that table is dropped, so the last user seen on the connection is
--   kept in @audit_user (also set from the connection's UserActionLog rows).
-- * No audit rows while the database files are loaded (@melberia_run is set) or while
--   @audit_off is set (data import and backup restore).

DELIMITER //

-- The program's user on this connection: #TrueUser while a call runs, else the last one seen.
CREATE FUNCTION AuditUserName() RETURNS varchar(255) NOT DETERMINISTIC READS SQL DATA
BEGIN
  DECLARE u varchar(255) DEFAULT NULL;
  BEGIN
    DECLARE CONTINUE HANDLER FOR 1146 SET u = NULL;
    SET u = (SELECT NULLIF(TRIM(MIN(t.UserName)), '') FROM `#TrueUser` t);
  END;
  IF u IS NOT NULL THEN
    SET @audit_user = u;
  END IF;
  RETURN IFNULL(u, @audit_user);
END //

-- Creates the three audit triggers of TableName: into Audit_<TableName> when that table exists
-- (ParentID from Audit_<ParentTable> by ParentKey), else into AdminAudit (ParentKey: the parent's
-- key, written last in KeyFields). Run again after a change to the table's columns.
CREATE PROCEDURE utlMakeAuditTriggers(IN TableName varchar(64), IN ParentTable varchar(64), IN ParentKey varchar(64))
BEGIN
  DECLARE rowAudit int DEFAULT (SELECT COUNT(*) FROM information_schema.TABLES t
                                WHERE t.TABLE_SCHEMA = DATABASE() AND t.TABLE_NAME = CONCAT('audit_', TableName));
  DECLARE hasUserColumn int DEFAULT (SELECT COUNT(*) FROM information_schema.COLUMNS c
                                     WHERE c.TABLE_SCHEMA = DATABASE() AND c.TABLE_NAME = TableName AND c.COLUMN_NAME = 'ChangedByUserID');
  DECLARE cols, newVals, oldVals, newKeys, oldKeys, newImage, oldImage longtext;
  DECLARE i int DEFAULT 0;
  DECLARE ev, pfx varchar(10);
  DECLARE modType char(1);
  DECLARE body longtext;

  IF rowAudit > 0 THEN
    SELECT GROUP_CONCAT(CONCAT('`', c.COLUMN_NAME, '`') ORDER BY c.ORDINAL_POSITION),
           GROUP_CONCAT(CONCAT('NEW.`', c.COLUMN_NAME, '`') ORDER BY c.ORDINAL_POSITION),
           GROUP_CONCAT(CONCAT('OLD.`', c.COLUMN_NAME, '`') ORDER BY c.ORDINAL_POSITION)
      INTO cols, newVals, oldVals
      FROM information_schema.COLUMNS c
      JOIN information_schema.COLUMNS a ON a.TABLE_SCHEMA = c.TABLE_SCHEMA AND a.TABLE_NAME = CONCAT('audit_', c.TABLE_NAME)
                                       AND a.COLUMN_NAME = c.COLUMN_NAME
     WHERE c.TABLE_SCHEMA = DATABASE() AND c.TABLE_NAME = TableName
       AND c.COLUMN_NAME NOT IN ('ChangedByUserID', 'AuditID', 'SystemDate', 'ModType', 'ParentID');
    EXECUTE IMMEDIATE CONCAT('ALTER TABLE `audit_', TableName, '` ADD INDEX IF NOT EXISTS `ix_ParentID` (`ParentID`)');
    IF ParentTable IS NOT NULL THEN
      EXECUTE IMMEDIATE CONCAT('ALTER TABLE `audit_', ParentTable, '` ADD INDEX IF NOT EXISTS `ix_', ParentKey, '` (`', ParentKey, '`, `AuditID`)');
    END IF;
  ELSE
    SELECT GROUP_CONCAT(CONCAT('''', ';', k.COLUMN_NAME, '='', IFNULL(NEW.`', k.COLUMN_NAME, '`, '''')')
                        ORDER BY k.COLUMN_NAME = IFNULL(ParentKey, ''), k.ORDINAL_POSITION SEPARATOR ', '),
           GROUP_CONCAT(CONCAT('''', ';', k.COLUMN_NAME, '='', IFNULL(OLD.`', k.COLUMN_NAME, '`, '''')')
                        ORDER BY k.COLUMN_NAME = IFNULL(ParentKey, ''), k.ORDINAL_POSITION SEPARATOR ', ')
      INTO newKeys, oldKeys
      FROM information_schema.COLUMNS k
     WHERE k.TABLE_SCHEMA = DATABASE() AND k.TABLE_NAME = TableName
       AND (k.COLUMN_KEY = 'PRI' OR k.COLUMN_NAME = ParentKey);
    SELECT GROUP_CONCAT(CONCAT(''';a', c.COLUMN_NAME, '='', IFNULL(NEW.`', c.COLUMN_NAME, '`, ''''), '';b''')
                        ORDER BY c.ORDINAL_POSITION SEPARATOR ', '),
           GROUP_CONCAT(CONCAT(''';a', c.COLUMN_NAME, '='', IFNULL(OLD.`', c.COLUMN_NAME, '`, ''''), '';b''')
                        ORDER BY c.ORDINAL_POSITION SEPARATOR ', ')
      INTO newImage, oldImage
      FROM information_schema.COLUMNS c
     WHERE c.TABLE_SCHEMA = DATABASE() AND c.TABLE_NAME = TableName;
  END IF;

  WHILE i < 3 DO
    SET ev = ELT(i + 1, 'INSERT', 'UPDATE', 'DELETE');
    SET modType = ELT(i + 1, 'A', 'U', 'D');
    SET pfx = IF(i = 2, 'OLD', 'NEW');
    IF rowAudit > 0 THEN
      SET body = CONCAT('INSERT INTO `Audit_', TableName, '` (', cols, ', `ChangedByUserID`, `SystemDate`, `ModType`, `ParentID`) VALUES (',
        IF(i = 2, oldVals, newVals),
        ', LEFT(COALESCE(AuditUserName(), ', IF(hasUserColumn > 0, CONCAT(pfx, '.`ChangedByUserID`, '), ''),
        'SUBSTRING_INDEX(USER(), ''@'', 1)), 50), NOW(), ''', modType, ''', ',
        IF(ParentTable IS NULL, '0',
           CONCAT('IFNULL((SELECT MAX(p.AuditID) FROM `Audit_', ParentTable, '` p WHERE p.`', ParentKey, '` = ', pfx, '.`', ParentKey, '`), 0)')),
        ')');
    ELSE
      SET body = CONCAT('INSERT INTO `AdminAudit` (`TableName`, `KeyFields`, `Image`, `ChangedByUserID`, `SystemDate`, `ModType`) VALUES (''',
        TableName, ''', ', IFNULL(CONCAT('CONCAT(', IF(i = 2, oldKeys, newKeys), ')'), ''''''),
        ', CONCAT(', IF(i = 2, oldImage, newImage), '), LEFT(COALESCE(AuditUserName(), SUBSTRING_INDEX(USER(), ''@'', 1)), 50), NOW(), ''',
        modType, ''')');
    END IF;
    EXECUTE IMMEDIATE CONCAT('CREATE OR REPLACE TRIGGER `', TableName, '_Audit', modType, '` AFTER ', ev, ' ON `', TableName,
      '` FOR EACH ROW BEGIN IF COALESCE(@audit_off, @melberia_run) IS NULL THEN ', body, '; END IF; END');
    SET i = i + 1;
  END WHILE;
END //

-- Each UserActionLog row the program writes names its user: the audit rows of later bulk copies
-- on this connection carry that name (not the rows a data import or restore writes).
CREATE TRIGGER UserActionLog_AuditUser AFTER INSERT ON [UserActionLog] FOR EACH ROW
BEGIN
  IF COALESCE(@audit_off, @melberia_run) IS NULL AND NULLIF(TRIM(NEW.UserName), '') IS NOT NULL THEN
    SET @audit_user = TRIM(NEW.UserName);
  END IF;
END //

-- Every audit trigger: the transaction, inventory and material balance trees (parent table and
-- key of each), then the reference tables the AUDIT screen lists (AuditedTables) and the child
-- tables their records carry (ParentKey: the parent's key in KeyFields). A database file that
-- changes the columns of one of these tables after this file calls it again.
CREATE PROCEDURE utlMakeAllAuditTriggers()
BEGIN
  DECLARE done int DEFAULT 0;
  DECLARE t, p, k varchar(64);
  DECLARE cur CURSOR FOR
    SELECT 'TransferSeries', NULL, NULL UNION ALL
    SELECT 'TransactionHeader', 'TransferSeries', 'SeriesID' UNION ALL
    SELECT 'TransactionMaterial', 'TransactionHeader', 'VersionID' UNION ALL
    SELECT 'TransactionElement', 'TransactionMaterial', 'MaterialID' UNION ALL
    SELECT 'TransactionIsotope', 'TransactionElement', 'ElementID' UNION ALL
    SELECT 'TransactionConciseNotes', 'TransactionHeader', 'VersionID' UNION ALL
    SELECT 'TransactionProcess', 'TransactionHeader', 'VersionID' UNION ALL
    SELECT 'TransactionProcessDetail', 'TransactionProcess', 'ProcessID' UNION ALL
    SELECT 'TransactionObligationMaterial', 'TransactionHeader', 'VersionID' UNION ALL
    SELECT 'TransactionObligationElement', 'TransactionObligationMaterial', 'ObligationID' UNION ALL
    SELECT 'TransactionObligationIsotope', 'TransactionObligationElement', 'ElementID' UNION ALL
    SELECT 'InventoryReportDate', NULL, NULL UNION ALL
    SELECT 'InventoryMaterial', 'InventoryReportDate', 'InventoryPeriodID' UNION ALL
    SELECT 'InventoryElement', 'InventoryMaterial', 'MaterialID' UNION ALL
    SELECT 'InventoryIsotope', 'InventoryElement', 'ElementID' UNION ALL
    SELECT 'InventoryConciseNotes', 'InventoryMaterial', 'MaterialID' UNION ALL
    SELECT 'InventoryProcess', 'InventoryMaterial', 'MaterialID' UNION ALL
    SELECT 'InventoryProcessDetail', 'InventoryProcess', 'ProcessID' UNION ALL
    SELECT 'MaterialBalanceReportDate', NULL, NULL UNION ALL
    SELECT 'MaterialBalanceMaterial', 'MaterialBalanceReportDate', 'MaterialBalancePeriodID' UNION ALL
    SELECT 'MaterialBalanceElement', 'MaterialBalanceMaterial', 'MaterialID' UNION ALL
    SELECT 'MaterialBalanceIsotope', 'MaterialBalanceElement', 'ElementID' UNION ALL
    SELECT 'MaterialBalanceConciseNotes', 'MaterialBalanceMaterial', 'MaterialID' UNION ALL
    SELECT 'MaterialBalanceProcess', 'MaterialBalanceMaterial', 'MaterialID' UNION ALL
    SELECT 'MaterialBalanceProcessDetail', 'MaterialBalanceProcess', 'ProcessID' UNION ALL
    SELECT a.TableName, NULL, NULL FROM [AuditedTables] a UNION ALL
    SELECT 'CompCodeMaterial', NULL, 'CompCodeID' UNION ALL
    SELECT 'ContractDetailLines', NULL, 'ContractID' UNION ALL
    SELECT 'PreviousProjectNumber', NULL, 'ProjectNumberID' UNION ALL
    SELECT 'ReportAutoRunParameters', NULL, 'ReportAutoRunID' UNION ALL
    SELECT 'ReportIDParameters', NULL, 'ReportKeyID' UNION ALL
    SELECT 'INMTSMaterial', NULL, 'INMTSID' UNION ALL
    SELECT 'INMTSOriginationIntermediateRIS', NULL, 'INMTSID' UNION ALL
    SELECT 'RISMaterialTypeInventory', NULL, 'RIS' UNION ALL
    SELECT 'RISMaterialTypeMaterialBalance', NULL, 'RIS' UNION ALL
    SELECT 'RISMaterialTypeTransaction', NULL, 'RIS';
  DECLARE CONTINUE HANDLER FOR NOT FOUND SET done = 1;
  OPEN cur;
  each_table: LOOP
    FETCH cur INTO t, p, k;
    IF done THEN LEAVE each_table; END IF;
    CALL utlMakeAuditTriggers(t, p, k);
  END LOOP;
  CLOSE cur;
END //

DELIMITER ;

-- The reference tables whose RalraLor collection has an audit mode (the AUDIT screen's list).
INSERT IGNORE INTO [AuditedTables] ([TableName]) VALUES
  ('Address'), ('Annex'), ('BilateralAgreements'), ('CompCode'), ('Contact'), ('Contract'), ('ContractorDirectory'),
  ('Cost'), ('FieldOffice'), ('GlobalParameters'), ('GovernmentNotification'), ('HeadQuartersDivision'),
  ('IAEACompCode'), ('IAEAFacilityAttachment'), ('IAEAHistory'), ('InternationalNuclearMaterialTracking'),
  ('LicenseeDirectory'), ('LinkContactAddress'), ('LinkContactRISAddress'), ('LinkRISAddress'), ('MBRCategory'),
  ('MaterialType'), ('Personnel'), ('PossessionLimits'), ('ProcessRun'), ('ProjectNumber'), ('RIS'), ('RISPairs'),
  ('RISReportingUnits'), ('ReportAutoRun'), ('ReportID'), ('ReportLog'), ('ReportRIS'), ('SAMSDistribution'),
  ('SAMSRISAddress'), ('ScrapCode'), ('StaticData');

CALL utlMakeAllAuditTriggers();

ALTER TABLE [AdminAudit] ADD INDEX IF NOT EXISTS [ix_TableName] ([TableName], [SystemDate]);

DELIMITER //

-- One level of an audit tree: the rows of AuditTable whose ParentID is in the set ParentSet,
-- kept as the set ResultSet for the next level and returned as a result set.
CREATE PROCEDURE utlSelectAuditLevel(IN AuditTable varchar(64), IN ParentSet varchar(64), IN ResultSet varchar(64))
BEGIN
  EXECUTE IMMEDIATE CONCAT('DROP TEMPORARY TABLE IF EXISTS `', ResultSet, '`');
  EXECUTE IMMEDIATE CONCAT('CREATE TEMPORARY TABLE `', ResultSet, '` (AuditID int PRIMARY KEY) SELECT c.AuditID FROM `',
    AuditTable, '` c JOIN `', ParentSet, '` p ON c.ParentID = p.AuditID');
  EXECUTE IMMEDIATE CONCAT('SELECT c.* FROM `', AuditTable, '` c JOIN `', ResultSet, '` r ON r.AuditID = c.AuditID ORDER BY c.AuditID');
END //

-- AUDIT_TRANS (TransactionAuditForm, NS_Audit_Transaction TransferSeries.FindData): the audit
-- rows of the transfer series chosen by ShipperRis, ReceiverRis, TransferNumber (a LIKE pattern),
-- FiscalYear and ProcessPeriod (a header of the series in that period), each with the audit rows
-- of its records below it, in the order FindAuditTransaction names the tables. The form sends
-- the other criteria of the transaction search empty or as Now(); they select nothing here.
CREATE PROCEDURE Get_TransactionAuditDataAll(IN TableName varchar(128), IN DateLastUpdated datetime, IN ServerName varchar(128),
  IN DatabaseName varchar(128), IN ShipperRis varchar(10), IN ReceiverRis varchar(10), IN StartDate datetime, IN EndDate datetime,
  IN RunNumber int, IN GeneratedData varchar(10), IN ExcludeHistoricalData varchar(10), IN MaterialType varchar(10),
  IN GenericMaterialType varchar(10), IN TransferNumber varchar(50), IN FiscalYear int, IN ProcessPeriod int, IN ReturnNoRows varchar(1))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS auditset_TransferSeries;
  CREATE TEMPORARY TABLE auditset_TransferSeries (AuditID int PRIMARY KEY)
    SELECT s.AuditID FROM [Audit_TransferSeries] s
     WHERE IFNULL(ReturnNoRows, 'N') <> 'Y'
       AND (ShipperRis IS NULL OR s.ShipperRIS = ShipperRis)
       AND (ReceiverRis IS NULL OR s.ReceiverRIS = ReceiverRis)
       AND (TransferNumber IS NULL OR s.TransferNumber LIKE TransferNumber)
       AND (FiscalYear IS NULL OR s.FiscalYear = FiscalYear)
       AND (ProcessPeriod IS NULL OR s.SeriesID IN (SELECT h.SeriesID FROM [Audit_TransactionHeader] h WHERE h.ProcessPeriod = ProcessPeriod));
  SELECT s.* FROM [Audit_TransferSeries] s JOIN auditset_TransferSeries r ON r.AuditID = s.AuditID ORDER BY s.AuditID;
  CALL utlSelectAuditLevel('Audit_TransactionHeader', 'auditset_TransferSeries', 'auditset_TransactionHeader');
  CALL utlSelectAuditLevel('Audit_TransactionMaterial', 'auditset_TransactionHeader', 'auditset_TransactionMaterial');
  CALL utlSelectAuditLevel('Audit_TransactionElement', 'auditset_TransactionMaterial', 'auditset_TransactionElement');
  CALL utlSelectAuditLevel('Audit_TransactionIsotope', 'auditset_TransactionElement', 'auditset_TransactionIsotope');
  CALL utlSelectAuditLevel('Audit_TransactionConciseNotes', 'auditset_TransactionHeader', 'auditset_TransactionConciseNotes');
  CALL utlSelectAuditLevel('Audit_TransactionProcess', 'auditset_TransactionHeader', 'auditset_TransactionProcess');
  CALL utlSelectAuditLevel('Audit_TransactionProcessDetail', 'auditset_TransactionProcess', 'auditset_TransactionProcessDetail');
  CALL utlSelectAuditLevel('Audit_TransactionObligationMaterial', 'auditset_TransactionHeader', 'auditset_TransactionObligationMaterial');
  CALL utlSelectAuditLevel('Audit_TransactionObligationElement', 'auditset_TransactionObligationMaterial', 'auditset_TransactionObligationElement');
  CALL utlSelectAuditLevel('Audit_TransactionObligationIsotope', 'auditset_TransactionObligationElement', 'auditset_TransactionObligationIsotope');
  SELECT e.* FROM [TransactionErrorCode] e ORDER BY e.ErrorID;
  DROP TEMPORARY TABLE auditset_TransferSeries, auditset_TransactionHeader, auditset_TransactionMaterial, auditset_TransactionElement,
    auditset_TransactionIsotope, auditset_TransactionConciseNotes, auditset_TransactionProcess, auditset_TransactionProcessDetail,
    auditset_TransactionObligationMaterial, auditset_TransactionObligationElement, auditset_TransactionObligationIsotope;
END //

DELIMITER ;
