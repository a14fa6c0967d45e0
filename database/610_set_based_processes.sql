-- The queries of the set-based SQL CLR procedures 011, 015 and 017 (run with BusinessLogic, 021).
-- Each returns, for the records processed up to the given run, one row per set-based check that
-- now fails and was not logged on the record's latest process (flag 'Y': the CLR logs it) or that
-- was logged there and now passes (flag 'C': the CLR writes a new process record without it).
-- The checks are the client's own rules (026_NSBusinessLogic) done on the whole set at once:
--   transactions 311 (TransactionEditCheck.HeaderChecks: Number of Lines must equal the material lines),
--   inventory 10 (InventoryRules: blank ANSI scrap code with a comp code not in CompCode),
--   material balance 1 (MaterialBalanceRules.ValTypeCode: type code must be 3 or 4).
-- WorkDate comes as the client's short date text (M/d/yyyy) or as a date; lists (process IDs,
-- material types) as comma-separated text, quoted or not; NULL or '' means all.

DELIMITER //

CREATE FUNCTION SetProcessDate(WorkDate varchar(30)) RETURNS datetime DETERMINISTIC
  RETURN COALESCE(STR_TO_DATE(WorkDate, '%m/%d/%Y'), STR_TO_DATE(WorkDate, '%Y-%m-%d %H:%i:%s'), STR_TO_DATE(WorkDate, '%Y-%m-%d')) //

CREATE FUNCTION SetProcessInList(Item varchar(50), List text) RETURNS int DETERMINISTIC
  RETURN IFNULL(TRIM(List), '') = '' OR FIND_IN_SET(TRIM(Item), REPLACE(REPLACE(List, '''', ''), ' ', '')) > 0 //

-- Columns read by 011/021: SeriesID, VersionID, ProcessID, RIS, ERRORID, ERROR, RunNumber,
-- WorkDate, LineNumber, NumberofReportedLines, NumberofObligatedLines.
CREATE PROCEDURE SSP_TransactionSetProcesses(IN RunNumber int, IN WorkDate varchar(30))
BEGIN
  DECLARE runDate datetime DEFAULT SetProcessDate(WorkDate);
  SELECT x.SeriesID, x.VersionID, x.ProcessID, x.RIS, 311 AS ERRORID,
         IF(x.Failing, 'Y', 'C') AS ERROR, x.RunNumber, x.WorkDate, 0 AS LineNumber,
         x.NumberofReportedLines, x.NumberofObligatedLines
  FROM (SELECT h.[SeriesID], h.[VersionID], p.[ProcessID], IFNULL(p.[RIS], '') AS RIS, p.[RunNumber], p.[WorkDate],
               (SELECT COUNT(*) FROM [TransactionMaterial] m WHERE m.[VersionID] = h.[VersionID]) AS NumberofReportedLines,
               (SELECT COUNT(*) FROM [TransactionObligationMaterial] o WHERE o.[VersionID] = h.[VersionID]) AS NumberofObligatedLines,
               IFNULL(h.[NumberofLines], 0) <> (SELECT COUNT(*) FROM [TransactionMaterial] m WHERE m.[VersionID] = h.[VersionID]) AS Failing,
               EXISTS (SELECT 1 FROM [TransactionProcessDetail] d WHERE d.[ProcessID] = p.[ProcessID] AND d.[ErrorID] = 311) AS Logged
        FROM [TransactionHeader] h
        JOIN [TransactionProcess] p ON p.[ProcessID] =
             (SELECT MAX(p2.[ProcessID]) FROM [TransactionProcess] p2 WHERE p2.[VersionID] = h.[VersionID]
                AND (p2.[WorkDate] < runDate OR (p2.[WorkDate] = runDate AND p2.[RunNumber] <= RunNumber)))
        WHERE IFNULL(h.[TransactionClosed], 0) = 0 AND IFNULL(TRIM(h.[GeneratedDetailLines]), '') = '') x
  WHERE x.Failing <> x.Logged
  ORDER BY x.SeriesID, x.VersionID;
END //

-- Columns read by 017/021: InventoryPeriodID, MaterialID, ProcessID, ErrorID, RIS, RunNumber,
-- WorkDate, SequenceNumber, LineNumber; the flag is column 13.
CREATE PROCEDURE SSP_InventorySetProcesses(IN InventoryProcessIDs text, IN RunNumber int, IN WorkDate varchar(30), IN MaterialTypes text)
BEGIN
  DECLARE runDate datetime DEFAULT SetProcessDate(WorkDate);
  SELECT x.InventoryPeriodID, x.MaterialID, x.ProcessID, 10 AS ErrorID, x.RIS, x.RunNumber, x.WorkDate,
         x.SequenceNumber, x.SequenceNumber AS LineNumber, x.CompCode, x.ANSIScrapCode, x.InventoryDate,
         x.ProcessCode, IF(x.Failing, 'Y', 'C') AS ERROR
  FROM (SELECT m.[InventoryPeriodID], m.[MaterialID], p.[ProcessID], IFNULL(p.[RIS], r.[RIS]) AS RIS, p.[RunNumber], p.[WorkDate],
               IFNULL(p.[SequenceNumber], 0) AS SequenceNumber, m.[CompCode], m.[ANSIScrapCode], r.[InventoryDate], p.[ProcessCode],
               IFNULL(TRIM(m.[ANSIScrapCode]), '') = '' AND IFNULL(TRIM(m.[CompCode]), '') <> '899'
                 AND NOT EXISTS (SELECT 1 FROM [CompCode] c WHERE c.[CompCode] = TRIM(m.[CompCode])) AS Failing,
               EXISTS (SELECT 1 FROM [InventoryProcessDetail] d WHERE d.[ProcessID] = p.[ProcessID] AND d.[ErrorID] = 10) AS Logged
        FROM [InventoryMaterial] m
        JOIN [InventoryReportDate] r ON r.[InventoryPeriodID] = m.[InventoryPeriodID]
        JOIN [InventoryProcess] p ON p.[ProcessID] =
             (SELECT MAX(p2.[ProcessID]) FROM [InventoryProcess] p2 WHERE p2.[MaterialID] = m.[MaterialID]
                AND (p2.[WorkDate] < runDate OR (p2.[WorkDate] = runDate AND p2.[RunNumber] <= RunNumber)))
        WHERE r.[DateClosed] IS NULL AND SetProcessInList(p.[ProcessID], InventoryProcessIDs)
          AND (IFNULL(TRIM(MaterialTypes), '') = '' OR EXISTS (SELECT 1 FROM [InventoryElement] e JOIN [InventoryIsotope] i ON i.[ElementID] = e.[ElementID]
                                      WHERE e.[MaterialID] = m.[MaterialID] AND SetProcessInList(i.[MaterialType], MaterialTypes)))) x
  WHERE x.Failing <> x.Logged
  ORDER BY x.InventoryPeriodID, x.MaterialID;
END //

-- Columns read by 015/021: MaterialBalancePeriodID, MaterialID, ProcessID, ErrorID, RIS, RunNumber,
-- WorkDate, LineNumber, SequenceNumber; the flag is column 10.
CREATE PROCEDURE SSP_MaterialBalanceSetProcesses(IN MaterialBalanceProcessIDs text, IN RunNumber int, IN WorkDate datetime, IN MaterialTypes text)
BEGIN
  SELECT x.MaterialBalancePeriodID, x.MaterialID, x.ProcessID, 1 AS ErrorID, x.RIS, x.RunNumber, x.WorkDate,
         x.LineNumber, x.SequenceNumber, x.TypeCode, IF(x.Failing, 'Y', 'C') AS ERROR
  FROM (SELECT m.[MaterialBalancePeriodID], m.[MaterialID], p.[ProcessID], IFNULL(p.[RIS], r.[RIS]) AS RIS, p.[RunNumber], p.[WorkDate],
               IFNULL(CAST(m.[InternalLineNumber] AS SIGNED), 0) AS LineNumber, IFNULL(p.[SequenceNumber], 0) AS SequenceNumber, m.[TypeCode],
               IFNULL(TRIM(m.[TypeCode]), '') NOT IN ('3', '4') AS Failing,
               EXISTS (SELECT 1 FROM [MaterialBalanceProcessDetail] d WHERE d.[ProcessID] = p.[ProcessID] AND d.[ErrorID] = 1) AS Logged
        FROM [MaterialBalanceMaterial] m
        JOIN [MaterialBalanceReportDate] r ON r.[MaterialBalancePeriodID] = m.[MaterialBalancePeriodID]
        JOIN [MaterialBalanceProcess] p ON p.[ProcessID] =
             (SELECT MAX(p2.[ProcessID]) FROM [MaterialBalanceProcess] p2 WHERE p2.[MaterialID] = m.[MaterialID]
                AND (p2.[WorkDate] < WorkDate OR (p2.[WorkDate] = WorkDate AND p2.[RunNumber] <= RunNumber)))
        WHERE r.[DateClosed] IS NULL AND SetProcessInList(p.[ProcessID], MaterialBalanceProcessIDs)
          AND (IFNULL(TRIM(MaterialTypes), '') = '' OR EXISTS (SELECT 1 FROM [MaterialBalanceElement] e JOIN [MaterialBalanceIsotope] i ON i.[ElementID] = e.[ElementID]
                                      WHERE e.[MaterialID] = m.[MaterialID] AND SetProcessInList(i.[MaterialType], MaterialTypes)))) x
  WHERE x.Failing <> x.Logged
  ORDER BY x.MaterialBalancePeriodID, x.MaterialID;
END //

DELIMITER ;
