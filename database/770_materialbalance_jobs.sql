-- The material balance jobs' procedures (025 MaterialBalanceProcessForm, MaterialBalanceCloseForm,
-- MaterialBalanceBatchDeleteForm, mdiMain MBDELETEDUPOPEN, MaterialBalanceSearch through 030
-- CALVALIO.LookUp; the 026 MaterialBalanceRules edit checks through NSDataLogic.FindMaterialBalance);
-- conventions in 000_session.sql. A process detail counts as an error unless ExcludeError is 'T' or
-- 'Y'. Categories (MaterialBalanceCategory) group as MaterialBalanceRules.TotMB groups them: 08 and
-- 09 beginning balance, below 50 increases, 50 to 79 decreases, 80 and 81 ending balance, 82 to 99
-- obligations.

DELIMITER //

-- Removes the materials in mbj_Mat (MaterialID) with their elements, isotopes, notes, processes and
-- process details.
CREATE PROCEDURE mbj_DeleteMaterials()
BEGIN
  DELETE d FROM [MaterialBalanceProcessDetail] d JOIN [MaterialBalanceProcess] p ON p.ProcessID = d.ProcessID JOIN mbj_Mat x ON x.MaterialID = p.MaterialID;
  DELETE p FROM [MaterialBalanceProcess] p JOIN mbj_Mat x ON x.MaterialID = p.MaterialID;
  DELETE n FROM [MaterialBalanceConciseNotes] n JOIN mbj_Mat x ON x.MaterialID = n.MaterialID;
  DELETE i FROM [MaterialBalanceIsotope] i JOIN [MaterialBalanceElement] e ON e.ElementID = i.ElementID JOIN mbj_Mat x ON x.MaterialID = e.MaterialID;
  DELETE e FROM [MaterialBalanceElement] e JOIN mbj_Mat x ON x.MaterialID = e.MaterialID;
  DELETE m FROM [MaterialBalanceMaterial] m JOIN mbj_Mat x ON x.MaterialID = m.MaterialID;
END //

-- Get_MaterialBalanceDuplicates (MaterialBalanceProcessForm.CheckForDuplicates): the rows of #work
-- (MaterialBalancePeriodID, RIS, StartDate, EndDate, MaterialType) whose facility already has a
-- reported (not generated) material balance for the same dates holding that material type. The
-- program reads the columns by position and compares the dates as its short date text (M/d/yyyy).
CREATE PROCEDURE Get_MaterialBalanceDuplicates()
BEGIN
  SELECT w.MaterialBalancePeriodID, TRIM(w.RIS) AS RIS, DATE_FORMAT(w.StartDate, '%c/%e/%Y') AS StartDate,
         DATE_FORMAT(w.EndDate, '%c/%e/%Y') AS EndDate, w.MaterialType
  FROM `#work` w
  WHERE EXISTS (SELECT 1 FROM [MaterialBalanceReportDate] r JOIN [MaterialBalanceMaterial] m ON m.MaterialBalancePeriodID = r.MaterialBalancePeriodID
                JOIN [MaterialBalanceElement] e ON e.MaterialID = m.MaterialID JOIN [MaterialBalanceIsotope] i ON i.ElementID = e.ElementID
                WHERE r.RIS = TRIM(w.RIS) AND DATE(r.StartDate) = DATE(w.StartDate) AND DATE(r.EndDate) = DATE(w.EndDate)
                  AND TRIM(IFNULL(r.GeneratedData, '')) = '' AND r.MaterialBalancePeriodID <> IFNULL(w.MaterialBalancePeriodID, 0)
                  AND i.MaterialType = w.MaterialType)
  ORDER BY w.RIS, w.StartDate, w.MaterialType;
END //

-- Get_MaterialBalanceDataEditCheck (MaterialBalanceProcessForm.FindDataForEditChecks, the
-- edit-check layout of NSBusinessLogic.FindMaterialBalance): the materials processed in the run (a
-- process row of RunNumber on the work day) and their report dates, in 9 tables: report dates,
-- materials, elements, isotopes, notes, processes, process details, error codes, and
-- MBTotalErrors (ProcessID, MaterialID, ErrorID): the balance of each report date and material type
-- over all its lines, as MaterialBalanceRules.ValidateTotals checks it from the Validate button:
-- 71 when beginning plus change falls short of the obligations, 75 when an ending (80/81) line's
-- element or isotope weight differs from beginning plus change; logged on the ending line's latest
-- process.
CREATE PROCEDURE Get_MaterialBalanceDataEditCheck(IN RunNumber int, IN WorkDate datetime)
BEGIN
  DROP TEMPORARY TABLE IF EXISTS mbj_Mat;
  CREATE TEMPORARY TABLE mbj_Mat (MaterialID int PRIMARY KEY, MaterialBalancePeriodID int);
  INSERT INTO mbj_Mat (MaterialID, MaterialBalancePeriodID)
  SELECT m.MaterialID, m.MaterialBalancePeriodID FROM [MaterialBalanceMaterial] m
  WHERE EXISTS (SELECT 1 FROM [MaterialBalanceProcess] p WHERE p.MaterialID = m.MaterialID AND p.RunNumber = IFNULL(RunNumber, 0)
                  AND (WorkDate IS NULL OR DATE(p.WorkDate) = DATE(WorkDate)));
  DROP TEMPORARY TABLE IF EXISTS mbj_Per;
  CREATE TEMPORARY TABLE mbj_Per (MaterialBalancePeriodID int PRIMARY KEY)
  SELECT DISTINCT x.MaterialBalancePeriodID FROM mbj_Mat x WHERE x.MaterialBalancePeriodID IS NOT NULL;

  -- the balance of every line of those report dates, per report date and material type
  DROP TEMPORARY TABLE IF EXISTS mbj_Lines;
  CREATE TEMPORARY TABLE mbj_Lines AS
  SELECT m.MaterialBalancePeriodID, m.MaterialID, IFNULL(i.MaterialType, '') AS MaterialType,
         IF(TRIM(IFNULL(m.MaterialBalanceCategory, '')) = '', '0', TRIM(m.MaterialBalanceCategory)) AS Cat,
         IFNULL(e.ElementWeight, 0) AS Elem, IFNULL(i.IsotopeWeight, 0) AS Iso
  FROM [MaterialBalanceMaterial] m JOIN mbj_Per s ON s.MaterialBalancePeriodID = m.MaterialBalancePeriodID
  JOIN [MaterialBalanceElement] e ON e.MaterialID = m.MaterialID JOIN [MaterialBalanceIsotope] i ON i.ElementID = e.ElementID;
  DROP TEMPORARY TABLE IF EXISTS mbj_Tot;
  CREATE TEMPORARY TABLE mbj_Tot AS
  SELECT l.MaterialBalancePeriodID, l.MaterialType,
         ROUND(SUM(IF(l.Cat IN ('08', '09'), l.Elem, 0)), 7) AS BegElem, ROUND(SUM(IF(l.Cat IN ('08', '09'), l.Iso, 0)), 7) AS BegIso,
         ROUND(SUM(CASE WHEN l.Cat IN ('08', '09', '80', '81') OR l.Cat >= '82' THEN 0 WHEN l.Cat < '50' THEN l.Elem WHEN l.Cat < '80' THEN -l.Elem ELSE 0 END), 7) AS ChgElem,
         ROUND(SUM(CASE WHEN l.Cat IN ('08', '09', '80', '81') OR l.Cat >= '82' THEN 0 WHEN l.Cat < '50' THEN l.Iso WHEN l.Cat < '80' THEN -l.Iso ELSE 0 END), 7) AS ChgIso,
         ROUND(SUM(IF(l.Cat >= '82' AND l.Cat <= '99', l.Elem, 0)), 7) AS OblElem, ROUND(SUM(IF(l.Cat >= '82' AND l.Cat <= '99', l.Iso, 0)), 7) AS OblIso
  FROM mbj_Lines l GROUP BY l.MaterialBalancePeriodID, l.MaterialType;

  SELECT r.* FROM [MaterialBalanceReportDate] r JOIN mbj_Per s ON s.MaterialBalancePeriodID = r.MaterialBalancePeriodID
  ORDER BY r.RIS, r.StartDate, r.MaterialBalancePeriodID;
  SELECT m.* FROM [MaterialBalanceMaterial] m JOIN mbj_Mat x ON x.MaterialID = m.MaterialID ORDER BY m.MaterialBalancePeriodID, m.SequenceNumber, m.MaterialID;
  SELECT e.* FROM [MaterialBalanceElement] e JOIN mbj_Mat x ON x.MaterialID = e.MaterialID ORDER BY e.MaterialID, e.ElementID;
  SELECT i.* FROM [MaterialBalanceIsotope] i JOIN [MaterialBalanceElement] e ON e.ElementID = i.ElementID JOIN mbj_Mat x ON x.MaterialID = e.MaterialID
  ORDER BY i.ElementID, i.IsotopeID;
  SELECT n.* FROM [MaterialBalanceConciseNotes] n JOIN mbj_Mat x ON x.MaterialID = n.MaterialID ORDER BY n.MaterialID, n.LineNumber;
  SELECT p.* FROM [MaterialBalanceProcess] p JOIN mbj_Mat x ON x.MaterialID = p.MaterialID ORDER BY p.MaterialID, p.ProcessID;
  SELECT d.* FROM [MaterialBalanceProcessDetail] d JOIN [MaterialBalanceProcess] p ON p.ProcessID = d.ProcessID JOIN mbj_Mat x ON x.MaterialID = p.MaterialID
  ORDER BY d.ProcessID, d.LineNumber, d.ErrorID;
  SELECT c.* FROM [MaterialBalanceErrorCode] c ORDER BY c.ErrorID;
  SELECT DISTINCT (SELECT MAX(p.ProcessID) FROM [MaterialBalanceProcess] p WHERE p.MaterialID = l.MaterialID) AS ProcessID,
         l.MaterialID, ec.ErrorID
  FROM mbj_Lines l JOIN mbj_Tot t ON t.MaterialBalancePeriodID = l.MaterialBalancePeriodID AND t.MaterialType = l.MaterialType
  JOIN (SELECT 71 AS ErrorID UNION ALL SELECT 75) ec
  WHERE l.Cat IN ('80', '81') AND l.MaterialID IN (SELECT x.MaterialID FROM mbj_Mat x)
    AND ((ec.ErrorID = 71 AND (t.BegElem + t.ChgElem < t.OblElem OR t.BegIso + t.ChgIso < t.OblIso))
         OR (ec.ErrorID = 75 AND (ROUND(l.Elem, 7) <> ROUND(t.BegElem + t.ChgElem, 7) OR ROUND(l.Iso, 7) <> ROUND(t.BegIso + t.ChgIso, 7))))
  ORDER BY l.MaterialID, ec.ErrorID;
  DROP TEMPORARY TABLE mbj_Mat, mbj_Per, mbj_Lines, mbj_Tot;
END //

-- Get_MaterialBalanceClosingData (MaterialBalanceCloseForm): the open, reported (not generated)
-- material balances of the facility (blank: all) with the MaterialBalanceClose columns: the report
-- date's, RISCategory (the facility's category) and PeriodHasErrors ('T' when the latest process of
-- a material has an error).
CREATE PROCEDURE Get_MaterialBalanceClosingData(IN RIS varchar(10))
BEGIN
  SELECT r.MaterialBalancePeriodID, r.RIS, r.GeneratedData, r.StartDate, r.EndDate, r.DateClosed, IFNULL(s.Category, '') AS RISCategory,
         IF(EXISTS (SELECT 1 FROM [MaterialBalanceMaterial] m
                    JOIN [MaterialBalanceProcess] p ON p.ProcessID = (SELECT MAX(p2.ProcessID) FROM [MaterialBalanceProcess] p2 WHERE p2.MaterialID = m.MaterialID)
                    JOIN [MaterialBalanceProcessDetail] d ON d.ProcessID = p.ProcessID
                    WHERE m.MaterialBalancePeriodID = r.MaterialBalancePeriodID AND IFNULL(d.ExcludeError, 'F') NOT IN ('T', 'Y')), 'T', 'F') AS PeriodHasErrors,
         ROW_NUMBER() OVER (ORDER BY r.RIS, r.StartDate, r.MaterialBalancePeriodID) - 1 AS [TableIndex]
  FROM [MaterialBalanceReportDate] r LEFT JOIN [RIS] s ON s.RIS = r.RIS
  WHERE r.DateClosed IS NULL AND TRIM(IFNULL(r.GeneratedData, '')) = '' AND (TRIM(IFNULL(RIS, '')) = '' OR r.RIS = TRIM(RIS))
  ORDER BY r.RIS, r.StartDate, r.MaterialBalancePeriodID;
END //

-- Com_MaterialBalanceClosing (MaterialBalanceCloseForm): closes the open material balances listed
-- in #Work (MaterialBalancePeriodID) as of now.
CREATE PROCEDURE Com_MaterialBalanceClosing()
BEGIN
  DROP TEMPORARY TABLE IF EXISTS mbj_Per;
  CREATE TEMPORARY TABLE mbj_Per (MaterialBalancePeriodID int PRIMARY KEY);
  INSERT IGNORE INTO mbj_Per SELECT w.MaterialBalancePeriodID FROM `#work` w WHERE w.MaterialBalancePeriodID IS NOT NULL;
  UPDATE [MaterialBalanceReportDate] r JOIN mbj_Per x ON x.MaterialBalancePeriodID = r.MaterialBalancePeriodID
  SET r.DateClosed = NOW() WHERE r.DateClosed IS NULL;
  SELECT ROW_COUNT() AS ClosedMaterialBalances;
  DROP TEMPORARY TABLE mbj_Per;
END //

-- Get_MaterialBalanceBatchDeleteData (MaterialBalanceBatchDeleteForm): the open material balances of
-- the facility (blank: all), generated ones included, with the number of lines and
-- DeleteMaterialBalance 'F'.
CREATE PROCEDURE Get_MaterialBalanceBatchDeleteData(IN RIS varchar(10))
BEGIN
  SELECT r.MaterialBalancePeriodID, r.RIS, r.GeneratedData, r.StartDate, r.EndDate, r.DateClosed,
         (SELECT COUNT(*) FROM [MaterialBalanceMaterial] m WHERE m.MaterialBalancePeriodID = r.MaterialBalancePeriodID) AS NumberOfLines,
         'F' AS DeleteMaterialBalance,
         ROW_NUMBER() OVER (ORDER BY r.RIS, r.StartDate, r.MaterialBalancePeriodID) - 1 AS [TableIndex]
  FROM [MaterialBalanceReportDate] r
  WHERE r.DateClosed IS NULL AND (TRIM(IFNULL(RIS, '')) = '' OR r.RIS = TRIM(RIS))
  ORDER BY r.RIS, r.StartDate, r.MaterialBalancePeriodID;
END //

-- Com_BatchDeleteMaterialBalance (MaterialBalanceBatchDeleteForm): deletes the open material
-- balances listed in #Work (MaterialBalancePeriodID) with everything below them; closed ones stay.
CREATE PROCEDURE Com_BatchDeleteMaterialBalance()
BEGIN
  DROP TEMPORARY TABLE IF EXISTS mbj_Per;
  CREATE TEMPORARY TABLE mbj_Per (MaterialBalancePeriodID int PRIMARY KEY);
  INSERT IGNORE INTO mbj_Per SELECT w.MaterialBalancePeriodID FROM `#work` w
  JOIN [MaterialBalanceReportDate] r ON r.MaterialBalancePeriodID = w.MaterialBalancePeriodID WHERE r.DateClosed IS NULL;
  DROP TEMPORARY TABLE IF EXISTS mbj_Mat;
  CREATE TEMPORARY TABLE mbj_Mat (MaterialID int PRIMARY KEY)
  SELECT m.MaterialID FROM [MaterialBalanceMaterial] m JOIN mbj_Per x ON x.MaterialBalancePeriodID = m.MaterialBalancePeriodID;
  CALL mbj_DeleteMaterials();
  DELETE n FROM [MaterialBalanceConciseNotes] n JOIN mbj_Per x ON x.MaterialBalancePeriodID = n.MaterialBalancePeriodID;
  DELETE r FROM [MaterialBalanceReportDate] r JOIN mbj_Per x ON x.MaterialBalancePeriodID = r.MaterialBalancePeriodID;
  SELECT ROW_COUNT() AS DeletedMaterialBalances;
  DROP TEMPORARY TABLE mbj_Per, mbj_Mat;
END //

-- Com_MaterialBalanceDeleteDups (MBDELETEDUPOPEN): in the open material balances, of the materials
-- that repeat a sequence number only the latest (highest MaterialID) stays; the others are deleted
-- with everything below them.
CREATE PROCEDURE Com_MaterialBalanceDeleteDups()
BEGIN
  DROP TEMPORARY TABLE IF EXISTS mbj_Open;
  CREATE TEMPORARY TABLE mbj_Open AS
  SELECT m.MaterialID, m.MaterialBalancePeriodID, m.SequenceNumber FROM [MaterialBalanceMaterial] m
  JOIN [MaterialBalanceReportDate] r ON r.MaterialBalancePeriodID = m.MaterialBalancePeriodID
  WHERE r.DateClosed IS NULL AND m.SequenceNumber IS NOT NULL;
  DROP TEMPORARY TABLE IF EXISTS mbj_Open2;
  CREATE TEMPORARY TABLE mbj_Open2 AS SELECT * FROM mbj_Open;
  DROP TEMPORARY TABLE IF EXISTS mbj_Mat;
  CREATE TEMPORARY TABLE mbj_Mat (MaterialID int PRIMARY KEY)
  SELECT o.MaterialID FROM mbj_Open o
  WHERE EXISTS (SELECT 1 FROM mbj_Open2 l WHERE l.MaterialBalancePeriodID = o.MaterialBalancePeriodID AND l.SequenceNumber = o.SequenceNumber
                  AND l.MaterialID > o.MaterialID);
  CALL mbj_DeleteMaterials();
  DROP TEMPORARY TABLE mbj_Open, mbj_Open2, mbj_Mat;
END //

-- The lines of each facility's latest material balance (by end date; RIS blank: every facility)
-- of the categories given, for the owner code and (generic) material type given (blank: any).
CREATE PROCEDURE mbj_SearchLines(IN RIS varchar(10), IN OwnerCode varchar(10), IN materialtype varchar(10), IN Obligations int)
BEGIN
  DROP TEMPORARY TABLE IF EXISTS mbj_Search;
  CREATE TEMPORARY TABLE mbj_Search AS
  SELECT r.RIS, r.StartDate, r.EndDate, r.DateClosed, m.SequenceNumber, m.MaterialBalanceCategory, m.OtherRIS, m.OwnerCode, m.Project,
         i.MaterialType, i.GenericMaterialType, IFNULL(e.ElementWeight, 0) AS ElementWeight, IFNULL(i.IsotopeWeight, 0) AS IsotopeWeight
  FROM [MaterialBalanceReportDate] r
  JOIN [MaterialBalanceMaterial] m ON m.MaterialBalancePeriodID = r.MaterialBalancePeriodID
  JOIN [MaterialBalanceElement] e ON e.MaterialID = m.MaterialID JOIN [MaterialBalanceIsotope] i ON i.ElementID = e.ElementID
  WHERE r.MaterialBalancePeriodID = (SELECT r2.MaterialBalancePeriodID FROM [MaterialBalanceReportDate] r2 WHERE r2.RIS = r.RIS
                                     AND TRIM(IFNULL(r2.GeneratedData, '')) = '' ORDER BY r2.EndDate DESC, r2.MaterialBalancePeriodID DESC LIMIT 1)
    AND (TRIM(IFNULL(RIS, '')) = '' OR r.RIS = TRIM(RIS))
    AND (TRIM(IFNULL(OwnerCode, '')) = '' OR m.OwnerCode = TRIM(OwnerCode))
    AND (TRIM(IFNULL(materialtype, '')) = '' OR i.GenericMaterialType = TRIM(materialtype) OR i.MaterialType = TRIM(materialtype))
    AND IF(Obligations = 1, TRIM(m.MaterialBalanceCategory) BETWEEN '82' AND '99', TRIM(m.MaterialBalanceCategory) IN ('80', '81'));
END //

-- MBBalSearch (MaterialBalanceSearch, "Ending Material Inventory"; OleDb binds by position): the
-- ending balance lines (categories 80 and 81) of each facility's latest material balance, summed
-- by facility, material type and owner code (reportType 'sum') or line by line ('details'); then
-- lastDate, the facility's last closing date.
CREATE PROCEDURE MBBalSearch(IN RIS varchar(10), IN OwnerCode varchar(10), IN materialtype varchar(10), IN reportType varchar(10))
BEGIN
  CALL mbj_SearchLines(RIS, OwnerCode, materialtype, 0);
  IF IFNULL(reportType, 'sum') = 'details' THEN
    SELECT s.RIS, s.StartDate, s.EndDate, s.SequenceNumber, s.MaterialBalanceCategory, s.OwnerCode, s.Project, s.MaterialType,
           s.GenericMaterialType, s.ElementWeight, s.IsotopeWeight
    FROM mbj_Search s ORDER BY s.RIS, s.MaterialType, s.SequenceNumber;
  ELSE
    SELECT s.RIS, MAX(s.EndDate) AS EndDate, s.MaterialType, s.OwnerCode, ROUND(SUM(s.ElementWeight), 7) AS ElementWeight,
           ROUND(SUM(s.IsotopeWeight), 7) AS IsotopeWeight, COUNT(*) AS NumberOfLines
    FROM mbj_Search s GROUP BY s.RIS, s.MaterialType, s.OwnerCode ORDER BY s.RIS, s.MaterialType, s.OwnerCode;
  END IF;
  SELECT DATE_FORMAT(MAX(r.DateClosed), '%c/%e/%Y') AS lastDate FROM [MaterialBalanceReportDate] r
  WHERE TRIM(IFNULL(RIS, '')) = '' OR r.RIS = TRIM(RIS);
  DROP TEMPORARY TABLE mbj_Search;
END //

-- MBOblSearch (MaterialBalanceSearch, "Ending Obligation Balance"; OleDb binds by position): the
-- obligation lines (categories 82 to 99) of each facility's latest material balance, summed by
-- facility, obligation category, material type and owner code ('sum') or line by line ('details').
CREATE PROCEDURE MBOblSearch(IN RIS varchar(10), IN OwnerCode varchar(10), IN materialtype varchar(10), IN reportType varchar(10))
BEGIN
  CALL mbj_SearchLines(RIS, OwnerCode, materialtype, 1);
  IF IFNULL(reportType, 'sum') = 'details' THEN
    SELECT s.RIS, s.StartDate, s.EndDate, s.SequenceNumber, s.MaterialBalanceCategory, s.OtherRIS, s.OwnerCode, s.Project,
           s.MaterialType, s.GenericMaterialType, s.ElementWeight, s.IsotopeWeight
    FROM mbj_Search s ORDER BY s.RIS, s.MaterialBalanceCategory, s.MaterialType, s.SequenceNumber;
  ELSE
    SELECT s.RIS, MAX(s.EndDate) AS EndDate, s.MaterialBalanceCategory, s.MaterialType, s.OwnerCode,
           ROUND(SUM(s.ElementWeight), 7) AS ElementWeight, ROUND(SUM(s.IsotopeWeight), 7) AS IsotopeWeight, COUNT(*) AS NumberOfLines
    FROM mbj_Search s GROUP BY s.RIS, s.MaterialBalanceCategory, s.MaterialType, s.OwnerCode
    ORDER BY s.RIS, s.MaterialBalanceCategory, s.MaterialType, s.OwnerCode;
  END IF;
  DROP TEMPORARY TABLE mbj_Search;
END //

-- Get_RISMaterialTypeMaterialBalance (026 MaterialBalanceRules, error 1022): IsValid 'Y' when the facility may report the
-- material type in material balances: the pair is listed in RISMaterialTypeMaterialBalance, or the facility has no list
-- there (nothing restricted); else 'N'.
CREATE PROCEDURE Get_RISMaterialTypeMaterialBalance(IN RIS varchar(10), IN MaterialType varchar(10), INOUT IsValid char(1))
BEGIN
  SET IsValid = IF(EXISTS (SELECT 1 FROM [RISMaterialTypeMaterialBalance] a WHERE a.RIS = TRIM(RIS) AND a.MaterialType = TRIM(MaterialType))
                   OR NOT EXISTS (SELECT 1 FROM [RISMaterialTypeMaterialBalance] a WHERE a.RIS = TRIM(RIS)), 'Y', 'N');
END //

-- Get_MaterialBalanceValidStartDate (026 MaterialBalanceRules.ValStartDate; StartDate comes as a
-- date): Value 1 when the material balance starting then carries on from the
-- facility's previous one holding the generic material type MT (that one ends the day before), or
-- when there is no earlier one; else 0 (the rules then log 63 on a beginning line).
CREATE PROCEDURE Get_MaterialBalanceValidStartDate(IN RIS varchar(10), IN StartDate varchar(30), IN MT varchar(10), INOUT Value int)
BEGIN
  DECLARE startDay date DEFAULT DATE(SetProcessDate(StartDate));
  DECLARE lastEnd date DEFAULT NULL;
  SET lastEnd = (SELECT MAX(DATE(r.EndDate)) FROM [MaterialBalanceReportDate] r
                 WHERE r.RIS = TRIM(RIS) AND DATE(r.EndDate) < startDay AND TRIM(IFNULL(r.GeneratedData, '')) = ''
                   AND EXISTS (SELECT 1 FROM [MaterialBalanceMaterial] m JOIN [MaterialBalanceElement] e ON e.MaterialID = m.MaterialID
                               JOIN [MaterialBalanceIsotope] i ON i.ElementID = e.ElementID
                               WHERE m.MaterialBalancePeriodID = r.MaterialBalancePeriodID
                                 AND (TRIM(IFNULL(MT, '')) = '' OR IFNULL(i.GenericMaterialType, i.MaterialType) = TRIM(MT))));
  SET Value = IF(startDay IS NOT NULL AND (lastEnd IS NULL OR lastEnd + INTERVAL 1 DAY = startDay), 1, 0);
END //

DELIMITER ;
