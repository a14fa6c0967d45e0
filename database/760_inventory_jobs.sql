-- The inventory jobs' procedures (025 InventoryProcessForm, InventoryCloseForm,
-- InventoryBatchDeleteForm, mdiMain INVDELETEDUPOPEN; the 026 InventoryRules edit checks through
-- NSDataLogic.FindInventory); conventions in 000_session.sql. A process detail counts as an error
-- unless ExcludeError is 'T' or 'Y'; a material's state is that of its latest process.

DELIMITER //

-- Removes the materials in inj_Mat (MaterialID) with their elements, isotopes, notes, processes
-- and process details.
CREATE PROCEDURE inj_DeleteMaterials()
BEGIN
  DELETE d FROM [InventoryProcessDetail] d JOIN [InventoryProcess] p ON p.ProcessID = d.ProcessID JOIN inj_Mat x ON x.MaterialID = p.MaterialID;
  DELETE p FROM [InventoryProcess] p JOIN inj_Mat x ON x.MaterialID = p.MaterialID;
  DELETE n FROM [InventoryConciseNotes] n JOIN inj_Mat x ON x.MaterialID = n.MaterialID;
  DELETE i FROM [InventoryIsotope] i JOIN [InventoryElement] e ON e.ElementID = i.ElementID JOIN inj_Mat x ON x.MaterialID = e.MaterialID;
  DELETE e FROM [InventoryElement] e JOIN inj_Mat x ON x.MaterialID = e.MaterialID;
  DELETE m FROM [InventoryMaterial] m JOIN inj_Mat x ON x.MaterialID = m.MaterialID;
END //

-- Com_InventoryImportData (InventoryProcessForm.CheckForDuplicates): matches the imported lines in
-- #work (ImportInventoryPeriodID, RIS, InventoryDate, GenericMaterialType, SequenceNumber,
-- ImportMaterialID, ProcessCode, InventoryPeriodID, MaterialID) with the stored inventory of the
-- same facility and day (not generated): the material of the same sequence number (sequence 0: any
-- material of that day) holding the generic material type. Returns each work row with
-- InventoryPeriodID and MaterialID of the stored match (0 when none) and T/F flags: CDRecordFound
-- (a match exists), Duplicates (the same, for additions: the line is already on file) and IsClosed
-- (the matched inventory is closed).
-- A C (correction) of an open match replaces the stored material's elements and isotopes (the
-- program re-points the imported material, elements, processes and notes to the stored IDs); a D
-- (deletion) of an open match removes the stored isotopes of that material type (sequence 0: in
-- every material of the day) and the elements and materials left empty.
CREATE PROCEDURE Com_InventoryImportData()
BEGIN
  DROP TEMPORARY TABLE IF EXISTS inj_Work;
  CREATE TEMPORARY TABLE inj_Work AS
  SELECT w.ImportInventoryPeriodID, TRIM(w.RIS) AS RIS, w.InventoryDate, TRIM(IFNULL(w.GenericMaterialType, '')) AS GenericMaterialType,
         IFNULL(w.SequenceNumber, 0) AS SequenceNumber, w.ImportMaterialID, TRIM(IFNULL(w.ProcessCode, '')) AS ProcessCode,
         0 AS InventoryPeriodID, 0 AS MaterialID, 'F' AS IsClosed
  FROM `#work` w;
  UPDATE inj_Work t SET t.InventoryPeriodID = IFNULL((SELECT MAX(r.InventoryPeriodID) FROM [InventoryReportDate] r
      WHERE r.RIS = t.RIS AND DATE(r.InventoryDate) = DATE(t.InventoryDate) AND TRIM(IFNULL(r.GeneratedData, '')) = ''
        AND EXISTS (SELECT 1 FROM [InventoryMaterial] m JOIN [InventoryElement] e ON e.MaterialID = m.MaterialID
                    JOIN [InventoryIsotope] i ON i.ElementID = e.ElementID
                    WHERE m.InventoryPeriodID = r.InventoryPeriodID AND (t.SequenceNumber = 0 OR m.SequenceNumber = t.SequenceNumber)
                      AND IFNULL(i.GenericMaterialType, i.MaterialType) = t.GenericMaterialType)), 0);
  UPDATE inj_Work t SET t.MaterialID = IFNULL((SELECT MIN(m.MaterialID) FROM [InventoryMaterial] m JOIN [InventoryElement] e ON e.MaterialID = m.MaterialID
      JOIN [InventoryIsotope] i ON i.ElementID = e.ElementID
      WHERE m.InventoryPeriodID = t.InventoryPeriodID AND (t.SequenceNumber = 0 OR m.SequenceNumber = t.SequenceNumber)
        AND IFNULL(i.GenericMaterialType, i.MaterialType) = t.GenericMaterialType), 0)
  WHERE t.InventoryPeriodID <> 0;
  UPDATE inj_Work t JOIN [InventoryReportDate] r ON r.InventoryPeriodID = t.InventoryPeriodID
  SET t.IsClosed = IF(r.DateClosed IS NULL, 'F', 'T');

  SELECT t.ImportInventoryPeriodID, t.RIS, t.InventoryDate, t.GenericMaterialType, t.SequenceNumber, t.ImportMaterialID, t.ProcessCode,
         t.InventoryPeriodID, t.MaterialID, IF(t.MaterialID <> 0, 'T', 'F') AS CDRecordFound,
         IF(t.MaterialID <> 0, 'T', 'F') AS Duplicates, t.IsClosed
  FROM inj_Work t ORDER BY t.ImportInventoryPeriodID, t.SequenceNumber, t.ImportMaterialID;

  -- C: the stored material's elements and isotopes give way to the imported ones
  DROP TEMPORARY TABLE IF EXISTS inj_Mat;
  CREATE TEMPORARY TABLE inj_Mat (MaterialID int PRIMARY KEY);
  INSERT IGNORE INTO inj_Mat SELECT t.MaterialID FROM inj_Work t WHERE t.ProcessCode = 'C' AND t.MaterialID <> 0 AND t.IsClosed = 'F';
  DELETE i FROM [InventoryIsotope] i JOIN [InventoryElement] e ON e.ElementID = i.ElementID JOIN inj_Mat x ON x.MaterialID = e.MaterialID;
  DELETE e FROM [InventoryElement] e JOIN inj_Mat x ON x.MaterialID = e.MaterialID;
  -- D: the stored isotopes of the material type go, then what they leave empty
  DELETE FROM inj_Mat;
  DELETE i FROM [InventoryIsotope] i JOIN [InventoryElement] e ON e.ElementID = i.ElementID
    JOIN [InventoryMaterial] m ON m.MaterialID = e.MaterialID
    JOIN inj_Work t ON t.InventoryPeriodID = m.InventoryPeriodID AND (t.SequenceNumber = 0 OR m.SequenceNumber = t.SequenceNumber)
  WHERE t.ProcessCode = 'D' AND t.MaterialID <> 0 AND t.IsClosed = 'F' AND IFNULL(i.GenericMaterialType, i.MaterialType) = t.GenericMaterialType;
  DELETE e FROM [InventoryElement] e JOIN [InventoryMaterial] m ON m.MaterialID = e.MaterialID
    JOIN inj_Work t ON t.InventoryPeriodID = m.InventoryPeriodID AND (t.SequenceNumber = 0 OR m.SequenceNumber = t.SequenceNumber)
  WHERE t.ProcessCode = 'D' AND t.MaterialID <> 0 AND t.IsClosed = 'F'
    AND NOT EXISTS (SELECT 1 FROM [InventoryIsotope] i WHERE i.ElementID = e.ElementID);
  INSERT IGNORE INTO inj_Mat
  SELECT m.MaterialID FROM [InventoryMaterial] m
    JOIN inj_Work t ON t.InventoryPeriodID = m.InventoryPeriodID AND (t.SequenceNumber = 0 OR m.SequenceNumber = t.SequenceNumber)
  WHERE t.ProcessCode = 'D' AND t.MaterialID <> 0 AND t.IsClosed = 'F'
    AND NOT EXISTS (SELECT 1 FROM [InventoryElement] e WHERE e.MaterialID = m.MaterialID);
  CALL inj_DeleteMaterials();
  DROP TEMPORARY TABLE inj_Mat, inj_Work;
END //

-- Get_InventoryDataEditCheck (InventoryProcessForm.RunEditChecks, the edit-check layout of
-- NSBusinessLogic.FindInventory): the materials processed in the run (a process row of RunNumber on
-- the work day, which comes as a date) and their report dates, in 7 tables:
-- InventoryReportDate; InventoryMaterial, one row per material and isotope with the element and
-- isotope columns the rules read from the material row when not run from the Validate button;
-- InventoryConciseNotes; InventoryProcess; InventoryProcessDetail; InventoryErrorCode; CLRErrors
-- (ProcessID, MaterialID, ErrorID): the set-based check of SSP_InventorySetProcesses (error 10,
-- blank ANSI scrap code with a comp code not in CompCode) failing on the material's latest process.
CREATE PROCEDURE Get_InventoryDataEditCheck(IN RunNumber int, IN WorkDate varchar(30))
BEGIN
  DECLARE runDay date DEFAULT DATE(SetProcessDate(WorkDate));
  DROP TEMPORARY TABLE IF EXISTS inj_Mat;
  CREATE TEMPORARY TABLE inj_Mat (MaterialID int PRIMARY KEY, InventoryPeriodID int, ProcessID int);
  INSERT INTO inj_Mat (MaterialID, InventoryPeriodID)
  SELECT m.MaterialID, m.InventoryPeriodID FROM [InventoryMaterial] m
  WHERE EXISTS (SELECT 1 FROM [InventoryProcess] p WHERE p.MaterialID = m.MaterialID AND p.RunNumber = IFNULL(RunNumber, 0)
                  AND (runDay IS NULL OR DATE(p.WorkDate) = runDay));
  UPDATE inj_Mat x SET x.ProcessID = (SELECT MAX(p.ProcessID) FROM [InventoryProcess] p WHERE p.MaterialID = x.MaterialID);
  DROP TEMPORARY TABLE IF EXISTS inj_Per;
  CREATE TEMPORARY TABLE inj_Per (InventoryPeriodID int PRIMARY KEY) SELECT DISTINCT x.InventoryPeriodID FROM inj_Mat x WHERE x.InventoryPeriodID IS NOT NULL;

  SELECT r.* FROM [InventoryReportDate] r JOIN inj_Per s ON s.InventoryPeriodID = r.InventoryPeriodID ORDER BY r.RIS, r.InventoryDate, r.InventoryPeriodID;
  SELECT m.*, e.ElementID, e.ElementWeight, i.IsotopeID, i.IsotopeType, i.MaterialType, i.GenericMaterialType, i.IsotopeWeight,
         i.IsotopeWeightPercent, i.IsotopeLOE
  FROM [InventoryMaterial] m JOIN inj_Mat x ON x.MaterialID = m.MaterialID
  LEFT JOIN [InventoryElement] e ON e.MaterialID = m.MaterialID LEFT JOIN [InventoryIsotope] i ON i.ElementID = e.ElementID
  ORDER BY m.InventoryPeriodID, m.SequenceNumber, m.MaterialID, e.ElementID, i.IsotopeID;
  SELECT n.* FROM [InventoryConciseNotes] n JOIN inj_Mat x ON x.MaterialID = n.MaterialID ORDER BY n.MaterialID, n.LineNumber;
  SELECT p.* FROM [InventoryProcess] p JOIN inj_Mat x ON x.MaterialID = p.MaterialID ORDER BY p.MaterialID, p.ProcessID;
  SELECT d.* FROM [InventoryProcessDetail] d JOIN [InventoryProcess] p ON p.ProcessID = d.ProcessID JOIN inj_Mat x ON x.MaterialID = p.MaterialID
  ORDER BY d.ProcessID, d.LineNumber, d.ErrorID;
  SELECT c.* FROM [InventoryErrorCode] c ORDER BY c.ErrorID;
  SELECT x.ProcessID, x.MaterialID, 10 AS ErrorID
  FROM inj_Mat x JOIN [InventoryMaterial] m ON m.MaterialID = x.MaterialID
  WHERE x.ProcessID IS NOT NULL AND IFNULL(TRIM(m.ANSIScrapCode), '') = '' AND IFNULL(TRIM(m.CompCode), '') <> '899'
    AND NOT EXISTS (SELECT 1 FROM [CompCode] c WHERE c.CompCode = TRIM(m.CompCode))
  ORDER BY x.MaterialID;
  DROP TEMPORARY TABLE inj_Mat, inj_Per;
END //

-- Get_InventoryClosingData (InventoryCloseForm): the open, reported (not generated) inventories of
-- the facility (blank: all) with the InventoryClose columns: the report date's, RISCategory (the
-- facility's category) and PeriodHasErrors ('T' when the latest process of a material has an error).
CREATE PROCEDURE Get_InventoryClosingData(IN RIS varchar(10))
BEGIN
  SELECT r.InventoryPeriodID, r.RIS, r.GeneratedData, r.InventoryDate, r.DateClosed, IFNULL(s.Category, '') AS RISCategory,
         IF(EXISTS (SELECT 1 FROM [InventoryMaterial] m
                    JOIN [InventoryProcess] p ON p.ProcessID = (SELECT MAX(p2.ProcessID) FROM [InventoryProcess] p2 WHERE p2.MaterialID = m.MaterialID)
                    JOIN [InventoryProcessDetail] d ON d.ProcessID = p.ProcessID
                    WHERE m.InventoryPeriodID = r.InventoryPeriodID AND IFNULL(d.ExcludeError, 'F') NOT IN ('T', 'Y')), 'T', 'F') AS PeriodHasErrors,
         ROW_NUMBER() OVER (ORDER BY r.RIS, r.InventoryDate, r.InventoryPeriodID) - 1 AS [TableIndex]
  FROM [InventoryReportDate] r LEFT JOIN [RIS] s ON s.RIS = r.RIS
  WHERE r.DateClosed IS NULL AND TRIM(IFNULL(r.GeneratedData, '')) = '' AND (TRIM(IFNULL(RIS, '')) = '' OR r.RIS = TRIM(RIS))
  ORDER BY r.RIS, r.InventoryDate, r.InventoryPeriodID;
END //

-- Com_InventoryClosing (InventoryCloseForm): closes the open inventories listed in #Work
-- (InventoryPeriodID) as of now.
CREATE PROCEDURE Com_InventoryClosing()
BEGIN
  DROP TEMPORARY TABLE IF EXISTS inj_Per;
  CREATE TEMPORARY TABLE inj_Per (InventoryPeriodID int PRIMARY KEY);
  INSERT IGNORE INTO inj_Per SELECT w.InventoryPeriodID FROM `#work` w WHERE w.InventoryPeriodID IS NOT NULL;
  UPDATE [InventoryReportDate] r JOIN inj_Per x ON x.InventoryPeriodID = r.InventoryPeriodID
  SET r.DateClosed = NOW() WHERE r.DateClosed IS NULL;
  SELECT ROW_COUNT() AS ClosedInventories;
  DROP TEMPORARY TABLE inj_Per;
END //

-- Get_InventoryBatchDeleteData (InventoryBatchDeleteForm): the open inventories of the facility
-- (blank: all), generated ones included, with the number of lines and DeleteInventory 'F'.
CREATE PROCEDURE Get_InventoryBatchDeleteData(IN RIS varchar(10))
BEGIN
  SELECT r.InventoryPeriodID, r.RIS, r.GeneratedData, r.InventoryDate, r.DateClosed,
         (SELECT COUNT(*) FROM [InventoryMaterial] m WHERE m.InventoryPeriodID = r.InventoryPeriodID) AS NumberOfLines,
         'F' AS DeleteInventory,
         ROW_NUMBER() OVER (ORDER BY r.RIS, r.InventoryDate, r.InventoryPeriodID) - 1 AS [TableIndex]
  FROM [InventoryReportDate] r
  WHERE r.DateClosed IS NULL AND (TRIM(IFNULL(RIS, '')) = '' OR r.RIS = TRIM(RIS))
  ORDER BY r.RIS, r.InventoryDate, r.InventoryPeriodID;
END //

-- Com_BatchDeleteInventory (InventoryBatchDeleteForm): deletes the open inventories listed in
-- #Work (InventoryPeriodID) with everything below them; closed ones stay.
CREATE PROCEDURE Com_BatchDeleteInventory()
BEGIN
  DROP TEMPORARY TABLE IF EXISTS inj_Per;
  CREATE TEMPORARY TABLE inj_Per (InventoryPeriodID int PRIMARY KEY);
  INSERT IGNORE INTO inj_Per SELECT w.InventoryPeriodID FROM `#work` w JOIN [InventoryReportDate] r ON r.InventoryPeriodID = w.InventoryPeriodID
  WHERE r.DateClosed IS NULL;
  DROP TEMPORARY TABLE IF EXISTS inj_Mat;
  CREATE TEMPORARY TABLE inj_Mat (MaterialID int PRIMARY KEY)
  SELECT m.MaterialID FROM [InventoryMaterial] m JOIN inj_Per x ON x.InventoryPeriodID = m.InventoryPeriodID;
  CALL inj_DeleteMaterials();
  DELETE n FROM [InventoryConciseNotes] n JOIN inj_Per x ON x.InventoryPeriodID = n.InventoryPeriodID;
  DELETE r FROM [InventoryReportDate] r JOIN inj_Per x ON x.InventoryPeriodID = r.InventoryPeriodID;
  SELECT ROW_COUNT() AS DeletedInventories;
  DROP TEMPORARY TABLE inj_Per, inj_Mat;
END //

-- Com_InventoryDeleteDups (INVDELETEDUPOPEN): in the open inventories, of the materials that repeat
-- a sequence number only the latest (highest MaterialID) stays; the others are deleted with
-- everything below them.
CREATE PROCEDURE Com_InventoryDeleteDups()
BEGIN
  DROP TEMPORARY TABLE IF EXISTS inj_Open;
  CREATE TEMPORARY TABLE inj_Open AS
  SELECT m.MaterialID, m.InventoryPeriodID, m.SequenceNumber FROM [InventoryMaterial] m
  JOIN [InventoryReportDate] r ON r.InventoryPeriodID = m.InventoryPeriodID
  WHERE r.DateClosed IS NULL AND m.SequenceNumber IS NOT NULL;
  DROP TEMPORARY TABLE IF EXISTS inj_Open2;
  CREATE TEMPORARY TABLE inj_Open2 AS SELECT * FROM inj_Open;
  DROP TEMPORARY TABLE IF EXISTS inj_Mat;
  CREATE TEMPORARY TABLE inj_Mat (MaterialID int PRIMARY KEY)
  SELECT o.MaterialID FROM inj_Open o
  WHERE EXISTS (SELECT 1 FROM inj_Open2 l WHERE l.InventoryPeriodID = o.InventoryPeriodID AND l.SequenceNumber = o.SequenceNumber
                  AND l.MaterialID > o.MaterialID);
  CALL inj_DeleteMaterials();
  DROP TEMPORARY TABLE inj_Open, inj_Open2, inj_Mat;
END //

-- Get_RISMaterialTypeInventory (026 InventoryRules, error 1074): IsValid 'Y' when the facility may report the
-- material type in inventories: the pair is listed in RISMaterialTypeInventory, or the facility has no list
-- there (nothing restricted); else 'N'.
CREATE PROCEDURE Get_RISMaterialTypeInventory(IN RIS varchar(10), IN MaterialType varchar(10), INOUT IsValid char(1))
BEGIN
  SET IsValid = IF(EXISTS (SELECT 1 FROM [RISMaterialTypeInventory] a WHERE a.RIS = TRIM(RIS) AND a.MaterialType = TRIM(MaterialType))
                   OR NOT EXISTS (SELECT 1 FROM [RISMaterialTypeInventory] a WHERE a.RIS = TRIM(RIS)), 'Y', 'N');
END //

DELIMITER ;
