-- Configuration rows the program needs to start: GlobalParameters settings and the menu
-- (Get_MenuSet). The SAMS database gets the SAMS menu. Paths point into the run folder that
-- stubs/start.sh creates (@melberia_run); they end with '/' because the program appends file names.

REPLACE INTO [GlobalParameters] ([KeyField], [SequenceNumber], [Value], [Description]) VALUES
  ('MELBERIA_Version', 0, '1.0.0.0', 'Program version this database belongs to (mdiMain checks it at start)'),
  ('XMLDate', 0, '2015-01-01', 'From this date on, imports read the newer XML layout'),
  ('CommandTimeout', 0, '180', 'Command timeout in seconds (0 = none)'),
  ('LogUserAction', 0, 'T', 'T: log form opening/closing and user actions to UserActionLog'),
  ('BatchReportPath', 0, CONCAT(IFNULL(@melberia_run, '/tmp/melberia'), '/BatchReports/'), 'Folder of exported and batch reports'),
  ('BatchReportChkBoxEnabled', 0, 'T', 'T: the batch-report box of the transaction run can be cleared'),
  ('XMLImportPath', 0, CONCAT(IFNULL(@melberia_run, '/tmp/melberia'), '/XMLImport/'), 'Folder the XML imports are read from'),
  ('XMLExportPath', 0, CONCAT(IFNULL(@melberia_run, '/tmp/melberia'), '/XMLExport/'), 'Folder the XML exports are written to');

-- Menu rows: MainMenu and Exit rows are the top level (MenuOrder orders them); the others hang
-- under the row whose MenuName is their MenuItemParent. Form rows open the screen of their MenuName
-- (mdiMain.AssignMenuForm); '#' marks the mnemonic. Application says which database keeps the row.
CREATE TABLE [MenuSet] (
  [MenuName] varchar(50) NOT NULL PRIMARY KEY,
  [MenuItemName] varchar(100) NOT NULL,
  [MenuItemParent] varchar(50),
  [MenuItemMethodType] varchar(20) NOT NULL,
  [MenuOrder] int NOT NULL,
  [Application] varchar(10) NOT NULL DEFAULT 'BOTH'
);

INSERT INTO [MenuSet] ([MenuName], [MenuItemName], [MenuItemParent], [MenuItemMethodType], [MenuOrder], [Application]) VALUES
  ('FILE', '#File', NULL, 'MainMenu', 10, 'BOTH'),
  ('BACKUPDB', '#Backup Database', 'FILE', 'Form', 11, 'BOTH'),
  ('IMPORTNMMSSDATA', '#Import All Data', 'FILE', 'Form', 12, 'MELBERIA'),
  ('EXPORTNMMSSDATA', '#Export All Data', 'FILE', 'Form', 13, 'MELBERIA'),
  ('CLEARDATACACHE', '#Clear Data Cache', 'FILE', 'Form', 14, 'BOTH'),
  ('RESETMENU', '#Reset Grid Defaults', 'FILE', 'SubMenu', 15, 'BOTH'),
  ('RESETALL', 'All Screens', 'RESETMENU', 'Form', 16, 'BOTH'),
  ('RESETAUREF', 'Authority Reference', 'RESETMENU', 'Form', 17, 'BOTH'),
  ('RESETTRANS', 'Transactions', 'RESETMENU', 'Form', 18, 'BOTH'),
  ('RESETINV', 'Inventory', 'RESETMENU', 'Form', 19, 'BOTH'),
  ('RESETMB', 'Material Balance', 'RESETMENU', 'Form', 20, 'BOTH'),

  ('AUREF', '#Authority Reference', NULL, 'MainMenu', 100, 'BOTH'),
  ('ADDRESS', 'Address', 'AUREF', 'Form', 101, 'BOTH'),
  ('ANNEX', 'Annex', 'AUREF', 'Form', 102, 'MELBERIA'),
  ('BILATERALAGREEMENTS', 'Bilateral Agreements', 'AUREF', 'Form', 103, 'MELBERIA'),
  ('COMPCODE', 'Composition Codes', 'AUREF', 'Form', 104, 'BOTH'),
  ('CONTACT', 'Contact', 'AUREF', 'Form', 105, 'BOTH'),
  ('CONTRACT', 'Contract', 'AUREF', 'Form', 106, 'MELBERIA'),
  ('CONTRACTORDIRECTORY', 'Contractor Directory', 'AUREF', 'Form', 107, 'MELBERIA'),
  ('COST', 'Cost', 'AUREF', 'Form', 108, 'MELBERIA'),
  ('FIELDOFFICE', 'Field Office', 'AUREF', 'Form', 109, 'MELBERIA'),
  ('GLOBALPARAMETERS', 'Global Parameters', 'AUREF', 'Form', 110, 'BOTH'),
  ('GOVERNMENTNOTIFICATION', 'Government Notification', 'AUREF', 'Form', 111, 'MELBERIA'),
  ('HEADQUARTERSDIV', 'Headquarters Division', 'AUREF', 'Form', 112, 'MELBERIA'),
  ('INMTS', 'International Nuclear Material Tracking', 'AUREF', 'Form', 113, 'MELBERIA'),
  ('LICENSEEDIRECTORY', 'Licensee Directory', 'AUREF', 'Form', 114, 'MELBERIA'),
  ('LINKCONTACTADDRESS', 'Link Contact Address', 'AUREF', 'Form', 115, 'BOTH'),
  ('LINKCONTACTRISADDRESS', 'Link Contact RIS Address', 'AUREF', 'Form', 116, 'BOTH'),
  ('LINKRISADDRESS', 'Link RIS Address', 'AUREF', 'Form', 117, 'BOTH'),
  ('MATERIALTYPE', 'Material Type', 'AUREF', 'Form', 118, 'BOTH'),
  ('MBRCATEGORY', 'MBR Category', 'AUREF', 'Form', 119, 'MELBERIA'),
  ('PERSONNEL', 'Personnel', 'AUREF', 'Form', 120, 'BOTH'),
  ('POSSESSIONLIMITS', 'Possession Limits', 'AUREF', 'Form', 121, 'MELBERIA'),
  ('PROJECTNUMBER', 'Project Number', 'AUREF', 'Form', 122, 'MELBERIA'),
  ('PROJECTCONVERSION', 'Project Conversion', 'AUREF', 'Form', 123, 'MELBERIA'),
  ('RIS', 'RIS', 'AUREF', 'Form', 124, 'BOTH'),
  ('RISPAIRS', 'RIS Pairs', 'AUREF', 'Form', 125, 'MELBERIA'),
  ('RISREPORTINGUNITS', 'RIS Reporting Units', 'AUREF', 'Form', 126, 'BOTH'),
  ('SAMSDISTRIBUTION', 'SAMS Distribution', 'AUREF', 'Form', 127, 'SAMS'),
  ('SAMSRISADDRESS', 'SAMS RIS Address', 'AUREF', 'Form', 128, 'SAMS'),
  ('SCRAPCODE', 'Scrap Code', 'AUREF', 'Form', 129, 'MELBERIA'),
  ('STATICDATA', 'Static Data', 'AUREF', 'Form', 130, 'BOTH'),

  ('TRANS', '#Transactions', NULL, 'MainMenu', 200, 'BOTH'),
  ('TRANSEDIT', 'Transaction Edit', 'TRANS', 'Form', 201, 'BOTH'),
  ('TRANSPROCESS', 'Transaction Processing', 'TRANS', 'Form', 202, 'BOTH'),
  ('TRANSCLOSE', 'Transaction Close', 'TRANS', 'Form', 203, 'MELBERIA'),
  ('TRANSDELOPENDUPS', 'Delete Open Duplicates', 'TRANS', 'Form', 204, 'MELBERIA'),
  ('TRANSGOVNOTIF', 'Government Notifications', 'TRANS', 'Form', 205, 'MELBERIA'),
  ('TRANSDATAGEN', 'Data Generation', 'TRANS', 'Form', 206, 'MELBERIA'),
  ('TRANSOBLSUM', 'Obligation Summary', 'TRANS', 'Form', 207, 'MELBERIA'),
  ('TRANSSEARCH', 'Transaction Search', 'TRANS', 'Form', 208, 'MELBERIA'),
  ('TRANSEXPORT', 'Transaction Export XML', 'TRANS', 'Form', 209, 'SAMS'),
  ('TRANSHIST', 'Transaction Historical', 'TRANS', 'Form', 210, 'SAMS'),
  ('741SIM', 'DOE/NRC Form 741 (Simulated)', 'TRANS', 'Form', 211, 'SAMS'),

  ('INV', '#Inventory', NULL, 'MainMenu', 300, 'BOTH'),
  ('INVEDIT', 'Inventory Edit', 'INV', 'Form', 301, 'BOTH'),
  ('INVPROCESS', 'Inventory Processing', 'INV', 'Form', 302, 'BOTH'),
  ('INVCLOSE', 'Inventory Close', 'INV', 'Form', 303, 'MELBERIA'),
  ('INVDELETE', 'Inventory Batch Delete', 'INV', 'Form', 304, 'BOTH'),
  ('INVDELETEDUPOPEN', 'Delete Open Duplicates', 'INV', 'Form', 305, 'MELBERIA'),
  ('INVSEARCH', 'Inventory Search', 'INV', 'Form', 306, 'MELBERIA'),
  ('P-112-NMIA', 'P-112 NMIA', 'INV', 'Form', 307, 'MELBERIA'),
  ('INVEXPORT', 'Inventory Export XML', 'INV', 'Form', 308, 'SAMS'),
  ('INVHIST', 'Inventory Historical', 'INV', 'Form', 309, 'SAMS'),
  ('742CSIM', 'DOE/NRC Form 742C (Simulated)', 'INV', 'Form', 310, 'SAMS'),

  ('MB', '#Material Balance', NULL, 'MainMenu', 400, 'BOTH'),
  ('MBEDIT', 'Material Balance Edit', 'MB', 'Form', 401, 'BOTH'),
  ('MBPROCESS', 'Material Balance Processing', 'MB', 'Form', 402, 'BOTH'),
  ('MBCLOSE', 'Material Balance Close', 'MB', 'Form', 403, 'MELBERIA'),
  ('MBDELETE', 'Material Balance Batch Delete', 'MB', 'Form', 404, 'BOTH'),
  ('MBDELETEDUPOPEN', 'Delete Open Duplicates', 'MB', 'Form', 405, 'MELBERIA'),
  ('MBSEARCH', 'Material Balance Search', 'MB', 'Form', 406, 'MELBERIA'),
  ('MBR288ICR', 'MBR 288 ICR Data', 'MB', 'Form', 407, 'MELBERIA'),
  ('MBEXPORT', 'Material Balance Export XML', 'MB', 'Form', 408, 'SAMS'),
  ('MBHIST', 'Material Balance Historical', 'MB', 'Form', 409, 'SAMS'),
  ('742SIM', 'DOE/NRC Form 742 (Simulated)', 'MB', 'Form', 410, 'SAMS'),

  ('IAEA', '#IAEA', NULL, 'MainMenu', 500, 'MELBERIA'),
  ('IAEA207GENERATE', 'Generate 207 Data', 'IAEA', 'Form', 501, 'MELBERIA'),
  ('IAEA288GENERATE', 'Generate 288 Data', 'IAEA', 'Form', 502, 'MELBERIA'),
  ('IAEA2015VIEW207', 'View 207 Data', 'IAEA', 'Form', 503, 'MELBERIA'),
  ('IAEA2015VIEW288', 'View 288 Data', 'IAEA', 'Form', 504, 'MELBERIA'),
  ('IAEA2015DELETE207ENTRIES', 'Delete 207 Entries', 'IAEA', 'Form', 505, 'MELBERIA'),
  ('IAEA2015DELETE288ENTRIES', 'Delete 288 Entries', 'IAEA', 'Form', 506, 'MELBERIA'),
  ('IAEA2015XMLEXPORT', 'XML Export', 'IAEA', 'Form', 507, 'MELBERIA'),
  ('IAEA2015DELETE', 'Delete IAEA Data', 'IAEA', 'Form', 508, 'MELBERIA'),
  ('IAEA2015EXCLUDE', 'Exclude IAEA Records', 'IAEA', 'Form', 509, 'MELBERIA'),
  ('IAEA207NEW', 'IAEA 207 Report', 'IAEA', 'Form', 510, 'MELBERIA'),
  ('IAEA288NEW', 'IAEA 288 Report', 'IAEA', 'Form', 511, 'MELBERIA'),
  ('IAEACOMPCODE', 'IAEA Composition Codes', 'IAEA', 'Form', 512, 'MELBERIA'),
  ('IAEAFACILITYATT', 'IAEA Facility Attachment', 'IAEA', 'Form', 513, 'MELBERIA'),
  ('IAEAHISTORY', 'IAEA History', 'IAEA', 'Form', 514, 'MELBERIA'),

  ('COM', '#Communications', NULL, 'MainMenu', 600, 'MELBERIA'),
  ('COMEDIT', 'Communications Edit', 'COM', 'Form', 601, 'MELBERIA'),
  ('USNOTIFICATIONANNEXES', 'Prior Notification of Shipment', 'COM', 'Form', 602, 'MELBERIA'),
  ('CONFIRMATIONSHIPMENTS', 'Confirmation of Shipment', 'COM', 'Form', 603, 'MELBERIA'),
  ('CONFIRMATIONDIRECTRECEIPTS', 'Confirmation of Direct Receipt', 'COM', 'Form', 604, 'MELBERIA'),
  ('CONFIRMATIONINDIRECTRECEIPTS', 'Confirmation of Indirect Receipt', 'COM', 'Form', 605, 'MELBERIA'),
  ('INFOTHIRDCOUNTRIES', 'Notification to Third Party on Retransfer', 'COM', 'Form', 606, 'MELBERIA'),
  ('INFOOTHERPARTIESRETRANSFERS', 'Confirmation to Third Party on Retransfer', 'COM', 'Form', 607, 'MELBERIA'),

  ('REPORTS', '#Reports', NULL, 'MainMenu', 700, 'BOTH'),
  ('RUNREPORT', '#Run Report', 'REPORTS', 'SubMenu', 701, 'BOTH'),
  ('REPORTID', 'Report ID', 'REPORTS', 'Form', 702, 'BOTH'),
  ('REPORTRIS', 'Report RIS', 'REPORTS', 'Form', 703, 'MELBERIA'),
  ('BATCHREPORTSETUP', 'Batch Report Setup', 'REPORTS', 'Form', 704, 'MELBERIA'),
  ('BATCHREPORTS', 'Batch Reports', 'REPORTS', 'Form', 705, 'MELBERIA'),
  ('BATCHREPORTSLOG', 'Batch Report Log', 'REPORTS', 'Form', 706, 'MELBERIA'),
  ('SPECIALREQUESTS', 'Special Requests', 'REPORTS', 'Form', 707, 'MELBERIA'),
  ('DATARECEIPTLOG', 'Data Receipt Log', 'REPORTS', 'Form', 708, 'MELBERIA'),
  ('ALLOTMENTBUILDER', 'Allotment Builder', 'REPORTS', 'Form', 709, 'MELBERIA'),
  ('RPT_INTRANSIT', 'In Transit', 'REPORTS', 'Form', 710, 'MELBERIA'),

  ('AUDITMENU', '#Audit', NULL, 'MainMenu', 800, 'MELBERIA'),
  ('AUDIT', 'Audited Tables', 'AUDITMENU', 'Form', 801, 'MELBERIA'),
  ('AUDIT_TRANS', 'Transactions', 'AUDITMENU', 'Form', 802, 'MELBERIA'),
  ('AUDIT_INV', 'Inventory', 'AUDITMENU', 'Form', 803, 'MELBERIA'),
  ('AUDIT_MB', 'Material Balance', 'AUDITMENU', 'Form', 804, 'MELBERIA'),
  ('ACTIVITYPORTAL', 'Activity Portal', 'AUDITMENU', 'Form', 805, 'MELBERIA'),

  ('EXIT', 'E#xit', NULL, 'Exit', 900, 'BOTH');

DELETE FROM [MenuSet] WHERE [Application] = IF(DATABASE() = 'sams', 'MELBERIA', 'SAMS');

DELIMITER //

-- The menu: the MenuSet rows, and under Run Report one Report row per report in ReportID
-- (special requests, SR..., have their own screen).
CREATE PROCEDURE Get_MenuSet()
BEGIN
  SELECT m.MenuName, m.MenuItemName, m.MenuItemParent, m.MenuItemMethodType, m.MenuOrder
  FROM (SELECT s.MenuName, s.MenuItemName, s.MenuItemParent, s.MenuItemMethodType, s.MenuOrder FROM [MenuSet] s
        UNION ALL
        SELECT r.ReportID, CONCAT(r.ReportID, IFNULL(CONCAT(' - ', NULLIF(TRIM(COALESCE(r.Name, r.ReportTitle1)), '')), '')),
               'RUNREPORT', 'Report', 1000 + r.ReportKeyID
        FROM [ReportID] r
        WHERE r.ReportID IS NOT NULL AND r.ReportID NOT LIKE 'SR%' AND IFNULL(r.ProcedureName, '') <> ''
          AND r.ReportKeyID = (SELECT MIN(d.ReportKeyID) FROM [ReportID] d WHERE d.ReportID = r.ReportID)
          AND NOT EXISTS (SELECT 1 FROM [MenuSet] x WHERE x.MenuName = r.ReportID)) m
  ORDER BY m.MenuOrder;
END //

DELIMITER ;
