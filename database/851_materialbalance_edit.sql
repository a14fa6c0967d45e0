-- Material balance edit and audit screens (025 MaterialBalanceForm, MaterialBalanceAuditForm)
-- through NSDataLogic FindMaterialBalance / FindAuditMaterialBalance; conventions in 000_session.sql. NSBusinessLogic names the
-- result sets by position, so each procedure returns its tables in the order given.
-- A text criterion that is NULL or blank matches every row, a number 0 or NULL likewise, and a
-- NULL date leaves that end of the range open (the end date counts as the whole day).

DELIMITER //

-- Get_MaterialBalanceDataAll: the material balance periods of the RIS, dates (a period is kept
-- when it overlaps StartDate..EndDate), period, run, process period (yyyymm of the end date) and
-- material criteria given, then their materials, elements, isotopes, notes, processes, process
-- details, and the error codes. GeneratedData 'G' includes generated periods;
-- ExcludeClosedMaterialBalanceData 'Y' leaves out closed ones; ReturnNoRows 'Y' gives the shapes.
CREATE PROCEDURE Get_MaterialBalanceDataAll(IN TableName varchar(128), IN DateLastUpdated datetime, IN ServerName varchar(128),
  IN DatabaseName varchar(128), IN MaterialBalancePeriodID int, IN ProcessID int, IN MaterialID int, IN ElementID int, IN IsotopeID int,
  IN Ris varchar(10), IN StartDate datetime, IN EndDate datetime, IN RunNumber int, IN GeneratedData varchar(10),
  IN ExcludeClosedMaterialBalanceData varchar(1), IN MaterialType varchar(10), IN GenericMaterialType varchar(10),
  IN SequenceNumberFrom int, IN SequenceNumberTo int, IN ProcessPeriod int, IN ReturnNoRows varchar(1))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS mb_Materials;
  CREATE TEMPORARY TABLE mb_Materials (MaterialID int PRIMARY KEY, MaterialBalancePeriodID int);
  DROP TEMPORARY TABLE IF EXISTS mb_Periods;
  CREATE TEMPORARY TABLE mb_Periods (MaterialBalancePeriodID int PRIMARY KEY);
  IF IFNULL(ReturnNoRows, 'N') <> 'Y' THEN
    INSERT INTO mb_Materials (MaterialID, MaterialBalancePeriodID)
    SELECT m.MaterialID, m.MaterialBalancePeriodID
    FROM [MaterialBalanceMaterial] m JOIN [MaterialBalanceReportDate] r ON r.MaterialBalancePeriodID = m.MaterialBalancePeriodID
    WHERE (IFNULL(MaterialBalancePeriodID, 0) = 0 OR r.MaterialBalancePeriodID = MaterialBalancePeriodID)
      AND (IFNULL(MaterialID, 0) = 0 OR m.MaterialID = MaterialID)
      AND (IFNULL(SequenceNumberFrom, 0) = 0 OR m.SequenceNumber >= SequenceNumberFrom)
      AND (IFNULL(SequenceNumberTo, 0) = 0 OR m.SequenceNumber <= SequenceNumberTo)
      AND (IFNULL(ProcessID, 0) = 0 OR EXISTS (SELECT 1 FROM [MaterialBalanceProcess] p WHERE p.MaterialID = m.MaterialID AND p.ProcessID = ProcessID))
      AND (IFNULL(RunNumber, 0) = 0 OR EXISTS (SELECT 1 FROM [MaterialBalanceProcess] p WHERE p.MaterialID = m.MaterialID AND p.RunNumber = RunNumber))
      AND (IFNULL(ElementID, 0) = 0 OR EXISTS (SELECT 1 FROM [MaterialBalanceElement] e WHERE e.MaterialID = m.MaterialID AND e.ElementID = ElementID))
      AND (IFNULL(IsotopeID, 0) = 0 OR EXISTS (SELECT 1 FROM [MaterialBalanceElement] e JOIN [MaterialBalanceIsotope] i ON i.ElementID = e.ElementID
                                               WHERE e.MaterialID = m.MaterialID AND i.IsotopeID = IsotopeID))
      AND (TRIM(IFNULL(MaterialType, '')) = '' OR EXISTS (SELECT 1 FROM [MaterialBalanceElement] e JOIN [MaterialBalanceIsotope] i ON i.ElementID = e.ElementID
                                               WHERE e.MaterialID = m.MaterialID AND i.MaterialType = TRIM(MaterialType)))
      AND (TRIM(IFNULL(GenericMaterialType, '')) = '' OR EXISTS (SELECT 1 FROM [MaterialBalanceElement] e JOIN [MaterialBalanceIsotope] i ON i.ElementID = e.ElementID
                                               WHERE e.MaterialID = m.MaterialID AND i.GenericMaterialType = TRIM(GenericMaterialType)));

    INSERT INTO mb_Periods (MaterialBalancePeriodID)
    SELECT r.MaterialBalancePeriodID FROM [MaterialBalanceReportDate] r
    WHERE (IFNULL(MaterialBalancePeriodID, 0) = 0 OR r.MaterialBalancePeriodID = MaterialBalancePeriodID)
      AND (TRIM(IFNULL(Ris, '')) = '' OR r.RIS = TRIM(Ris))
      AND (StartDate IS NULL OR r.EndDate >= DATE(StartDate))
      AND (EndDate IS NULL OR r.StartDate < DATE(EndDate) + INTERVAL 1 DAY)
      AND (IFNULL(ProcessPeriod, 0) = 0 OR YEAR(r.EndDate) * 100 + MONTH(r.EndDate) = ProcessPeriod)
      AND (IFNULL(GeneratedData, '') = 'G' OR TRIM(IFNULL(r.GeneratedData, '')) = '')
      AND (IFNULL(ExcludeClosedMaterialBalanceData, 'N') <> 'Y' OR r.DateClosed IS NULL)
      -- with a material criterion only periods holding such a material are kept
      AND ((IFNULL(MaterialID, 0) = 0 AND IFNULL(ProcessID, 0) = 0 AND IFNULL(RunNumber, 0) = 0 AND IFNULL(ElementID, 0) = 0
            AND IFNULL(IsotopeID, 0) = 0 AND TRIM(IFNULL(MaterialType, '')) = '' AND TRIM(IFNULL(GenericMaterialType, '')) = ''
            AND IFNULL(SequenceNumberFrom, 0) = 0 AND IFNULL(SequenceNumberTo, 0) = 0)
           OR r.MaterialBalancePeriodID IN (SELECT im.MaterialBalancePeriodID FROM mb_Materials im));
    DELETE FROM mb_Materials WHERE mb_Materials.MaterialBalancePeriodID NOT IN (SELECT ip.MaterialBalancePeriodID FROM mb_Periods ip);
  END IF;

  SELECT r.* FROM [MaterialBalanceReportDate] r JOIN mb_Periods s ON s.MaterialBalancePeriodID = r.MaterialBalancePeriodID
  ORDER BY r.RIS, r.StartDate, r.MaterialBalancePeriodID;
  SELECT m.* FROM [MaterialBalanceMaterial] m JOIN mb_Materials s ON s.MaterialID = m.MaterialID
  ORDER BY m.MaterialBalancePeriodID, m.SequenceNumber, m.MaterialID;
  SELECT e.* FROM [MaterialBalanceElement] e JOIN mb_Materials s ON s.MaterialID = e.MaterialID ORDER BY e.MaterialID, e.ElementID;
  SELECT i.* FROM [MaterialBalanceIsotope] i JOIN [MaterialBalanceElement] e ON e.ElementID = i.ElementID JOIN mb_Materials s ON s.MaterialID = e.MaterialID
  ORDER BY i.ElementID, i.IsotopeID;
  SELECT n.* FROM [MaterialBalanceConciseNotes] n JOIN mb_Materials s ON s.MaterialID = n.MaterialID ORDER BY n.MaterialID, n.LineNumber;
  SELECT p.* FROM [MaterialBalanceProcess] p JOIN mb_Materials s ON s.MaterialID = p.MaterialID ORDER BY p.MaterialID, p.WorkDate DESC, p.RunNumber DESC;
  SELECT d.* FROM [MaterialBalanceProcessDetail] d JOIN [MaterialBalanceProcess] p ON p.ProcessID = d.ProcessID JOIN mb_Materials s ON s.MaterialID = p.MaterialID
  ORDER BY d.ProcessID, d.LineNumber, d.ErrorID;
  SELECT c.* FROM [MaterialBalanceErrorCode] c ORDER BY c.ErrorID;
  DROP TEMPORARY TABLE mb_Materials;
  DROP TEMPORARY TABLE mb_Periods;
END //

-- Get_MaterialBalanceAuditDataAll (AUDIT_MB, MaterialBalanceAuditForm): the audit rows of the material balance periods of the RIS
-- changed between StartDate and EndDate (each optional, the end date counting as the whole day;
-- with a material type, only material balance periods holding a material of that type), each with the audit
-- rows of its records below it (ParentID, as 550_audit.sql writes them): materials, elements,
-- isotopes, notes, processes and process details, and the error codes, in the order
-- FindAuditMaterialBalance names the tables.
CREATE PROCEDURE Get_MaterialBalanceAuditDataAll(IN Ris varchar(10), IN StartDate datetime, IN EndDate datetime,
  IN MaterialType varchar(10), IN GenericMaterialType varchar(10))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS auditset_MaterialBalanceReportDate;
  CREATE TEMPORARY TABLE auditset_MaterialBalanceReportDate (AuditID int PRIMARY KEY)
    SELECT a.AuditID FROM [Audit_MaterialBalanceReportDate] a
     WHERE (TRIM(IFNULL(Ris, '')) = '' OR a.RIS = TRIM(Ris))
       AND (StartDate IS NULL OR a.SystemDate >= DATE(StartDate))
       AND (EndDate IS NULL OR a.SystemDate < DATE(EndDate) + INTERVAL 1 DAY)
       AND ((TRIM(IFNULL(MaterialType, '')) = '' AND TRIM(IFNULL(GenericMaterialType, '')) = '')
            OR a.MaterialBalancePeriodID IN (SELECT m.MaterialBalancePeriodID FROM [Audit_MaterialBalanceMaterial] m JOIN [Audit_MaterialBalanceElement] e ON e.MaterialID = m.MaterialID
                   JOIN [Audit_MaterialBalanceIsotope] i ON i.ElementID = e.ElementID
                   WHERE (TRIM(IFNULL(MaterialType, '')) = '' OR i.MaterialType = TRIM(MaterialType))
                     AND (TRIM(IFNULL(GenericMaterialType, '')) = '' OR i.GenericMaterialType = TRIM(GenericMaterialType))));
  SELECT a.* FROM [Audit_MaterialBalanceReportDate] a JOIN auditset_MaterialBalanceReportDate r ON r.AuditID = a.AuditID ORDER BY a.AuditID;
  CALL utlSelectAuditLevel('Audit_MaterialBalanceMaterial', 'auditset_MaterialBalanceReportDate', 'auditset_MaterialBalanceMaterial');
  CALL utlSelectAuditLevel('Audit_MaterialBalanceElement', 'auditset_MaterialBalanceMaterial', 'auditset_MaterialBalanceElement');
  CALL utlSelectAuditLevel('Audit_MaterialBalanceIsotope', 'auditset_MaterialBalanceElement', 'auditset_MaterialBalanceIsotope');
  CALL utlSelectAuditLevel('Audit_MaterialBalanceConciseNotes', 'auditset_MaterialBalanceMaterial', 'auditset_MaterialBalanceConciseNotes');
  CALL utlSelectAuditLevel('Audit_MaterialBalanceProcess', 'auditset_MaterialBalanceMaterial', 'auditset_MaterialBalanceProcess');
  CALL utlSelectAuditLevel('Audit_MaterialBalanceProcessDetail', 'auditset_MaterialBalanceProcess', 'auditset_MaterialBalanceProcessDetail');
  SELECT c.* FROM [MaterialBalanceErrorCode] c ORDER BY c.ErrorID;
  DROP TEMPORARY TABLE auditset_MaterialBalanceReportDate, auditset_MaterialBalanceMaterial, auditset_MaterialBalanceElement, auditset_MaterialBalanceIsotope,
    auditset_MaterialBalanceConciseNotes, auditset_MaterialBalanceProcess, auditset_MaterialBalanceProcessDetail;
END //

DELIMITER ;

-- The simulated SAMS form 742 that MaterialBalanceForm.BuildXMLSams742 prints for SAMS742Form.
INSERT INTO [ReportID] ([ReportID], [Name], [ReportTitle1], [Form], [ReportCount], [ProcedureName], [StyleSheetName]) VALUES
  ('FORM-742', 'Form 742', 'Material Balance Report', 'FORM-742', 0, '', 'FORM-742.xsl');
