-- Procedures of the SAMS simulated forms 742C (SAMS742CForm) and 742 (SAMS742Form) that were
-- missing, in MariaDB SQL (conventions: database/000_session.sql). Parameters carry the names
-- NSDataLogic sends.
--
-- SAMS742CForm and SAMS742Form list each period of a RIS and date range with one row per generic
-- material type found on it (GMaterialType); the user marks the types to print. NSBusinessLogic
-- names the result sets by position, so the lists return the full 8-set layout of their area, the
-- material set holding one material of each type with its GMaterialType.

DELIMITER //

-- 742C list: inventory periods of a RIS (empty: all) dated StartDate..EndDate (NULL: open), one
-- material row per generic material type (MaterialType, when given, keeps that type only).
CREATE PROCEDURE SAMS_Get_InventoryData742C(IN Ris varchar(10), IN StartDate datetime, IN EndDate datetime, IN MaterialType varchar(10))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS sams_742c;
  CREATE TEMPORARY TABLE sams_742c AS
  SELECT m.[InventoryPeriodID], MIN(m.[MaterialID]) AS MaterialID, i.[GenericMaterialType] AS GMaterialType
  FROM [InventoryReportDate] r JOIN [InventoryMaterial] m ON m.[InventoryPeriodID] = r.[InventoryPeriodID]
  JOIN [InventoryElement] e ON e.[MaterialID] = m.[MaterialID] JOIN [InventoryIsotope] i ON i.[ElementID] = e.[ElementID]
  WHERE (IFNULL(Ris, '') = '' OR r.[RIS] = Ris)
    AND (StartDate IS NULL OR r.[InventoryDate] >= StartDate)
    AND (EndDate IS NULL OR r.[InventoryDate] <= EndDate)
    AND (IFNULL(MaterialType, '') = '' OR i.[GenericMaterialType] = MaterialType)
    AND i.[GenericMaterialType] IS NOT NULL
  GROUP BY m.[InventoryPeriodID], i.[GenericMaterialType];
  SELECT r.* FROM [InventoryReportDate] r WHERE r.[InventoryPeriodID] IN (SELECT t.InventoryPeriodID FROM sams_742c t)
    ORDER BY r.[RIS], r.[InventoryDate];
  SELECT m.*, t.GMaterialType, 'F' AS HasErrors FROM sams_742c t JOIN [InventoryMaterial] m ON m.[MaterialID] = t.MaterialID
    ORDER BY m.[InventoryPeriodID], t.GMaterialType;
  SELECT e.* FROM [InventoryElement] e WHERE e.[MaterialID] IN (SELECT t.MaterialID FROM sams_742c t);
  SELECT i.* FROM [InventoryElement] e JOIN [InventoryIsotope] i ON i.[ElementID] = e.[ElementID]
    WHERE e.[MaterialID] IN (SELECT t.MaterialID FROM sams_742c t);
  SELECT c.* FROM [InventoryConciseNotes] c WHERE c.[MaterialID] IN (SELECT t.MaterialID FROM sams_742c t);
  SELECT p.* FROM [InventoryProcess] p WHERE p.[MaterialID] IN (SELECT t.MaterialID FROM sams_742c t);
  SELECT d.* FROM [InventoryProcess] p JOIN [InventoryProcessDetail] d ON d.[ProcessID] = p.[ProcessID]
    WHERE p.[MaterialID] IN (SELECT t.MaterialID FROM sams_742c t);
  SELECT ec.* FROM [InventoryErrorCode] ec;
  DROP TEMPORARY TABLE IF EXISTS sams_742c;
END //

-- 742C print: the form's session table #work (RIS, InventoryDate, GenericMaterialType and the
-- address the user typed) as the REPORTDATA row and one line per marked type, material type and
-- owner with the items and weights of that RIS's inventory of that date.
CREATE PROCEDURE SAMS_RPT_INV742C()
BEGIN
  SELECT 'REPORTDATA' AS TableName,
         (SELECT IFNULL(MAX(r.[ClassificationLevelInventory]), 0) FROM [RIS] r WHERE r.[RIS] IN (SELECT w.[RIS] FROM `#work` w)) AS ClassificationLevel,
         ri.[ReportID], ri.[ReportTitle1], ri.[Form]
  FROM [ReportID] ri WHERE ri.[ReportID] = 'FORM-742C';
  SELECT 'INVENTORY' AS TableName, w.[RIS], w.[InventoryDate], w.[GenericMaterialType], w.[StreetAddress], w.[City], w.[StateCode], w.[Zip],
         i.[MaterialType], m.[OwnerCode], SUM(IFNULL(m.[NumberOfItems], 0)) AS NumberOfItems,
         SUM(IFNULL(e.[ElementWeight], 0)) AS ElementWeight, SUM(IFNULL(i.[IsotopeWeight], 0)) AS IsotopeWeight
  FROM `#work` w
  JOIN [InventoryReportDate] r ON r.[RIS] = w.[RIS] AND DATE(r.[InventoryDate]) = DATE(w.[InventoryDate])
  JOIN [InventoryMaterial] m ON m.[InventoryPeriodID] = r.[InventoryPeriodID]
  JOIN [InventoryElement] e ON e.[MaterialID] = m.[MaterialID]
  JOIN [InventoryIsotope] i ON i.[ElementID] = e.[ElementID] AND i.[GenericMaterialType] = w.[GenericMaterialType]
  GROUP BY w.[RIS], w.[InventoryDate], w.[GenericMaterialType], w.[StreetAddress], w.[City], w.[StateCode], w.[Zip], i.[MaterialType], m.[OwnerCode]
  ORDER BY w.[RIS], w.[InventoryDate], w.[GenericMaterialType], i.[MaterialType], m.[OwnerCode];
END //

-- The material balance periods and materials of the selection table sams_742 (MaterialBalancePeriodID,
-- MaterialID, GMaterialType), as the 8 result sets FindMaterialBalance names.
CREATE PROCEDURE SAMS_MaterialBalance742Result()
BEGIN
  SELECT r.* FROM [MaterialBalanceReportDate] r WHERE r.[MaterialBalancePeriodID] IN (SELECT t.MaterialBalancePeriodID FROM sams_742 t)
    ORDER BY r.[RIS], r.[EndDate];
  SELECT m.*, t.GMaterialType, 'F' AS HasErrors FROM sams_742 t JOIN [MaterialBalanceMaterial] m ON m.[MaterialID] = t.MaterialID
    ORDER BY m.[MaterialBalancePeriodID], t.GMaterialType, m.[SequenceNumber];
  SELECT e.* FROM [MaterialBalanceElement] e WHERE e.[MaterialID] IN (SELECT t.MaterialID FROM sams_742 t);
  SELECT i.* FROM [MaterialBalanceElement] e JOIN [MaterialBalanceIsotope] i ON i.[ElementID] = e.[ElementID]
    WHERE e.[MaterialID] IN (SELECT t.MaterialID FROM sams_742 t);
  SELECT c.* FROM [MaterialBalanceConciseNotes] c WHERE c.[MaterialID] IN (SELECT t.MaterialID FROM sams_742 t);
  SELECT p.* FROM [MaterialBalanceProcess] p WHERE p.[MaterialID] IN (SELECT t.MaterialID FROM sams_742 t);
  SELECT d.* FROM [MaterialBalanceProcess] p JOIN [MaterialBalanceProcessDetail] d ON d.[ProcessID] = p.[ProcessID]
    WHERE p.[MaterialID] IN (SELECT t.MaterialID FROM sams_742 t);
  SELECT ec.* FROM [MaterialBalanceErrorCode] ec;
  DROP TEMPORARY TABLE IF EXISTS sams_742;
END //

-- 742 list: periods of a RIS (empty: all) ending StartDate..EndDate (NULL: open), one material
-- row per generic material type (MaterialType, when given, keeps that type only).
CREATE PROCEDURE SAMS_Get_MaterialBalanceData742(IN Ris varchar(10), IN StartDate datetime, IN EndDate datetime, IN MaterialType varchar(10))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS sams_742;
  CREATE TEMPORARY TABLE sams_742 AS
  SELECT m.[MaterialBalancePeriodID], MIN(m.[MaterialID]) AS MaterialID, i.[GenericMaterialType] AS GMaterialType
  FROM [MaterialBalanceReportDate] r JOIN [MaterialBalanceMaterial] m ON m.[MaterialBalancePeriodID] = r.[MaterialBalancePeriodID]
  JOIN [MaterialBalanceElement] e ON e.[MaterialID] = m.[MaterialID] JOIN [MaterialBalanceIsotope] i ON i.[ElementID] = e.[ElementID]
  WHERE (IFNULL(Ris, '') = '' OR r.[RIS] = Ris)
    AND (StartDate IS NULL OR r.[EndDate] >= StartDate)
    AND (EndDate IS NULL OR r.[EndDate] <= EndDate)
    AND (IFNULL(MaterialType, '') = '' OR i.[GenericMaterialType] = MaterialType)
    AND i.[GenericMaterialType] IS NOT NULL
  GROUP BY m.[MaterialBalancePeriodID], i.[GenericMaterialType];
  CALL SAMS_MaterialBalance742Result();
END //

-- 742 print: every material of the period whose generic material type is the one marked.
CREATE PROCEDURE SAMS_Get_MaterialBalancePrint742(IN MaterialBalancePeriodID int, IN GenericMaterialType varchar(10))
BEGIN
  DROP TEMPORARY TABLE IF EXISTS sams_742;
  CREATE TEMPORARY TABLE sams_742 AS
  SELECT DISTINCT m.[MaterialBalancePeriodID], m.[MaterialID], i.[GenericMaterialType] AS GMaterialType
  FROM [MaterialBalanceMaterial] m
  JOIN [MaterialBalanceElement] e ON e.[MaterialID] = m.[MaterialID] JOIN [MaterialBalanceIsotope] i ON i.[ElementID] = e.[ElementID]
  WHERE m.[MaterialBalancePeriodID] = MaterialBalancePeriodID AND i.[GenericMaterialType] = GenericMaterialType;
  CALL SAMS_MaterialBalance742Result();
END //

DELIMITER ;
