-- Error IDs the process jobs log that the code-table files lack: the import duplicate checks of
-- 025 InventoryProcessForm, MaterialBalanceProcessForm and TransactionProcessForm, and the
-- authorized-material-type rules of 026 InventoryRules and MaterialBalanceRules.
INSERT INTO [InventoryErrorCode] ([ErrorID], [Description], [ShortDescription]) VALUES
(99, 'DUPLICATE SEQUENCE NUMBER', NULL),
(1009, 'DELETE RECORD NOT FOUND', NULL),
(1010, 'DELETE RECORD IN CLOSED INVENTORY', NULL),
(1011, 'CHANGE RECORD NOT FOUND', NULL),
(1012, 'CHANGE RECORD IN CLOSED INVENTORY', NULL),
(1074, 'MATERIAL TYPE NOT AUTHORIZED FOR RIS', NULL);

INSERT INTO [MaterialBalanceErrorCode] ([ErrorID], [Description], [ShortDescription]) VALUES
(99, 'DUPLICATE LINE', NULL),
(1022, 'MATERIAL TYPE NOT AUTHORIZED FOR RIS', NULL);

INSERT INTO [TransactionErrorCode] ([ErrorID], [Description], [ShortDescription]) VALUES
(1700, 'DUPLICATE IN IMPORT STREAM', 'EDIT CHECK'),
(1701, 'DUPLICATE IN BACK END', 'EDIT CHECK');
