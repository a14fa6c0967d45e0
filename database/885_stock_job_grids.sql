-- The layouts of the close grids of the inventory and material balance close jobs (025
-- InventoryCloseForm: FormName and GridName InventoryClose; MaterialBalanceCloseForm:
-- MaterialBalanceClose), read by 007 LSGrid through GridSet and DataDictionary. Without a layout
-- a grid shows only the columns its collection maps to data, and the Close flag (the Obj property
-- Close / MBClose, kept in memory) is not among them, so no period could be marked for closing.
-- Rows for both application names (APPLICATIONNAME is SAMS in the SAMS database).

-- 007 LSGrid.GridSet maps LibName and ColumnEditable to the columns LibraryName and Editable (as
-- 150_reference_fixes.sql does for DataDictionary).
ALTER TABLE [GridSet]
  CHANGE COLUMN IF EXISTS [LibName] [LibraryName] varchar(50),
  CHANGE COLUMN IF EXISTS [ColumnEditable] [Editable] char(1);

INSERT IGNORE INTO [DataDictionary] ([LibraryName], [DataFieldName], [VBCaption], [DictionaryDescr], [DataWidth], [Justify], [DecimalPrecision]) VALUES
('MELBERIA', 'Close', 'Close', 'Mark to close the period', 6, 'Center', NULL),
('MELBERIA', 'MBClose', 'Close', 'Mark to close the period', 6, 'Center', NULL),
('MELBERIA', 'PeriodHasErrors', 'Has Errors', 'A line of the period has an error: it cannot be closed', 6, 'Center', NULL),
('MELBERIA', 'RISCategory', 'Category', NULL, 8, 'Left', NULL),
('MELBERIA', 'InventoryPeriodID', 'Period ID', NULL, 10, 'Right', NULL),
('MELBERIA', 'MaterialBalancePeriodID', 'Period ID', NULL, 10, 'Right', NULL),
('MELBERIA', 'InventoryDate', 'Inventory Date', NULL, 12, 'Left', NULL),
('MELBERIA', 'StartDate', 'Start Date', NULL, 12, 'Left', NULL),
('MELBERIA', 'EndDate', 'End Date', NULL, 12, 'Left', NULL),
('MELBERIA', 'GeneratedData', 'Generated', NULL, 8, 'Left', NULL),
('MELBERIA', 'DateClosed', 'Date Closed', NULL, 12, 'Left', NULL);

INSERT INTO [GridSet] ([Application], [FormName], [GridName], [LibraryName], [DataFieldName], [Visible], [Editable], [ColumnOrder], [RowBackground])
SELECT a.App, g.FormName, g.FormName, 'MELBERIA', g.Field, 'Y', g.Editable, g.ColumnOrder, NULL
FROM (SELECT 'MELBERIA' AS App UNION ALL SELECT 'SAMS') a
JOIN (SELECT 'InventoryClose' AS FormName, 'Close' AS Field, 'Y' AS Editable, 1 AS ColumnOrder
      UNION ALL SELECT 'InventoryClose', 'InventoryPeriodID', 'N', 2 UNION ALL SELECT 'InventoryClose', 'RIS', 'N', 3
      UNION ALL SELECT 'InventoryClose', 'InventoryDate', 'N', 4 UNION ALL SELECT 'InventoryClose', 'GeneratedData', 'N', 5
      UNION ALL SELECT 'InventoryClose', 'DateClosed', 'N', 6 UNION ALL SELECT 'InventoryClose', 'PeriodHasErrors', 'N', 7
      UNION ALL SELECT 'InventoryClose', 'RISCategory', 'N', 8
      UNION ALL SELECT 'MaterialBalanceClose', 'MBClose', 'Y', 1 UNION ALL SELECT 'MaterialBalanceClose', 'MaterialBalancePeriodID', 'N', 2
      UNION ALL SELECT 'MaterialBalanceClose', 'RIS', 'N', 3 UNION ALL SELECT 'MaterialBalanceClose', 'StartDate', 'N', 4
      UNION ALL SELECT 'MaterialBalanceClose', 'EndDate', 'N', 5 UNION ALL SELECT 'MaterialBalanceClose', 'GeneratedData', 'N', 6
      UNION ALL SELECT 'MaterialBalanceClose', 'DateClosed', 'N', 7 UNION ALL SELECT 'MaterialBalanceClose', 'PeriodHasErrors', 'N', 8
      UNION ALL SELECT 'MaterialBalanceClose', 'RISCategory', 'N', 9) g;
