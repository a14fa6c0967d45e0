-- Sample records for ClrExamples (IDs 9001), each failing one set-based check, with a process
-- record of run 1 (2026-01-05), and the examples run run 2 of 2026-01-06. Reloaded on every run.
Delete From TransactionProcessDetail Where ProcessID In (Select ProcessID From TransactionProcess Where VersionID = 9001);
Delete From TransactionProcess Where VersionID = 9001;
Delete From TransactionMaterial Where VersionID = 9001;
Delete From TransactionHeader Where VersionID = 9001;
Delete From TransferSeries Where SeriesID = 9001;
Insert Into TransferSeries (SeriesID, ShipperRIS, ReceiverRIS, TransferNumber, FiscalYear) Values (9001, 'AAA', 'BBB', '00000001', 2026);
Insert Into TransactionHeader (SeriesID, VersionID, CorrectionNumber, ActionCode, NumberofLines, ActivityDate, ProcessPeriod, GeneratedDetailLines, GeneratedData, TransactionClosed)
  Values (9001, 9001, '0', 'A', 2, '2026-01-02', 202601, '', '', 0);
Insert Into TransactionMaterial (VersionID, MaterialID, LineNumber, BatchNumber, CompCode) Values (9001, 9001, 1, 'B-1', '101');
Insert Into TransactionProcess (ProcessID, VersionID, ProcessCode, NumberOfReportedLines, NumberOfObligatedLines, RunNumber, RIS, WorkDate)
  Values (9001, 9001, 'C', 1, 0, 1, 'AAA', '2026-01-05');
Delete From InventoryProcessDetail Where ProcessID In (Select ProcessID From InventoryProcess Where MaterialID = 9001);
Delete From InventoryProcess Where MaterialID = 9001;
Delete From InventoryMaterial Where MaterialID = 9001;
Delete From InventoryReportDate Where InventoryPeriodID = 9001;
Insert Into InventoryReportDate (InventoryPeriodID, RIS, GeneratedData, InventoryDate) Values (9001, 'AAA', '', '2025-12-31');
Insert Into InventoryMaterial (MaterialID, InventoryPeriodID, SequenceNumber, CompCode, ANSIScrapCode) Values (9001, 9001, 1, 'Q9Q', '');
Insert Into InventoryProcess (InventoryPeriodID, MaterialID, ProcessID, RunNumber, RIS, WorkDate, SequenceNumber, ProcessCode)
  Values (9001, 9001, 9001, 1, 'AAA', '2026-01-05', 1, 'C');
Delete From MaterialBalanceProcessDetail Where ProcessID In (Select ProcessID From MaterialBalanceProcess Where MaterialID = 9001);
Delete From MaterialBalanceProcess Where MaterialID = 9001;
Delete From MaterialBalanceMaterial Where MaterialID = 9001;
Delete From MaterialBalanceReportDate Where MaterialBalancePeriodID = 9001;
Insert Into MaterialBalanceReportDate (MaterialBalancePeriodID, RIS, GeneratedData, StartDate, EndDate) Values (9001, 'AAA', '', '2025-10-01', '2025-12-31');
Insert Into MaterialBalanceMaterial (MaterialID, MaterialBalancePeriodID, TypeCode, InternalLineNumber, SequenceNumber) Values (9001, 9001, '7', '1', 1);
Insert Into MaterialBalanceProcess (MaterialBalancePeriodID, MaterialID, ProcessID, RunNumber, RIS, WorkDate, SequenceNumber, ProcessCode)
  Values (9001, 9001, 9001, 1, 'AAA', '2026-01-05', 1, 'C');
Delete From TransactionIsotope Where ElementID In (9001, 9002, 9003);
Delete From TransactionElement Where MaterialID In (9001, 9002, 9003);
Delete From TransactionObligationMaterial Where VersionID In (9001, 9002);
Delete From TransactionMaterial Where VersionID = 9002;
Delete From TransactionHeader Where VersionID = 9002;
Delete From GovernmentNotification Where ProcessDate = 202601;
Delete From RIS Where RIS In ('AAA', 'BBB');
Delete From StaticData Where FieldName In ('OBLGD COUNTRY RIS', 'OBLG MATERIAL TYPE') And IDCode In ('SAMPLELAND', '10');
Delete From MaterialType Where MaterialType = '10';
Insert Into RIS (RIS, Name, ShortName, StatusTransaction) Values ('AAA', 'Sample shipper', 'SAMPLE', 'A'), ('BBB', 'Sample receiver', 'SAMPLELAND', 'A');
Insert Into StaticData (FieldName, IDCode, Description, cl1, cl2) Values ('OBLGD COUNTRY RIS', 'SAMPLELAND', 'Sampleland', 'SL', 'SL'), ('OBLG MATERIAL TYPE', '10', 'Type 10', '', '');
Insert Into MaterialType (MaterialType, Name, GenericMaterialType, ElementName, IsotopeName) Values ('10', 'Type 10 material', '10', 'Element', 'Isotope');
Insert Into TransactionHeader (SeriesID, VersionID, CorrectionNumber, ActionCode, NumberofLines, ActivityDate, ProcessPeriod, GeneratedDetailLines, GeneratedData, TransactionClosed)
  Values (9001, 9002, '1', 'C', 2, '2026-01-03', 202601, '', '', 0);
Insert Into TransactionMaterial (VersionID, MaterialID, LineNumber, BatchNumber, CompCode) Values (9002, 9002, 1, 'B-2', '101'), (9002, 9003, 2, 'B-3', '101');
Insert Into TransactionElement (MaterialID, ElementID, ElementWeight) Values (9001, 9001, 12), (9002, 9002, 5), (9003, 9003, 7);
Insert Into TransactionIsotope (ElementID, IsotopeID, MaterialType, GenericMaterialType, IsotopeWeight) Values (9001, 9001, '10', '10', 0), (9002, 9002, '10', '10', 0), (9003, 9003, '10', '10', 0);
Insert Into TransactionObligationMaterial (SeriesID, VersionID, LineNumber, CountryOfObligation) Values (9001, 9001, 1, 'SL'), (9001, 9002, 1, 'SL')
