-- Administration jobs (mdiMain): BACKUPDB (Sys_DatabaseBackup) and the export-all-data and
-- import-all-data keys (utlExportAllData, utlImportAllData).
-- Backups and exports are SQL scripts written by the server into the folders GlobalParameters
-- names: one line per statement, a DELETE of each table followed by one INSERT per row, text
-- written as _utf8mb4 X'..' literals, between SET @audit_off = 1 and SET @audit_off = NULL (no
-- audit rows while it runs). A backup holds every table; restore it into a database built from
-- database/*.sql with the mariadb client (mariadb MELBERIA < file). An export leaves out the
-- installation's own settings (GlobalParameters, MenuSet, ProcessLock); utlImportAllData runs
-- such a file back in. The server does not overwrite files, so each file name carries the time.

REPLACE INTO [GlobalParameters] ([KeyField], [SequenceNumber], [Value], [Description]) VALUES
  ('BackupPath', 0, CONCAT(IFNULL(@melberia_run, '/tmp/melberia'), '/Backup/'), 'Folder the database backups are written to'),
  ('DataExportPath', 0, CONCAT(IFNULL(@melberia_run, '/tmp/melberia'), '/DataExchange/'), 'Folder Export All Data writes its file to'),
  ('DataImportFile', 0, '', 'File Import All Data reads (empty: the file of the last Export All Data)');

DELIMITER //

-- Writes the data of the database's tables to FileName as a script (see above); AllTables 'F'
-- leaves out the installation's settings.
CREATE PROCEDURE utlWriteDataScript(IN FileName varchar(1000), IN AllTables char(1))
BEGIN
  DECLARE done int DEFAULT 0;
  DECLARE t varchar(64);
  DECLARE cols, vals longtext;
  DECLARE cur CURSOR FOR
    SELECT tb.TABLE_NAME FROM information_schema.TABLES tb
     WHERE tb.TABLE_SCHEMA = DATABASE() AND tb.TABLE_TYPE = 'BASE TABLE'
       AND (AllTables = 'T' OR tb.TABLE_NAME NOT IN ('globalparameters', 'menuset', 'processlock'))
     ORDER BY tb.TABLE_NAME;
  DECLARE CONTINUE HANDLER FOR NOT FOUND SET done = 1;

  DROP TEMPORARY TABLE IF EXISTS data_script;
  CREATE TEMPORARY TABLE data_script (n int AUTO_INCREMENT PRIMARY KEY, line longtext NOT NULL);
  INSERT INTO data_script (line) VALUES (CONCAT('-- ', DATABASE(), ' data, ', DATE_FORMAT(NOW(), '%Y-%m-%d %H:%i:%s'))),
                                        ('SET @audit_off = 1;');
  OPEN cur;
  each_table: LOOP
    FETCH cur INTO t;
    IF done THEN LEAVE each_table; END IF;
    SELECT GROUP_CONCAT(CONCAT('`', c.COLUMN_NAME, '`') ORDER BY c.ORDINAL_POSITION),
           GROUP_CONCAT(IF(c.DATA_TYPE IN ('char', 'varchar', 'tinytext', 'text', 'mediumtext', 'longtext'),
                           CONCAT('IF(`', c.COLUMN_NAME, '` IS NULL, ''NULL'', CONCAT(''_utf8mb4 X'''''', HEX(`', c.COLUMN_NAME, '`), ''''''''))'),
                           CONCAT('IF(`', c.COLUMN_NAME, '` IS NULL, ''NULL'', CONCAT('''''''', `', c.COLUMN_NAME, '`, ''''''''))'))
                        ORDER BY c.ORDINAL_POSITION SEPARATOR ', '','', ')
      INTO cols, vals
      FROM information_schema.COLUMNS c
     WHERE c.TABLE_SCHEMA = DATABASE() AND c.TABLE_NAME = t;
    INSERT INTO data_script (line) VALUES (CONCAT('DELETE FROM `', t, '`;'));
    EXECUTE IMMEDIATE CONCAT('INSERT INTO data_script (line) SELECT CONCAT(''INSERT INTO `', t, '` (', cols, ') VALUES ('', ',
                             vals, ', '');'') FROM `', t, '`');
  END LOOP;
  CLOSE cur;
  INSERT INTO data_script (line) VALUES ('SET @audit_off = NULL;');
  EXECUTE IMMEDIATE CONCAT('SELECT line FROM data_script ORDER BY n INTO OUTFILE ''', REPLACE(FileName, '''', ''''''), '''');
  DROP TEMPORARY TABLE data_script;
END //

-- The folder a GlobalParameters row names, ending with '/'.
CREATE FUNCTION utlFolderParameter(KeyField varchar(50)) RETURNS varchar(1000) READS SQL DATA
BEGIN
  DECLARE folder varchar(1000) DEFAULT (SELECT TRIM(g.Value) FROM [GlobalParameters] g WHERE g.KeyField = KeyField
                                         ORDER BY g.SequenceNumber LIMIT 1);
  IF IFNULL(folder, '') = '' THEN
    SET @utl_message = CONCAT('GlobalParameters ', KeyField, ' names no folder');
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = @utl_message;
  END IF;
  RETURN IF(RIGHT(folder, 1) IN ('/', '\'), folder, CONCAT(folder, '/'));
END //

-- BACKUPDB: <BackupPath><database>_<time>.sql with every table; returns its name (BackupFile).
CREATE PROCEDURE Sys_DatabaseBackup()
BEGIN
  DECLARE f varchar(1000) DEFAULT CONCAT(utlFolderParameter('BackupPath'), DATABASE(), '_',
                                         DATE_FORMAT(NOW(6), '%Y%m%d_%H%i%s_%f'), '.sql');
  CALL utlWriteDataScript(f, 'T');
  SELECT f AS [BackupFile];
END //

-- Export All Data: <DataExportPath><database>_Data_<time>.sql without the installation's
-- settings; the file is kept in GlobalParameters LastDataExportFile and returned (ExportFile).
CREATE PROCEDURE utlExportAllData()
BEGIN
  DECLARE f varchar(1000) DEFAULT CONCAT(utlFolderParameter('DataExportPath'), DATABASE(), '_Data_',
                                         DATE_FORMAT(NOW(6), '%Y%m%d_%H%i%s_%f'), '.sql');
  CALL utlWriteDataScript(f, 'F');
  REPLACE INTO [GlobalParameters] ([KeyField], [SequenceNumber], [Value], [Description])
    VALUES ('LastDataExportFile', 0, f, 'File the last Export All Data wrote');
  SELECT f AS [ExportFile];
END //

-- Import All Data: runs the script GlobalParameters DataImportFile names (empty: the last export)
-- statement by statement, so the tables it holds take its rows; returns the file (ImportFile).
CREATE PROCEDURE utlImportAllData()
BEGIN
  DECLARE f varchar(1000);
  DECLARE script longblob;
  DECLARE pos, nl bigint DEFAULT 1;
  DECLARE stmt longtext;
  DECLARE EXIT HANDLER FOR SQLEXCEPTION
  BEGIN
    SET @audit_off = NULL;
    RESIGNAL;
  END;

  SET f = (SELECT NULLIF(TRIM(g.Value), '') FROM [GlobalParameters] g WHERE g.KeyField = 'DataImportFile' ORDER BY g.SequenceNumber LIMIT 1);
  IF f IS NULL THEN
    SET f = (SELECT NULLIF(TRIM(g.Value), '') FROM [GlobalParameters] g WHERE g.KeyField = 'LastDataExportFile' ORDER BY g.SequenceNumber LIMIT 1);
  END IF;
  IF f IS NULL THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Import All Data: GlobalParameters DataImportFile names no file and no export was made';
  END IF;
  SET script = LOAD_FILE(f);
  IF script IS NULL THEN
    SET @utl_message = CONCAT('Import All Data: cannot read ', f);
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = @utl_message;
  END IF;

  SET @audit_off = 1;
  WHILE pos <= LENGTH(script) DO
    SET nl = LOCATE(CHAR(10), script, pos);
    IF nl = 0 THEN
      SET nl = LENGTH(script) + 1;
    END IF;
    SET stmt = TRIM(TRAILING ';' FROM TRIM(REPLACE(CONVERT(SUBSTRING(script, pos, nl - pos) USING utf8mb4), CHAR(13 USING utf8mb4), '')));
    IF stmt <> '' AND LEFT(stmt, 2) <> '--' THEN
      EXECUTE IMMEDIATE stmt;
    END IF;
    SET pos = nl + 1;
  END WHILE;
  SET @audit_off = NULL;
  SELECT f AS [ImportFile];
END //

DELIMITER ;
