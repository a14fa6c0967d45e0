-- T-SQL built-in functions the program's SQL uses that MariaDB lacks (001 AnnexData
-- GetDataRowCount: OBJECT_ID, OBJECT_NAME, OBJECT_SCHEMA_NAME, QUOTENAME). An object's id here is
-- the CRC32 of its lower-case name; every object is in schema dbo.
DELIMITER //

CREATE FUNCTION OBJECT_ID(objectName varchar(776)) RETURNS bigint READS SQL DATA
BEGIN
  DECLARE n varchar(776) DEFAULT LOWER(REPLACE(REPLACE(objectName, '[', ''), ']', ''));
  SET n = SUBSTRING_INDEX(n, '.', -1);
  IF EXISTS (SELECT 1 FROM information_schema.TABLES t WHERE t.TABLE_SCHEMA = DATABASE() AND LOWER(t.TABLE_NAME) = n)
     OR EXISTS (SELECT 1 FROM information_schema.ROUTINES r WHERE r.ROUTINE_SCHEMA = DATABASE() AND LOWER(r.ROUTINE_NAME) = n) THEN
    RETURN CRC32(n);
  END IF;
  RETURN NULL;
END //

CREATE FUNCTION OBJECT_NAME(objectId bigint) RETURNS varchar(128) READS SQL DATA
BEGIN
  RETURN (SELECT n FROM (SELECT t.TABLE_NAME AS n FROM information_schema.TABLES t WHERE t.TABLE_SCHEMA = DATABASE()
                         UNION ALL SELECT r.ROUTINE_NAME FROM information_schema.ROUTINES r WHERE r.ROUTINE_SCHEMA = DATABASE()) o
          WHERE CRC32(LOWER(n)) = objectId LIMIT 1);
END //

CREATE FUNCTION OBJECT_SCHEMA_NAME(objectId bigint) RETURNS varchar(128) READS SQL DATA
BEGIN
  RETURN IF(OBJECT_NAME(objectId) IS NULL, NULL, 'dbo');
END //

CREATE FUNCTION QUOTENAME(s varchar(128)) RETURNS varchar(258) DETERMINISTIC
BEGIN
  RETURN CONCAT('[', REPLACE(s, ']', ']]'), ']');
END //

DELIMITER ;
