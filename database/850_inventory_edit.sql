-- Inventory edit and audit screens (025 InventoryForm, InventoryAuditForm) through NSDataLogic
-- FindInventory / FindAuditInventory; conventions in 000_session.sql. NSBusinessLogic names the
-- result sets by position, so each procedure returns its tables in the order given.
-- A text criterion that is NULL or blank matches every row, a number 0 or NULL likewise, and a
-- NULL date leaves that end of the range open (the end date counts as the whole day).

DELIMITER //

-- Get_InventoryDataAll: the report dates of the RIS, inventory dates, period, run, process period
-- (yyyymm of the inventory date) and material criteria given, then their materials (HasErrors
-- 'Y' when a process of the material has an error not excluded), elements, isotopes, notes,
-- processes, process details, and the error codes. GeneratedData 'G' includes generated report
-- dates; ExcludeClosedInventoryData 'Y' leaves out closed ones; ReturnNoRows 'Y' gives the shapes.
CREATE PROCEDURE Get_InventoryDataAll(IN TableName varchar(128), IN DateLastUpdated datetime, IN ServerName varchar(128),
  IN DatabaseName varchar(128), IN InventoryPeriodID int, IN ProcessID int, IN MaterialID int, IN ElementID int, IN IsotopeID int,
  IN Ris varchar(10), IN StartDate datetime, IN EndDate datetime, IN RunNumber int, IN GeneratedData varchar(10),
  IN ExcludeClosedInventoryData varchar(1), IN MaterialType varchar(10), IN GenericMaterialType varchar(10),
  IN SequenceNumberFrom int, IN SequenceNumberTo int, IN ProcessPeriod int, IN ReturnNoRows varchar(1))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS inv_Materials;
  CREATE TEMPORARY TABLE inv_Materials (MaterialID int PRIMARY KEY, InventoryPeriodID int);
  DROP TEMPORARY TABLE IF EXISTS inv_Periods;
  CREATE TEMPORARY TABLE inv_Periods (InventoryPeriodID int PRIMARY KEY);
  IF IFNULL(ReturnNoRows, 'N') <> 'Y' THEN
    INSERT INTO inv_Materials (MaterialID, InventoryPeriodID)
    SELECT m.MaterialID, m.InventoryPeriodID
    FROM [InventoryMaterial] m JOIN [InventoryReportDate] r ON r.InventoryPeriodID = m.InventoryPeriodID
    WHERE (IFNULL(InventoryPeriodID, 0) = 0 OR r.InventoryPeriodID = InventoryPeriodID)
      AND (IFNULL(MaterialID, 0) = 0 OR m.MaterialID = MaterialID)
      AND (IFNULL(SequenceNumberFrom, 0) = 0 OR m.SequenceNumber >= SequenceNumberFrom)
      AND (IFNULL(SequenceNumberTo, 0) = 0 OR m.SequenceNumber <= SequenceNumberTo)
      AND (IFNULL(ProcessID, 0) = 0 OR EXISTS (SELECT 1 FROM [InventoryProcess] p WHERE p.MaterialID = m.MaterialID AND p.ProcessID = ProcessID))
      AND (IFNULL(RunNumber, 0) = 0 OR EXISTS (SELECT 1 FROM [InventoryProcess] p WHERE p.MaterialID = m.MaterialID AND p.RunNumber = RunNumber))
      AND (IFNULL(ElementID, 0) = 0 OR EXISTS (SELECT 1 FROM [InventoryElement] e WHERE e.MaterialID = m.MaterialID AND e.ElementID = ElementID))
      AND (IFNULL(IsotopeID, 0) = 0 OR EXISTS (SELECT 1 FROM [InventoryElement] e JOIN [InventoryIsotope] i ON i.ElementID = e.ElementID
                                               WHERE e.MaterialID = m.MaterialID AND i.IsotopeID = IsotopeID))
      AND (TRIM(IFNULL(MaterialType, '')) = '' OR EXISTS (SELECT 1 FROM [InventoryElement] e JOIN [InventoryIsotope] i ON i.ElementID = e.ElementID
                                               WHERE e.MaterialID = m.MaterialID AND i.MaterialType = TRIM(MaterialType)))
      AND (TRIM(IFNULL(GenericMaterialType, '')) = '' OR EXISTS (SELECT 1 FROM [InventoryElement] e JOIN [InventoryIsotope] i ON i.ElementID = e.ElementID
                                               WHERE e.MaterialID = m.MaterialID AND i.GenericMaterialType = TRIM(GenericMaterialType)));

    INSERT INTO inv_Periods (InventoryPeriodID)
    SELECT r.InventoryPeriodID FROM [InventoryReportDate] r
    WHERE (IFNULL(InventoryPeriodID, 0) = 0 OR r.InventoryPeriodID = InventoryPeriodID)
      AND (TRIM(IFNULL(Ris, '')) = '' OR r.RIS = TRIM(Ris))
      AND (StartDate IS NULL OR r.InventoryDate >= DATE(StartDate))
      AND (EndDate IS NULL OR r.InventoryDate < DATE(EndDate) + INTERVAL 1 DAY)
      AND (IFNULL(ProcessPeriod, 0) = 0 OR YEAR(r.InventoryDate) * 100 + MONTH(r.InventoryDate) = ProcessPeriod)
      AND (IFNULL(GeneratedData, '') = 'G' OR TRIM(IFNULL(r.GeneratedData, '')) = '')
      AND (IFNULL(ExcludeClosedInventoryData, 'N') <> 'Y' OR r.DateClosed IS NULL)
      -- with a material criterion only report dates holding such a material are kept
      AND ((IFNULL(MaterialID, 0) = 0 AND IFNULL(ProcessID, 0) = 0 AND IFNULL(RunNumber, 0) = 0 AND IFNULL(ElementID, 0) = 0
            AND IFNULL(IsotopeID, 0) = 0 AND TRIM(IFNULL(MaterialType, '')) = '' AND TRIM(IFNULL(GenericMaterialType, '')) = ''
            AND IFNULL(SequenceNumberFrom, 0) = 0 AND IFNULL(SequenceNumberTo, 0) = 0)
           OR r.InventoryPeriodID IN (SELECT im.InventoryPeriodID FROM inv_Materials im));
    DELETE FROM inv_Materials WHERE inv_Materials.InventoryPeriodID NOT IN (SELECT ip.InventoryPeriodID FROM inv_Periods ip);
  END IF;

  SELECT r.* FROM [InventoryReportDate] r JOIN inv_Periods s ON s.InventoryPeriodID = r.InventoryPeriodID
  ORDER BY r.RIS, r.InventoryDate, r.InventoryPeriodID;
  SELECT m.*, CASE WHEN EXISTS (SELECT 1 FROM [InventoryProcess] p JOIN [InventoryProcessDetail] d ON d.ProcessID = p.ProcessID
                                WHERE p.MaterialID = m.MaterialID AND IFNULL(d.ExcludeError, 'N') <> 'Y') THEN 'Y' ELSE 'N' END AS [HasErrors]
  FROM [InventoryMaterial] m JOIN inv_Materials s ON s.MaterialID = m.MaterialID
  ORDER BY m.InventoryPeriodID, m.SequenceNumber, m.MaterialID;
  SELECT e.* FROM [InventoryElement] e JOIN inv_Materials s ON s.MaterialID = e.MaterialID ORDER BY e.MaterialID, e.ElementID;
  SELECT i.* FROM [InventoryIsotope] i JOIN [InventoryElement] e ON e.ElementID = i.ElementID JOIN inv_Materials s ON s.MaterialID = e.MaterialID
  ORDER BY i.ElementID, i.IsotopeID;
  SELECT n.* FROM [InventoryConciseNotes] n JOIN inv_Materials s ON s.MaterialID = n.MaterialID ORDER BY n.MaterialID, n.LineNumber;
  SELECT p.* FROM [InventoryProcess] p JOIN inv_Materials s ON s.MaterialID = p.MaterialID ORDER BY p.MaterialID, p.WorkDate DESC, p.RunNumber DESC;
  SELECT d.* FROM [InventoryProcessDetail] d JOIN [InventoryProcess] p ON p.ProcessID = d.ProcessID JOIN inv_Materials s ON s.MaterialID = p.MaterialID
  ORDER BY d.ProcessID, d.LineNumber, d.ErrorID;
  SELECT c.* FROM [InventoryErrorCode] c ORDER BY c.ErrorID;
  DROP TEMPORARY TABLE inv_Materials;
  DROP TEMPORARY TABLE inv_Periods;
END //

-- Get_InventoryAuditDataAll (AUDIT_INV, InventoryAuditForm): the audit rows of the report dates of the RIS
-- changed between StartDate and EndDate (each optional, the end date counting as the whole day;
-- with a material type, only report dates holding a material of that type), each with the audit
-- rows of its records below it (ParentID, as 550_audit.sql writes them): materials, elements,
-- isotopes, notes, processes and process details, in the order FindAuditInventory names the tables.
CREATE PROCEDURE Get_InventoryAuditDataAll(IN Ris varchar(10), IN StartDate datetime, IN EndDate datetime,
  IN MaterialType varchar(10), IN GenericMaterialType varchar(10))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS auditset_InventoryReportDate;
  CREATE TEMPORARY TABLE auditset_InventoryReportDate (AuditID int PRIMARY KEY)
    SELECT a.AuditID FROM [Audit_InventoryReportDate] a
     WHERE (TRIM(IFNULL(Ris, '')) = '' OR a.RIS = TRIM(Ris))
       AND (StartDate IS NULL OR a.SystemDate >= DATE(StartDate))
       AND (EndDate IS NULL OR a.SystemDate < DATE(EndDate) + INTERVAL 1 DAY)
       AND ((TRIM(IFNULL(MaterialType, '')) = '' AND TRIM(IFNULL(GenericMaterialType, '')) = '')
            OR a.InventoryPeriodID IN (SELECT m.InventoryPeriodID FROM [Audit_InventoryMaterial] m JOIN [Audit_InventoryElement] e ON e.MaterialID = m.MaterialID
                   JOIN [Audit_InventoryIsotope] i ON i.ElementID = e.ElementID
                   WHERE (TRIM(IFNULL(MaterialType, '')) = '' OR i.MaterialType = TRIM(MaterialType))
                     AND (TRIM(IFNULL(GenericMaterialType, '')) = '' OR i.GenericMaterialType = TRIM(GenericMaterialType))));
  SELECT a.* FROM [Audit_InventoryReportDate] a JOIN auditset_InventoryReportDate r ON r.AuditID = a.AuditID ORDER BY a.AuditID;
  CALL utlSelectAuditLevel('Audit_InventoryMaterial', 'auditset_InventoryReportDate', 'auditset_InventoryMaterial');
  CALL utlSelectAuditLevel('Audit_InventoryElement', 'auditset_InventoryMaterial', 'auditset_InventoryElement');
  CALL utlSelectAuditLevel('Audit_InventoryIsotope', 'auditset_InventoryElement', 'auditset_InventoryIsotope');
  CALL utlSelectAuditLevel('Audit_InventoryConciseNotes', 'auditset_InventoryMaterial', 'auditset_InventoryConciseNotes');
  CALL utlSelectAuditLevel('Audit_InventoryProcess', 'auditset_InventoryMaterial', 'auditset_InventoryProcess');
  CALL utlSelectAuditLevel('Audit_InventoryProcessDetail', 'auditset_InventoryProcess', 'auditset_InventoryProcessDetail');
  DROP TEMPORARY TABLE auditset_InventoryReportDate, auditset_InventoryMaterial, auditset_InventoryElement, auditset_InventoryIsotope,
    auditset_InventoryConciseNotes, auditset_InventoryProcess, auditset_InventoryProcessDetail;
END //

DELIMITER ;
