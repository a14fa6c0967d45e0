-- The open process period and the last processing run, read when the transaction, inventory and
-- material balance screens open and load (025 TransactionForm, InventoryForm, MaterialBalanceForm,
-- TransactionAuditForm, TransactionCloseForm, BaseProcessForm; 019 ProcessData; the 026 rules);
-- conventions in 000_session.sql. Periods are yyyymm numbers.

DELIMITER //

-- Get_OpenProcessPeriod: for transactions (RunType 'T') the month after the last closed period
-- (TransactionHeader.ProcessPeriodClosed set by Com_TransactionClosing), else the earliest period
-- of the versions, else the current month. Inventory and material balance periods close per
-- report date, so for them the open period is the current month.
CREATE PROCEDURE Get_OpenProcessPeriod(INOUT ProcessPeriod int, IN RunType varchar(10))
BEGIN
  DECLARE LastClosed int DEFAULT NULL;
  DECLARE Earliest int DEFAULT NULL;
  SET ProcessPeriod = YEAR(NOW()) * 100 + MONTH(NOW());
  IF IFNULL(RunType, 'T') = 'T' THEN
    SET LastClosed = (SELECT MAX(h.ProcessPeriod) FROM [TransactionHeader] h WHERE IFNULL(h.ProcessPeriodClosed, 0) <> 0);
    IF LastClosed IS NOT NULL THEN
      SET ProcessPeriod = CASE WHEN LastClosed MOD 100 >= 12 THEN (LastClosed DIV 100 + 1) * 100 + 1 ELSE LastClosed + 1 END;
    ELSE
      SET Earliest = (SELECT MIN(h.ProcessPeriod) FROM [TransactionHeader] h WHERE IFNULL(h.ProcessPeriod, 0) <> 0);
      IF Earliest IS NOT NULL THEN
        SET ProcessPeriod = Earliest;
      END IF;
    END IF;
  END IF;
END //

-- Get_ProcessRun: the last finished run of RunType (ProcessRun rows Com_ProcessRun writes at the
-- end of a run; the import's row, which names its XMLImportFile, is the run still going on): its
-- run number and work date (the day, at midnight), and today's date in NowDate; the latest day
-- first, then the highest run (the close records its run at the time of day). With no run yet:
-- run 0 on 1900-01-01, so the next run is the first of today.
CREATE PROCEDURE Get_ProcessRun(INOUT RunNumber int, INOUT WorkDate datetime, INOUT NowDate datetime, IN RunType varchar(10))
BEGIN
  SET RunNumber = IFNULL((SELECT p.RunNumber FROM [ProcessRun] p WHERE p.RunType = RunType AND p.XMLImportFile IS NULL
                           ORDER BY DATE(p.WorkDate) DESC, p.RunNumber DESC, p.ProcessRunID DESC LIMIT 1), 0);
  SET WorkDate = IFNULL((SELECT DATE(p.WorkDate) FROM [ProcessRun] p WHERE p.RunType = RunType AND p.XMLImportFile IS NULL
                         ORDER BY DATE(p.WorkDate) DESC, p.RunNumber DESC, p.ProcessRunID DESC LIMIT 1), '1900-01-01');
  SET NowDate = CURDATE();
END //

DELIMITER ;
