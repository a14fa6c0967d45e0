-- Columns the material line collections of 014_BraroMexMaterialBalance and
-- 013_NSAuditMaterialBalanceAuditMater read and write that 400_materialbalance_tables.sql lacks
-- (written so that running it twice changes nothing).

-- NS_Material.Material (006) maps Project and OwnerCode for every material line, and its
-- AddDefault sets both, so a new material balance line (BraroMex Import.vb) writes them.
ALTER TABLE [MaterialBalanceMaterial]
  ADD COLUMN IF NOT EXISTS [Project] varchar(20),
  ADD COLUMN IF NOT EXISTS [OwnerCode] varchar(10);
ALTER TABLE [Audit_MaterialBalanceMaterial]
  ADD COLUMN IF NOT EXISTS [Project] varchar(20),
  ADD COLUMN IF NOT EXISTS [OwnerCode] varchar(10);
