-- Last of the database files: the audit triggers (550_audit.sql) over the tables as the files
-- before this one left them.
CALL utlMakeAllAuditTriggers();
