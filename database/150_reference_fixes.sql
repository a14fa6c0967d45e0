-- Columns the reference classes of 004_RalraLor read and write that 100_reference_tables.sql
-- lacks or names otherwise (written so that running it twice changes nothing).

-- RalraLor.Address.Obj: the envelope texts AddressControl shows for classified and unclassified mail.
ALTER TABLE [Address]
  ADD COLUMN IF NOT EXISTS [OuterEnvelope] varchar(255),
  ADD COLUMN IF NOT EXISTS [InnerEnvelope] varchar(255),
  ADD COLUMN IF NOT EXISTS [UnclassifiedEnvelope] varchar(255);

-- RalraLor.LinkContactAddress.Obj reads and writes the contact's names on the link row itself.
ALTER TABLE [LinkContactAddress]
  ADD COLUMN IF NOT EXISTS [FirstName] varchar(50) DEFAULT '',
  ADD COLUMN IF NOT EXISTS [MiddleInitial] varchar(10) DEFAULT '',
  ADD COLUMN IF NOT EXISTS [LastName] varchar(50) DEFAULT '';

-- RalraLor.MELBERIADataDictionary (and BriraRel.DataDictionary) map LibName, Description and
-- NumericPrecision to the columns LibraryName, DictionaryDescr and DecimalPrecision;
-- ReferenceLookup.FindMELBERIADataDictinary selects on LibraryName.
ALTER TABLE [DataDictionary]
  CHANGE COLUMN IF EXISTS [LibName] [LibraryName] varchar(50) NOT NULL,
  CHANGE COLUMN IF EXISTS [Description] [DictionaryDescr] varchar(255),
  CHANGE COLUMN IF EXISTS [NumericPrecision] [DecimalPrecision] int;

-- New rows of these tables carry a placeholder key from BaseCollection.MaxID (-1, -2, ...) that
-- NSDataLogic does not renumber (they are not in DetermineIdentityColumn): the key is an identity
-- column that SQL Server numbers itself. A placeholder key gets the next number here.
CREATE OR REPLACE TRIGGER [Address_NewKey] BEFORE INSERT ON [Address] FOR EACH ROW
  SET NEW.[AddressKey] = IF(NEW.[AddressKey] < 0, NULL, NEW.[AddressKey]);
CREATE OR REPLACE TRIGGER [Contact_NewKey] BEFORE INSERT ON [Contact] FOR EACH ROW
  SET NEW.[ContactKey] = IF(NEW.[ContactKey] < 0, NULL, NEW.[ContactKey]);
CREATE OR REPLACE TRIGGER [LinkContactAddress_NewKey] BEFORE INSERT ON [LinkContactAddress] FOR EACH ROW
  SET NEW.[LinkContactAddressID] = IF(NEW.[LinkContactAddressID] < 0, NULL, NEW.[LinkContactAddressID]);
CREATE OR REPLACE TRIGGER [LinkContactRISAddress_NewKey] BEFORE INSERT ON [LinkContactRISAddress] FOR EACH ROW
  SET NEW.[LinkContactRISAddressID] = IF(NEW.[LinkContactRISAddressID] < 0, NULL, NEW.[LinkContactRISAddressID]);
CREATE OR REPLACE TRIGGER [StaticData_NewKey] BEFORE INSERT ON [StaticData] FOR EACH ROW
  SET NEW.[StaticDataID] = IF(NEW.[StaticDataID] < 0, NULL, NEW.[StaticDataID]);
CREATE OR REPLACE TRIGGER [ProcessRun_NewKey] BEFORE INSERT ON [ProcessRun] FOR EACH ROW
  SET NEW.[ProcessRunID] = IF(NEW.[ProcessRunID] < 0, NULL, NEW.[ProcessRunID]);
CREATE OR REPLACE TRIGGER [ReportLog_NewKey] BEFORE INSERT ON [ReportLog] FOR EACH ROW
  SET NEW.[ReportLogID] = IF(NEW.[ReportLogID] < 0, NULL, NEW.[ReportLogID]);
CREATE OR REPLACE TRIGGER [Personnel_NewKey] BEFORE INSERT ON [Personnel] FOR EACH ROW
  SET NEW.[PersonnelID] = IF(NEW.[PersonnelID] < 0, NULL, NEW.[PersonnelID]);
CREATE OR REPLACE TRIGGER [IAEAHistory_NewKey] BEFORE INSERT ON [IAEAHistory] FOR EACH ROW
  SET NEW.[IAEAHistoryID] = IF(NEW.[IAEAHistoryID] < 0, NULL, NEW.[IAEAHistoryID]);
