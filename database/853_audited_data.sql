-- Audit history of a reference table (004 TeltaLia collections in audit mode, opened from 025
-- AuditSelectForm) through NSDataLogic FindAuditedData; conventions in 000_session.sql.

DELIMITER //

-- Get_AuditedData: the AdminAudit rows of TableName changed between StartDate and EndDate (each
-- optional, the end date counting as the whole day), oldest first; for the tables whose screens
-- have child grids, then the rows of the child tables changed in the same days, in the order
-- NSBusinessLogic.FindAuditedData names them.
CREATE PROCEDURE Get_AuditedData(IN TableName varchar(128), IN StartDate datetime, IN EndDate datetime)
BEGIN
  DECLARE Child1 varchar(128) DEFAULT NULL;
  DECLARE Child2 varchar(128) DEFAULT NULL;
  CASE UPPER(TableName)
    WHEN 'COMPCODE' THEN SET Child1 = 'CompCodeMaterial';
    WHEN 'CONTRACT' THEN SET Child1 = 'ContractDetailLines';
    WHEN 'PROJECTNUMBER' THEN SET Child1 = 'PreviousProjectNumber';
    WHEN 'REPORTAUTORUN' THEN SET Child1 = 'ReportAutoRunParameters';
    WHEN 'REPORTID' THEN SET Child1 = 'ReportIDParameters';
    WHEN 'INTERNATIONALNUCLEARMATERIALTRACKING' THEN SET Child1 = 'INMTSMaterial'; SET Child2 = 'INMTSOriginationIntermediateRIS';
    ELSE BEGIN END;
  END CASE;
  SELECT a.AuditID, a.TableName, a.KeyFields, a.Image, a.ChangedByUserID, a.SystemDate, a.ModType FROM [AdminAudit] a
  WHERE a.TableName = TableName
    AND (StartDate IS NULL OR a.SystemDate >= DATE(StartDate)) AND (EndDate IS NULL OR a.SystemDate < DATE(EndDate) + INTERVAL 1 DAY)
  ORDER BY a.SystemDate, a.AuditID;
  IF Child1 IS NOT NULL THEN
    SELECT a.AuditID, a.TableName, a.KeyFields, a.Image, a.ChangedByUserID, a.SystemDate, a.ModType FROM [AdminAudit] a
    WHERE a.TableName = Child1
      AND (StartDate IS NULL OR a.SystemDate >= DATE(StartDate)) AND (EndDate IS NULL OR a.SystemDate < DATE(EndDate) + INTERVAL 1 DAY)
    ORDER BY a.SystemDate, a.AuditID;
  END IF;
  IF Child2 IS NOT NULL THEN
    SELECT a.AuditID, a.TableName, a.KeyFields, a.Image, a.ChangedByUserID, a.SystemDate, a.ModType FROM [AdminAudit] a
    WHERE a.TableName = Child2
      AND (StartDate IS NULL OR a.SystemDate >= DATE(StartDate)) AND (EndDate IS NULL OR a.SystemDate < DATE(EndDate) + INTERVAL 1 DAY)
    ORDER BY a.SystemDate, a.AuditID;
  END IF;
END //

DELIMITER ;
