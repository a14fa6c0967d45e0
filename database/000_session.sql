-- Session, locking and save contract every screen relies on (NSDataLogic, 027), in MariaDB SQL.
--
-- HOW THE DATABASE FILES WORK (for every database/*.sql author)
-- * stubs/start.sh runs database/*.sql in file-name order with the mariadb client, once into
--   MELBERIA and once into SAMS. A file can branch on the database: DATABASE() is 'melberia' or
--   'sams' (lower case: the server runs with lower_case_table_names=1, so table names are not
--   case-sensitive, as with SQL Server's usual collation). While the files run, @melberia_run
--   holds the run folder (/tmp/melberia unless MELBERIA_RUN says otherwise).
-- * sql_mode is MSSQL,NO_BACKSLASH_ESCAPES: [brackets] and "double quotes" quote identifiers,
--   strings take single quotes only, || concatenates, a backslash is an ordinary character.
-- * The SQL Server stand-in (stubs/SqlServer) calls a procedure the program calls by name as
--   CALL Name(...), binding the caller's parameters BY NAME: declare each parameter with the
--   name the code uses, without '@'. A parameter the caller does not send arrives as NULL (there
--   are no defaults), and the code sends "" and EMPTYDATE as NULL too.
-- * Inside a procedure a parameter hides a column of the same name: qualify columns (t.Col).
-- * Output parameters: declare them INOUT (OUT works as well). The stand-in passes a session
--   variable for each parameter and reads the output ones back after the call.
-- * Return status: a procedure sets the session variable @return_status (the stand-in sets it to
--   0 before each call and returns its value as the procedure's return status).
-- * Each SELECT a procedure runs (that is not SELECT ... INTO) is one result set, in order: the
--   program names DataSet tables by position.
-- * Errors: SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = '...' reaches the program as a
--   SqlException carrying that message (number 50000).
-- * FOR XML: a procedure read with ExecuteXmlReader returns one row with one column holding the
--   XML text, named [XML_F52E2B61-18A1-11d1-B105-00805F49916B] (the name SQL Server gives FOR XML
--   output); the stand-in sends that column as xml.
-- * Session temp tables: the program's #Name tables are TEMPORARY tables named `#name`; they live
--   as long as the program's connection, e.g. SELECT UserName FROM `#TrueUser`. In these files
--   write them in backquotes: the mariadb client takes [#... as the start of a comment.
--   MariaDB cannot open one temporary table twice in a single statement (no self-join, no
--   subquery on the same #table): copy it first when that is needed. Dynamic SQL: PREPARE/EXECUTE.
-- * The program's user name is in `#TrueUser` while its GetReport/Find calls run.
-- * A procedure can't call a CLR procedure (stubs/SqlServer/clr.txt): it leaves the EXEC text in
--   @clr_exec, written over @<parameter> variables; after the CALL the stand-in sets those from
--   the parameters, runs the text, and copies the variables back into the parameters.

-- Settings the program reads (KeyField, SequenceNumber, Value, Description); rows in 9*.sql.
CREATE TABLE [GlobalParameters] (
  [KeyField] varchar(50) NOT NULL,
  [SequenceNumber] int NOT NULL DEFAULT 0,
  [Value] varchar(1000),
  [Description] varchar(255),
  PRIMARY KEY ([KeyField], [SequenceNumber])
);

-- Written by LogFormOpen/LogFormClose (LogTime comes as the client's CStr(Now) text) and by
-- Com_InsertUserAction.
CREATE TABLE [UserActionLog] (
  [UserActionLogID] int NOT NULL AUTO_INCREMENT PRIMARY KEY,
  [LogType] varchar(50),
  [FormName] varchar(255),
  [ReportName] varchar(255),
  [UserName] varchar(255),
  [MachineName] varchar(255),
  [AdditionalInfo] varchar(1000),
  [LogTime] varchar(40)
);

-- Process locks taken by LogAction (Com_LockProcess / Com_UnLockProcess).
CREATE TABLE [ProcessLock] (
  [ProcessName] varchar(255) NOT NULL PRIMARY KEY,
  [UserId] varchar(255) NOT NULL,
  [LockTime] datetime
);

-- Result of each module's data load (Get_LoadStatus): Succeeded 'F' marks a failed load.
CREATE TABLE [ModuleLoadStatus] (
  [ModuleName] varchar(50) NOT NULL PRIMARY KEY,
  [LoadTime] datetime,
  [Succeeded] char(1) NOT NULL DEFAULT 'T'
);

DELIMITER //

-- Constructor of NSDataLogic: frees every lock the starting user still holds.
CREATE PROCEDURE Com_UnLockAllProcesses(IN UserId varchar(255))
BEGIN
  DELETE FROM [ProcessLock] WHERE [ProcessLock].UserId = UserId;
END //

CREATE PROCEDURE Com_InsertUserAction(IN Username varchar(255), IN LogType varchar(50), IN FormName varchar(255),
  IN ReportName varchar(255), IN MachineName varchar(255), IN AdditionalInfo varchar(1000))
BEGIN
  INSERT INTO [UserActionLog] ([LogType], [FormName], [ReportName], [UserName], [MachineName], [AdditionalInfo], [LogTime])
  VALUES (LogType, FormName, ReportName, Username, MachineName, AdditionalInfo, DATE_FORMAT(NOW(), '%c/%e/%Y %l:%i:%s %p'));
END //

-- One row: an empty first column grants the lock; otherwise holder and lock time.
CREATE PROCEDURE Com_LockProcess(IN ProcessName varchar(255), IN UserId varchar(255), IN LockTime datetime)
BEGIN
  DECLARE holder varchar(255);
  DECLARE heldSince datetime;
  SELECT l.UserId, l.LockTime INTO holder, heldSince FROM [ProcessLock] l WHERE l.ProcessName = ProcessName FOR UPDATE;
  IF holder IS NOT NULL AND holder <> UserId THEN
    SELECT holder AS [LockedBy], heldSince AS [LockTime];
  ELSE
    REPLACE INTO [ProcessLock] ([ProcessName], [UserId], [LockTime]) VALUES (ProcessName, UserId, IFNULL(LockTime, NOW()));
    SELECT '' AS [LockedBy], CAST(NULL AS datetime) AS [LockTime];
  END IF;
END //

-- One row: an empty first column means released; otherwise another user holds the lock.
CREATE PROCEDURE Com_UnLockProcess(IN ProcessName varchar(255), IN UserId varchar(255))
BEGIN
  DECLARE holder varchar(255);
  DECLARE heldSince datetime;
  SELECT l.UserId, l.LockTime INTO holder, heldSince FROM [ProcessLock] l WHERE l.ProcessName = ProcessName FOR UPDATE;
  IF holder IS NOT NULL AND holder <> UserId THEN
    SELECT holder AS [LockedBy], heldSince AS [LockTime];
  ELSE
    DELETE FROM [ProcessLock] WHERE [ProcessLock].ProcessName = ProcessName;
    SELECT '' AS [LockedBy], CAST(NULL AS datetime) AS [LockTime];
  END IF;
END //

CREATE PROCEDURE Get_GlobalParameter(IN KeyField varchar(50), INOUT Value varchar(1000))
BEGIN
  SET Value = (SELECT g.Value FROM [GlobalParameters] g WHERE g.KeyField = KeyField ORDER BY g.SequenceNumber LIMIT 1);
END //

-- "\"-separated names of the modules whose last data load failed; empty when all loaded.
CREATE PROCEDURE Get_LoadStatus(INOUT ModuleErrors varchar(1000))
BEGIN
  SET ModuleErrors = (SELECT IFNULL(GROUP_CONCAT([ModuleName] ORDER BY [ModuleName] SEPARATOR '\'), '')
                      FROM [ModuleLoadStatus] WHERE [Succeeded] = 'F');
END //

-- Save step of NSDataLogic.SaveDataSet for one table: deletes the rows staged in #<T>Delete and
-- updates those staged in #<T>Update, matching on PrimaryKey (" a.K = b.OriginalK And ...") and
-- applying SetClause (" Set a.C = b.C , ..."). The added rows are bulk-copied by the client.
CREATE PROCEDURE Com_AllTables(IN TableName varchar(128), IN PrimaryKey varchar(4000), IN SetClause varchar(8000))
BEGIN
  IF PrimaryKey IS NOT NULL AND TRIM(PrimaryKey) <> '' THEN
    SET @com_sql = CONCAT('DELETE a FROM `', TableName, '` a JOIN `#', TableName, 'Delete` b ON ', PrimaryKey);
    PREPARE com_stmt FROM @com_sql; EXECUTE com_stmt; DEALLOCATE PREPARE com_stmt;
    IF SetClause IS NOT NULL AND TRIM(SetClause) <> '' THEN
      SET @com_sql = CONCAT('UPDATE `', TableName, '` a JOIN `#', TableName, 'Update` b ON ', PrimaryKey, ' ', SetClause);
      PREPARE com_stmt FROM @com_sql; EXECUTE com_stmt; DEALLOCATE PREPARE com_stmt;
    END IF;
  END IF;
END //

-- After a save: drops the staging tables named in TableNames ("#XAdd, #XUpdate, #XDelete, ").
CREATE PROCEDURE Drop_Temp_Tables(IN TableNames varchar(8000))
BEGIN
  DECLARE rest varchar(8000) DEFAULT IFNULL(TableNames, '');
  DECLARE name varchar(255);
  WHILE rest <> '' DO
    SET name = TRIM(SUBSTRING_INDEX(rest, ',', 1));
    SET rest = IF(LOCATE(',', rest) > 0, SUBSTRING(rest, LOCATE(',', rest) + 1), '');
    IF name <> '' THEN
      SET @com_sql = CONCAT('DROP TEMPORARY TABLE IF EXISTS `', REPLACE(name, '`', ''), '`');
      PREPARE com_stmt FROM @com_sql; EXECUTE com_stmt; DEALLOCATE PREPARE com_stmt;
    END IF;
  END WHILE;
END //

-- Save step for root tables (names with SERIES or REPORTDATE): for each row staged in
-- TempTableName (#<T>Add), the ID of the row already in the table with the same natural key
-- (SeriesID; the client's own ID when there is none) next to the staged one (ImportedSeriesID),
-- with both fiscal years. The client then keeps existing roots instead of adding them again.
CREATE PROCEDURE Get_RootIDs(IN TableName varchar(128), IN TempTableName varchar(128))
BEGIN
  DECLARE t varchar(130) DEFAULT CONCAT('`', REPLACE(TempTableName, '`', ''), '`');
  CASE UPPER(TableName)
    WHEN 'TRANSFERSERIES' THEN
      SET @com_sql = CONCAT('SELECT IFNULL(e.SeriesID, b.SeriesID) AS SeriesID, b.SeriesID AS ImportedSeriesID, ',
        'IFNULL(e.FiscalYear, b.FiscalYear) AS FiscalYear, b.FiscalYear AS ImportedFiscalYear FROM ', t, ' b ',
        'LEFT JOIN [TransferSeries] e ON e.ShipperRIS <=> b.ShipperRIS AND e.ReceiverRIS <=> b.ReceiverRIS ',
        'AND e.TransferNumber <=> b.TransferNumber AND e.FiscalYear <=> b.FiscalYear AND e.SeriesID <> b.SeriesID');
    WHEN 'INVENTORYREPORTDATE' THEN
      SET @com_sql = CONCAT('SELECT IFNULL(e.InventoryPeriodID, b.InventoryPeriodID) AS SeriesID, b.InventoryPeriodID AS ImportedSeriesID, ',
        'CAST(NULL AS int) AS FiscalYear, CAST(NULL AS int) AS ImportedFiscalYear FROM ', t, ' b ',
        'LEFT JOIN [InventoryReportDate] e ON e.RIS <=> b.RIS AND e.InventoryDate <=> b.InventoryDate ',
        'AND e.GeneratedData <=> b.GeneratedData AND e.InventoryPeriodID <> b.InventoryPeriodID');
    WHEN 'MATERIALBALANCEREPORTDATE' THEN
      SET @com_sql = CONCAT('SELECT IFNULL(e.MaterialBalancePeriodID, b.MaterialBalancePeriodID) AS SeriesID, b.MaterialBalancePeriodID AS ImportedSeriesID, ',
        'CAST(NULL AS int) AS FiscalYear, CAST(NULL AS int) AS ImportedFiscalYear FROM ', t, ' b ',
        'LEFT JOIN [MaterialBalanceReportDate] e ON e.RIS <=> b.RIS AND e.StartDate <=> b.StartDate AND e.EndDate <=> b.EndDate ',
        'AND e.GeneratedData <=> b.GeneratedData AND e.MaterialBalancePeriodID <> b.MaterialBalancePeriodID');
    ELSE
      SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Get_RootIDs: no root key rule for this table';
  END CASE;
  PREPARE com_stmt FROM @com_sql; EXECUTE com_stmt; DEALLOCATE PREPARE com_stmt;
END //

DELIMITER ;
