-- Columns the reference classes of 004_RalraLor read and write that 100_reference_tables.sql
-- lacks or names otherwise (written so that running it twice changes nothing).

-- RalraLor.Address.Obj: the envelope texts AddressControl shows for classified and unclassified mail.
ALTER TABLE [Address]
  ADD COLUMN IF NOT EXISTS [OuterEnvelope] varchar(255),
  ADD COLUMN IF NOT EXISTS [InnerEnvelope] varchar(255),
  ADD COLUMN IF NOT EXISTS [UnclassifiedEnvelope] varchar(255);

-- RalraLor.MELBERIADataDictionary (and BriraRel.DataDictionary) map LibName, Description and
-- NumericPrecision to the columns LibraryName, DictionaryDescr and DecimalPrecision;
-- ReferenceLookup.FindMELBERIADataDictinary selects on LibraryName.
ALTER TABLE [DataDictionary]
  CHANGE COLUMN IF EXISTS [LibName] [LibraryName] varchar(50) NOT NULL,
  CHANGE COLUMN IF EXISTS [Description] [DictionaryDescr] varchar(255),
  CHANGE COLUMN IF EXISTS [NumericPrecision] [DecimalPrecision] int;
