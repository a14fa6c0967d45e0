-- Table types of the table-valued parameters CALVALIO sends to the IAEA merge procedures
-- (@tvp288: Com_IAEA288N_merge, _mergeForced, _MBRmerge; @tvp207: Com_IAEA207N_merge,
-- _mergeForced). SQL Server binds a TVP's columns by position to its table type, and SqlClient
-- sends no column names; the SQL Server stand-in takes them from the table named after the
-- parameter and fills the session table `#tvp288` / `#tvp207` with the rows (stubs/SqlServer/
-- Exec.cs). The columns are the report grid's, i.e. the report table's, in its order; no key, so
-- a new row keeps an empty IAEAReportID.
CREATE TABLE [tvp288] AS SELECT * FROM [IAEA288DataNew] WHERE 1 = 0;
ALTER TABLE [tvp288] MODIFY [IAEAReportID] int NULL;
CREATE TABLE [tvp207] AS SELECT * FROM [IAEA207DataNew] WHERE 1 = 0;
ALTER TABLE [tvp207] MODIFY [IAEAReportID] int NULL;

-- The exclusion screens save new rows with the negative placeholder key their grid load gives
-- (Get_IAEA2015ExclusionData); the table numbers them, as an identity column would.
CREATE OR REPLACE TRIGGER [IAEA2015Exclusion_NewKey] BEFORE INSERT ON [IAEA2015Exclusion] FOR EACH ROW
  SET NEW.[IAEAExclusionID] = IF(NEW.[IAEAExclusionID] < 0, NULL, NEW.[IAEAExclusionID]);
CREATE OR REPLACE TRIGGER [IAEAExclusion_NewKey] BEFORE INSERT ON [IAEAExclusion] FOR EACH ROW
  SET NEW.[IAEAExclusionID] = IF(NEW.[IAEAExclusionID] < 0, NULL, NEW.[IAEAExclusionID]);
