-- The reports the program names (the Report menu rows Get_MenuSet builds from ReportID, the
-- Crystal viewer forms' reports, the SAMS post-run reports, ReportForm's IA-OBL reports, one
-- special request) with their ReportID/ReportIDParameters rows and procedures. How a report
-- procedure is called and what it returns: 650_report_helpers.sql. Every row names the generic
-- style sheet Report.xsl (database/stylesheets), which shows the result sets under the report's
-- title; a report with an OutputEXCEL parameter set to Y is written as an Excel file instead.
-- SAMS databases get the SAMS reports only (ReportForm sends SetClass there), MELBERIA the others.

DELIMITER //

-- TJ-001X: the transactions processed in a run, line by line.
CREATE PROCEDURE RPT_TJ001X(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN RunNumber int)
BEGIN
  CALL RptTransactions(0, IFNULL(RunNumber, -1), NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 0);
  SELECT * FROM rpt_main;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'T', NULL, CONCAT('RunNumber=', IFNULL(RunNumber, '')));
END //

-- TJ-002: the edit errors of the transactions processed in a run.
CREATE PROCEDURE RPT_TJ002(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN RunNumber int)
BEGIN
  CALL RptTransactions(1, IFNULL(RunNumber, -1), NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 0);
  SELECT * FROM rpt_main;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'T', NULL, CONCAT('RunNumber=', IFNULL(RunNumber, '')));
END //

-- TJ-002A: the edit errors of a run for one RIS (shipper or receiver).
CREATE PROCEDURE RPT_TJ002A(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN RunNumber int, IN RIS varchar(10))
BEGIN
  CALL RptTransactions(1, IFNULL(RunNumber, -1), RIS, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 0);
  SELECT * FROM rpt_main;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'T', NULL,
    CONCAT('RunNumber=', IFNULL(RunNumber, ''), '|RIS=', IFNULL(RIS, '')));
END //

-- TJ-002B: the edit errors still on the transactions of a range of process periods.
CREATE PROCEDURE RPT_TJ002B(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN BeginProcessPeriod int, IN EndProcessPeriod int)
BEGIN
  CALL RptTransactions(1, 0, NULL, NULL, NULL, NULL, NULL, BeginProcessPeriod, EndProcessPeriod, NULL, NULL, NULL, NULL, NULL, 0);
  SELECT * FROM rpt_main;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'T', NULL,
    CONCAT('BeginProcessPeriod=', IFNULL(BeginProcessPeriod, ''), '|EndProcessPeriod=', IFNULL(EndProcessPeriod, '')));
END //

-- TJ-003A (and special request SR-001): the transactions of a RIS by activity date.
CREATE PROCEDURE RPT_TJ003A(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN RIS varchar(10), IN BeginDate varchar(40), IN EndDate varchar(40))
BEGIN
  CALL RptTransactions(0, 0, RIS, NULL, NULL, RptDate(BeginDate), RptDate(EndDate), NULL, NULL, NULL, NULL, NULL, NULL, NULL, 0);
  SELECT * FROM rpt_main;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'T', NULL,
    CONCAT('RIS=', IFNULL(RIS, ''), '|BeginDate=', IFNULL(BeginDate, ''), '|EndDate=', IFNULL(EndDate, '')));
END //

-- TJ-003B: the transactions of a material type in a range of process periods.
CREATE PROCEDURE RPT_TJ003B(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN MaterialType varchar(10), IN BeginProcessPeriod int, IN EndProcessPeriod int)
BEGIN
  CALL RptTransactions(0, 0, NULL, NULL, NULL, NULL, NULL, BeginProcessPeriod, EndProcessPeriod, NULL, NULL, MaterialType, NULL, NULL, 0);
  SELECT * FROM rpt_main;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'T', NULL,
    CONCAT('MaterialType=', IFNULL(MaterialType, ''), '|BeginProcessPeriod=', IFNULL(BeginProcessPeriod, ''), '|EndProcessPeriod=', IFNULL(EndProcessPeriod, '')));
END //

-- TJ-003C: the transactions of a project in a range of process periods.
CREATE PROCEDURE RPT_TJ003C(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN Project varchar(20), IN BeginProcessPeriod int, IN EndProcessPeriod int)
BEGIN
  CALL RptTransactions(0, 0, NULL, NULL, NULL, NULL, NULL, BeginProcessPeriod, EndProcessPeriod, NULL, NULL, NULL, Project, NULL, 0);
  SELECT * FROM rpt_main;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'T', NULL,
    CONCAT('Project=', IFNULL(Project, ''), '|BeginProcessPeriod=', IFNULL(BeginProcessPeriod, ''), '|EndProcessPeriod=', IFNULL(EndProcessPeriod, '')));
END //

-- TJ-003J: the open transactions of a RIS (process period not closed).
CREATE PROCEDURE RPT_TJ003J(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN RIS varchar(10))
BEGIN
  CALL RptTransactions(0, 0, RIS, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, NULL, 1);
  SELECT * FROM rpt_main;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'T', NULL, CONCAT('RIS=', IFNULL(RIS, '')));
END //

-- TJ-006: the edit errors of the transactions processed between two work dates.
CREATE PROCEDURE RPT_TJ006(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN BeginDate varchar(40), IN EndDate varchar(40))
BEGIN
  CALL RptTransactions(1, 0, NULL, NULL, NULL, NULL, NULL, NULL, NULL, RptDate(BeginDate), RptDate(EndDate), NULL, NULL, NULL, 0);
  SELECT * FROM rpt_main;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'T', NULL,
    CONCAT('BeginDate=', IFNULL(BeginDate, ''), '|EndDate=', IFNULL(EndDate, '')));
END //

-- TJ-008A/B: each RIS's holdings by material type from its transactions up to a process period
-- (receipts less removals) against its possession limit. A: one RIS, every material type;
-- B: every RIS, only the holdings over their limit.
CREATE PROCEDURE RptPossession(IN pRIS varchar(10), IN pPeriodTo int, IN pOverOnly int)
BEGIN
  CALL RptTransactions(0, 0, pRIS, NULL, NULL, NULL, NULL, NULL, pPeriodTo, NULL, NULL, NULL, NULL, NULL, 0);
  DROP TEMPORARY TABLE IF EXISTS rpt_main2;
  CREATE TEMPORARY TABLE rpt_main2 AS SELECT * FROM rpt_main;
  DROP TEMPORARY TABLE IF EXISTS rpt_sum;
  CREATE TEMPORARY TABLE rpt_sum AS
  SELECT 'MAINREPORT' AS TableName, h.RIS, h.RIS AS ClassifyByRIS, r.[Name] AS RISName, h.MaterialType, mt.[Name] AS MaterialType_Name,
         h.ElementWeight, h.IsotopeWeight, l.[PossessionLimits] AS ElementLimit, l.[PossessionLimits] AS IsotopeLimit,
         l.[PossessionLimits] - h.ElementWeight AS Element_Difference, l.[PossessionLimits] - h.IsotopeWeight AS Isotope_Difference,
         l.[License], pPeriodTo AS ProcessPeriod, '' AS NoData
  FROM (SELECT x.RIS, x.MaterialType, SUM(x.Sign * IFNULL(x.ElementWeight, 0)) AS ElementWeight, SUM(x.Sign * IFNULL(x.IsotopeWeight, 0)) AS IsotopeWeight
        FROM (SELECT m.ReceiverRIS AS RIS, m.MaterialType, 1 AS Sign, m.ElementWeight, m.IsotopeWeight FROM rpt_main m
              UNION ALL SELECT m.ShipperRIS, m.MaterialType, -1, m.ElementWeight, m.IsotopeWeight FROM rpt_main2 m) x
        WHERE RptMatch(x.RIS, pRIS) AND x.MaterialType IS NOT NULL GROUP BY x.RIS, x.MaterialType) h
  LEFT JOIN [PossessionLimits] l ON l.[RIS] = h.RIS AND l.[MaterialType] = h.MaterialType
  LEFT JOIN [RIS] r ON r.[RIS] = h.RIS
  LEFT JOIN [MaterialType] mt ON mt.[MaterialType] = h.MaterialType
  WHERE IFNULL(pOverOnly, 0) = 0 OR h.ElementWeight > IFNULL(l.[PossessionLimits], 0)
  ORDER BY h.RIS, h.MaterialType;
  DROP TEMPORARY TABLE rpt_main;
  CREATE TEMPORARY TABLE rpt_main AS SELECT * FROM rpt_sum;
END //

CREATE PROCEDURE RPT_TJ008A(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN RIS varchar(10), IN EndProcessPeriod int)
BEGIN
  CALL RptPossession(RIS, EndProcessPeriod, 0);
  SELECT * FROM rpt_main;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'T', NULL,
    CONCAT('RIS=', IFNULL(RIS, ''), '|EndProcessPeriod=', IFNULL(EndProcessPeriod, '')));
END //

CREATE PROCEDURE RPT_TJ008B(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN EndProcessPeriod int)
BEGIN
  CALL RptPossession(NULL, EndProcessPeriod, 1);
  SELECT * FROM rpt_main;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'T', NULL,
    CONCAT('EndProcessPeriod=', IFNULL(EndProcessPeriod, '')));
END //

-- TJ-011E: the transactions of the RIS of one field office in a range of process periods.
CREATE PROCEDURE RPT_TJ011E(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN FieldOfficeRIS varchar(10), IN BeginProcessPeriod int, IN EndProcessPeriod int)
BEGIN
  CALL RptTransactions(0, 0, NULL, NULL, NULL, NULL, NULL, BeginProcessPeriod, EndProcessPeriod, NULL, NULL, NULL, NULL, FieldOfficeRIS, 0);
  SELECT m.*, m.ClassifyByRIS AS SortByRIS, m.AssociatedFieldOfficeName AS FieldOfficeName, r.[XNRCRegion] AS Region
  FROM rpt_main m LEFT JOIN [RIS] r ON r.[RIS] = m.ClassifyByRIS;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'T', NULL,
    CONCAT('FieldOfficeRIS=', IFNULL(FieldOfficeRIS, ''), '|BeginProcessPeriod=', IFNULL(BeginProcessPeriod, ''), '|EndProcessPeriod=', IFNULL(EndProcessPeriod, '')));
END //

-- TJ-023: the transaction lines between a shipper and a receiver in a range of process periods
-- (OutputEXCEL Y: as an Excel file).
CREATE PROCEDURE RPT_TJ023(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN ShipperRIS varchar(10), IN ReceiverRIS varchar(10),
  IN BeginProcessPeriod int, IN EndProcessPeriod int, IN OutputEXCEL varchar(1))
BEGIN
  CALL RptTransactions(0, 0, NULL, ShipperRIS, ReceiverRIS, NULL, NULL, BeginProcessPeriod, EndProcessPeriod, NULL, NULL, NULL, NULL, NULL, 0);
  SELECT * FROM rpt_main;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'T', NULL,
    CONCAT('ShipperRIS=', IFNULL(ShipperRIS, ''), '|ReceiverRIS=', IFNULL(ReceiverRIS, ''), '|BeginProcessPeriod=', IFNULL(BeginProcessPeriod, ''),
           '|EndProcessPeriod=', IFNULL(EndProcessPeriod, ''), '|OutputEXCEL=', IFNULL(OutputEXCEL, '')));
END //

-- TJ-045: the cost of a RIS's receipts (REC) and removals (REM) in a range of process periods:
-- element weight times the Cost row of the material type (and RIS, or any RIS) valid on the
-- activity date.
CREATE PROCEDURE RPT_TJ045(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN RIS varchar(10), IN BeginProcessPeriod int, IN EndProcessPeriod int)
BEGIN
  CALL RptTransactions(0, 0, RIS, NULL, NULL, NULL, NULL, BeginProcessPeriod, EndProcessPeriod, NULL, NULL, NULL, NULL, NULL, 0);
  SELECT m.*, IF(m.ReceiverRIS = RIS, 'REC', 'REM') AS RecRem, IF(m.ReceiverRIS = RIS, m.ShipperRIS, m.ReceiverRIS) AS OtherRIS,
         c.[Cost], IFNULL(m.ElementWeight, 0) * IFNULL(c.[Cost], 0) AS CostEx,
         SUM(IFNULL(m.ElementWeight, 0) * IFNULL(c.[Cost], 0)) OVER (PARTITION BY IF(m.ReceiverRIS = RIS, 'REC', 'REM')) AS CostTotal
  FROM rpt_main m
  LEFT JOIN [Cost] c ON c.[MaterialType] = m.MaterialType AND (IFNULL(c.[RIS], '') = '' OR c.[RIS] = RIS)
                    AND (c.[StartDate] IS NULL OR c.[StartDate] <= m.ActivityDate) AND (c.[EndDate] IS NULL OR c.[EndDate] >= m.ActivityDate);
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'T', NULL,
    CONCAT('RIS=', IFNULL(RIS, ''), '|BeginProcessPeriod=', IFNULL(BeginProcessPeriod, ''), '|EndProcessPeriod=', IFNULL(EndProcessPeriod, '')));
END //

-- M-742A: a RIS's material balance totals by material type and category for the periods in a
-- date range.
CREATE PROCEDURE RPT_M742A(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN RIS varchar(10), IN BeginDate varchar(40), IN EndDate varchar(40))
BEGIN
  CALL RptMaterialBalance(0, 0, RIS, RptDate(BeginDate), RptDate(EndDate));
  SELECT 'MAINREPORT' AS TableName, m.RIS, m.ClassifyByRIS, MAX(m.RIS_Name) AS RIS_Name, m.MaterialType, MAX(m.MaterialName) AS MaterialName,
         m.MaterialBalanceCategory, MAX(m.CategoryTitle) AS CategoryTitle, SUM(m.ElementWeight) AS ElementWeight, SUM(m.IsotopeWeight) AS IsotopeWeight
  FROM rpt_main m GROUP BY m.RIS, m.ClassifyByRIS, m.MaterialType, m.MaterialBalanceCategory ORDER BY m.RIS, m.MaterialType, m.MaterialBalanceCategory;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'M', NULL,
    CONCAT('RIS=', IFNULL(RIS, ''), '|BeginDate=', IFNULL(BeginDate, ''), '|EndDate=', IFNULL(EndDate, '')));
END //

-- M-742C: a RIS's material balance lines by category and other RIS, with their cost.
CREATE PROCEDURE RPT_M742C(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN RIS varchar(10), IN BeginDate varchar(40), IN EndDate varchar(40))
BEGIN
  CALL RptMaterialBalance(0, 0, RIS, RptDate(BeginDate), RptDate(EndDate));
  SELECT m.*, IFNULL(m.ElementWeight, 0) * IFNULL(c.[Cost], 0) AS CostEx,
         SUM(IFNULL(m.ElementWeight, 0) * IFNULL(c.[Cost], 0)) OVER (PARTITION BY m.RIS) AS CostTotal
  FROM rpt_main m
  LEFT JOIN [Cost] c ON c.[MaterialType] = m.MaterialType AND (IFNULL(c.[RIS], '') = '' OR c.[RIS] = m.RIS)
                    AND (c.[StartDate] IS NULL OR c.[StartDate] <= m.EndDate) AND (c.[EndDate] IS NULL OR c.[EndDate] >= m.EndDate)
  ORDER BY m.RIS, m.MaterialBalanceCategory, m.OtherRIS, m.MaterialType;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'M', NULL,
    CONCAT('RIS=', IFNULL(RIS, ''), '|BeginDate=', IFNULL(BeginDate, ''), '|EndDate=', IFNULL(EndDate, '')));
END //

-- M-742R: the material balance totals of the RIS of one field office (region) by RIS, material
-- type and category.
CREATE PROCEDURE RPT_M742R(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN FieldOfficeRIS varchar(10), IN BeginDate varchar(40), IN EndDate varchar(40))
BEGIN
  CALL RptMaterialBalance(0, 0, NULL, RptDate(BeginDate), RptDate(EndDate));
  DELETE FROM rpt_main WHERE NOT RptMatch(XAssociatedFieldOffice, FieldOfficeRIS);
  SELECT 'MAINREPORT' AS TableName, m.XAssociatedFieldOffice, MAX(m.FieldOfficeName) AS FieldOfficeName, m.RIS, m.ClassifyByRIS,
         MAX(m.RIS_Name) AS RIS_Name, m.MaterialType, m.MaterialBalanceCategory, MAX(m.CategoryTitle) AS CategoryTitle,
         SUM(m.ElementWeight) AS ElementWeight, SUM(m.IsotopeWeight) AS IsotopeWeight
  FROM rpt_main m GROUP BY m.XAssociatedFieldOffice, m.RIS, m.ClassifyByRIS, m.MaterialType, m.MaterialBalanceCategory
  ORDER BY m.XAssociatedFieldOffice, m.RIS, m.MaterialType, m.MaterialBalanceCategory;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'M', NULL,
    CONCAT('FieldOfficeRIS=', IFNULL(FieldOfficeRIS, ''), '|BeginDate=', IFNULL(BeginDate, ''), '|EndDate=', IFNULL(EndDate, '')));
END //

-- M-742EX: exceptions between a RIS's transactions and its material balance: by material type,
-- the net of the RIS's transactions with other RIS in the dates (G receipts, J removals, U net)
-- against the net of its material balance lines with another RIS; rows where they differ.
CREATE PROCEDURE RPT_M742EX(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN RIS varchar(10), IN BeginDate varchar(40), IN EndDate varchar(40))
BEGIN
  CALL RptMaterialBalance(0, 0, RIS, RptDate(BeginDate), RptDate(EndDate));
  DROP TEMPORARY TABLE IF EXISTS rpt_mb;
  CREATE TEMPORARY TABLE rpt_mb AS
    SELECT m.RIS, m.MaterialType, SUM(IFNULL(m.ElementWeight, 0)) AS ElementWeight, SUM(IFNULL(m.IsotopeWeight, 0)) AS IsotopeWeight
    FROM rpt_main m WHERE IFNULL(m.OtherRIS, '') <> '' GROUP BY m.RIS, m.MaterialType;
  CALL RptTransactions(0, 0, RIS, NULL, NULL, RptDate(BeginDate), RptDate(EndDate), NULL, NULL, NULL, NULL, NULL, NULL, NULL, 0);
  DROP TEMPORARY TABLE IF EXISTS rpt_main2;
  CREATE TEMPORARY TABLE rpt_main2 AS SELECT * FROM rpt_main;
  DROP TEMPORARY TABLE IF EXISTS rpt_tr;
  CREATE TEMPORARY TABLE rpt_tr AS
    SELECT x.RIS, x.MaterialType, SUM(IF(x.Sign = 1, x.ElementWeight, 0)) AS G_ElementWeight, SUM(IF(x.Sign = 1, x.IsotopeWeight, 0)) AS G_IsotopeWeight,
           SUM(IF(x.Sign = -1, x.ElementWeight, 0)) AS J_ElementWeight, SUM(IF(x.Sign = -1, x.IsotopeWeight, 0)) AS J_IsotopeWeight
    FROM (SELECT t.ReceiverRIS AS RIS, t.MaterialType, 1 AS Sign, IFNULL(t.ElementWeight, 0) AS ElementWeight, IFNULL(t.IsotopeWeight, 0) AS IsotopeWeight FROM rpt_main t
          UNION ALL SELECT t.ShipperRIS, t.MaterialType, -1, IFNULL(t.ElementWeight, 0), IFNULL(t.IsotopeWeight, 0) FROM rpt_main2 t) x
    WHERE RptMatch(x.RIS, RIS) AND x.MaterialType IS NOT NULL GROUP BY x.RIS, x.MaterialType;
  SELECT 'MAINREPORT' AS TableName, k.RIS, k.RIS AS ClassifyByRIS, r.[Name] AS RISName, k.MaterialType, mt.[Name] AS MaterialName,
         IFNULL(t.G_ElementWeight, 0) AS G_ElementWeight, IFNULL(t.G_IsotopeWeight, 0) AS G_IsotopeWeight,
         IFNULL(t.J_ElementWeight, 0) AS J_ElementWeight, IFNULL(t.J_IsotopeWeight, 0) AS J_IsotopeWeight,
         IFNULL(t.G_ElementWeight, 0) - IFNULL(t.J_ElementWeight, 0) AS U_ElementWeight,
         IFNULL(t.G_IsotopeWeight, 0) - IFNULL(t.J_IsotopeWeight, 0) AS U_IsotopeWeight,
         IFNULL(b.ElementWeight, 0) AS ElementWeight, IFNULL(b.IsotopeWeight, 0) AS IsotopeWeight
  FROM (SELECT t1.RIS, t1.MaterialType FROM rpt_tr t1 UNION SELECT b1.RIS, b1.MaterialType FROM rpt_mb b1) k
  LEFT JOIN rpt_tr t ON t.RIS = k.RIS AND t.MaterialType = k.MaterialType
  LEFT JOIN rpt_mb b ON b.RIS = k.RIS AND b.MaterialType = k.MaterialType
  LEFT JOIN [RIS] r ON r.[RIS] = k.RIS
  LEFT JOIN [MaterialType] mt ON mt.[MaterialType] = k.MaterialType
  WHERE ROUND(IFNULL(t.G_ElementWeight, 0) - IFNULL(t.J_ElementWeight, 0) - IFNULL(b.ElementWeight, 0), 6) <> 0
     OR ROUND(IFNULL(t.G_IsotopeWeight, 0) - IFNULL(t.J_IsotopeWeight, 0) - IFNULL(b.IsotopeWeight, 0), 6) <> 0
  ORDER BY k.RIS, k.MaterialType;
  DROP TEMPORARY TABLE rpt_main;
  CREATE TEMPORARY TABLE rpt_main AS SELECT t1.RIS AS ClassifyByRIS FROM rpt_tr t1 UNION SELECT b1.RIS FROM rpt_mb b1;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'M', NULL,
    CONCAT('RIS=', IFNULL(RIS, ''), '|BeginDate=', IFNULL(BeginDate, ''), '|EndDate=', IFNULL(EndDate, '')));
END //

-- A-200, A-210: project totals. The fiscal year of process period yyyymm runs from October
-- (yyyy-1)10 to September yyyy09. (A-107, the Allotment Builder, is in 855_m2_screens.sql.)
-- A-200: the projects of one allotment code with their totals by material type in a fiscal year.
CREATE PROCEDURE RPT_A200(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN AllotmentCode varchar(20), IN FiscalYear int)
BEGIN
  CALL RptTransactions(0, 0, NULL, NULL, NULL, NULL, NULL, (FiscalYear - 1) * 100 + 10, FiscalYear * 100 + 9, NULL, NULL, NULL, NULL, NULL, 0);
  SELECT 'MAINREPORT' AS TableName, p.[AllotmentCode], p.[Project], p.[Title], m.ClassifyByRIS, m.MaterialType, MAX(m.MaterialName) AS MaterialName,
         SUM(m.ElementWeight) AS ElementWeight, SUM(m.IsotopeWeight) AS IsotopeWeight
  FROM rpt_main m JOIN [ProjectNumber] p ON p.[Project] = m.Project
  WHERE RptMatch(p.[AllotmentCode], AllotmentCode)
  GROUP BY p.[AllotmentCode], p.[Project], p.[Title], m.ClassifyByRIS, m.MaterialType
  ORDER BY p.[AllotmentCode], p.[Project], m.MaterialType;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'T', NULL,
    CONCAT('AllotmentCode=', IFNULL(AllotmentCode, ''), '|FiscalYear=', IFNULL(FiscalYear, '')));
END //

-- A-210: a project's weights by use code and material type for a range of process periods
-- (Period) and for its fiscal year up to the end period (FYTD).
CREATE PROCEDURE RPT_A210(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN Project varchar(20), IN BeginProcessPeriod int, IN EndProcessPeriod int)
BEGIN
  DECLARE fyStart int DEFAULT IF(EndProcessPeriod MOD 100 >= 10, EndProcessPeriod DIV 100, EndProcessPeriod DIV 100 - 1) * 100 + 10;
  CALL RptTransactions(0, 0, NULL, NULL, NULL, NULL, NULL, LEAST(IFNULL(NULLIF(BeginProcessPeriod, 0), fyStart), fyStart), EndProcessPeriod,
                       NULL, NULL, NULL, Project, NULL, 0);
  SELECT 'MAINREPORT' AS TableName, '' AS NoData, m.ClassifyByRIS, m.Project, m.UseCode, m.MaterialType, MAX(m.MaterialName) AS MaterialTypeName,
         SUM(IF(m.ProcessPeriod >= IFNULL(NULLIF(BeginProcessPeriod, 0), 0), m.ElementWeight, 0)) AS PeriodElementWeight,
         SUM(IF(m.ProcessPeriod >= IFNULL(NULLIF(BeginProcessPeriod, 0), 0), m.IsotopeWeight, 0)) AS PeriodIsotopeWeight,
         SUM(IF(m.ProcessPeriod >= fyStart, m.ElementWeight, 0)) AS FYTDElementWeight,
         SUM(IF(m.ProcessPeriod >= fyStart, m.IsotopeWeight, 0)) AS FYTDIsotopeWeight
  FROM rpt_main m GROUP BY m.ClassifyByRIS, m.Project, m.UseCode, m.MaterialType ORDER BY m.Project, m.UseCode, m.MaterialType;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'T', NULL,
    CONCAT('Project=', IFNULL(Project, ''), '|BeginProcessPeriod=', IFNULL(BeginProcessPeriod, ''), '|EndProcessPeriod=', IFNULL(EndProcessPeriod, '')));
END //

-- I-027: the inventory lines of a RIS for inventory dates in a range.
CREATE PROCEDURE RPT_I027(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN RIS varchar(10), IN BeginDate varchar(40), IN EndDate varchar(40))
BEGIN
  CALL RptInventory(0, 0, RIS, RptDate(BeginDate), RptDate(EndDate));
  SELECT * FROM rpt_main;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'I', NULL,
    CONCAT('RIS=', IFNULL(RIS, ''), '|BeginDate=', IFNULL(BeginDate, ''), '|EndDate=', IFNULL(EndDate, '')));
END //

-- IA-OBL-05 / IA-OBL-07-EXCH: obligated material of the transactions in a range of process
-- periods, for the countries and material types listed (blank: all). 05 totals it by country
-- and material type; 07-EXCH lists it by transaction.
CREATE PROCEDURE RptObligations(IN pCountries text, IN pMaterialTypes text, IN pPeriodFrom int, IN pPeriodTo int)
BEGIN
  DROP TEMPORARY TABLE IF EXISTS rpt_main;
  CREATE TEMPORARY TABLE rpt_main AS
  SELECT 'MAINREPORT' AS TableName, s.[ShipperRIS], s.[ReceiverRIS], s.[TransferNumber], h.[CorrectionNumber], h.[ActionCode], h.[ActivityDate],
         h.[ProcessPeriod], o.[LineNumber], o.[CountryOfObligation], i.[MaterialType], e.[ElementWeight] AS ObligationElementWeight,
         i.[IsotopeWeight] AS ObligationIsotopeWeight, s.[ShipperRIS] AS ClassifyByRIS
  FROM [TransactionObligationMaterial] o
  JOIN [TransactionHeader] h ON h.[VersionID] = o.[VersionID]
  JOIN [TransferSeries] s ON s.[SeriesID] = h.[SeriesID]
  LEFT JOIN [TransactionObligationElement] e ON e.[ObligationID] = o.[ObligationID]
  LEFT JOIN [TransactionObligationIsotope] i ON i.[ElementID] = e.[ElementID]
  WHERE RptInList(o.[CountryOfObligation], pCountries) AND RptInList(i.[MaterialType], pMaterialTypes)
    AND (IFNULL(pPeriodFrom, 0) = 0 OR h.[ProcessPeriod] >= pPeriodFrom) AND (IFNULL(pPeriodTo, 0) = 0 OR h.[ProcessPeriod] <= pPeriodTo)
  ORDER BY o.[CountryOfObligation], s.[ShipperRIS], s.[ReceiverRIS], s.[TransferNumber], o.[LineNumber];
END //

CREATE PROCEDURE RPT_IAOBL05(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN OnlyIncludeCountries text, IN OnlyIncludeMaterialTypes text,
  IN BeginProcessPeriod int, IN EndProcessPeriod int)
BEGIN
  CALL RptObligations(OnlyIncludeCountries, OnlyIncludeMaterialTypes, BeginProcessPeriod, EndProcessPeriod);
  SELECT 'MAINREPORT' AS TableName, m.CountryOfObligation, m.MaterialType, SUM(m.ObligationElementWeight) AS ObligationElementWeight,
         SUM(m.ObligationIsotopeWeight) AS ObligationIsotopeWeight, COUNT(*) AS NumberOfLines
  FROM rpt_main m GROUP BY m.CountryOfObligation, m.MaterialType ORDER BY m.CountryOfObligation, m.MaterialType;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'T', NULL,
    CONCAT('OnlyIncludeCountries=', IFNULL(OnlyIncludeCountries, ''), '|OnlyIncludeMaterialTypes=', IFNULL(OnlyIncludeMaterialTypes, ''),
           '|BeginProcessPeriod=', IFNULL(BeginProcessPeriod, ''), '|EndProcessPeriod=', IFNULL(EndProcessPeriod, '')));
END //

CREATE PROCEDURE RPT_IAOBL07EXCH(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN OnlyIncludeCountries text, IN OnlyIncludeMaterialTypes text,
  IN BeginProcessPeriod int, IN EndProcessPeriod int)
BEGIN
  CALL RptObligations(OnlyIncludeCountries, OnlyIncludeMaterialTypes, BeginProcessPeriod, EndProcessPeriod);
  SELECT * FROM rpt_main;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'T', NULL,
    CONCAT('OnlyIncludeCountries=', IFNULL(OnlyIncludeCountries, ''), '|OnlyIncludeMaterialTypes=', IFNULL(OnlyIncludeMaterialTypes, ''),
           '|BeginProcessPeriod=', IFNULL(BeginProcessPeriod, ''), '|EndProcessPeriod=', IFNULL(EndProcessPeriod, '')));
END //

-- SAMS post-run reports (InventoryProcessForm, MaterialBalanceProcessForm): the lines processed
-- in a run with the errors logged on them.
CREATE PROCEDURE RPT_I002S(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN SetClass varchar(50), IN RunNumber int)
BEGIN
  CALL RptInventory(1, IFNULL(RunNumber, -1), NULL, NULL, NULL);
  SELECT * FROM rpt_main;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'I', SetClass, CONCAT('RunNumber=', IFNULL(RunNumber, '')));
END //

CREATE PROCEDURE RPT_MB002S(IN ReportID varchar(50), IN ReportLevel varchar(10), IN ReportResponsibleRIS varchar(10),
  IN ReportFrequency varchar(10), IN ReportFileName varchar(255), IN SetClass varchar(50), IN RunNumber int)
BEGIN
  CALL RptMaterialBalance(1, IFNULL(RunNumber, -1), NULL, NULL, NULL);
  SELECT * FROM rpt_main;
  CALL RptSections(ReportID, ReportLevel, ReportResponsibleRIS, ReportFrequency, ReportFileName, 'M', SetClass, CONCAT('RunNumber=', IFNULL(RunNumber, '')));
END //

DELIMITER ;

-- The report rows: ReportID, name, title, procedure, style sheet.
INSERT INTO [ReportID] ([ReportID], [Name], [ReportTitle1], [ReportCount], [ReportCat], [ProgramMod], [ProcedureName], [StyleSheetName],
  [FacilityLevel], [HeadquartersLevel])
  SELECT v.id, v.nm, v.nm, 0, 0, 0, v.prc, 'Report.xsl', 'T', 'T' FROM (
    SELECT 'TJ-001X' AS id, 'Transactions Processed in Run' AS nm, 'RPT_TJ001X' AS prc, 'melberia' AS db
    UNION ALL SELECT 'TJ-002', 'Transaction Edit Errors in Run', 'RPT_TJ002', 'melberia'
    UNION ALL SELECT 'TJ-002A', 'Transaction Edit Errors in Run by RIS', 'RPT_TJ002A', 'melberia'
    UNION ALL SELECT 'TJ-002B', 'Transaction Edit Errors by Process Period', 'RPT_TJ002B', 'melberia'
    UNION ALL SELECT 'TJ-003A', 'Transactions by RIS and Activity Date', 'RPT_TJ003A', 'melberia'
    UNION ALL SELECT 'TJ-003B', 'Transactions by Material Type', 'RPT_TJ003B', 'melberia'
    UNION ALL SELECT 'TJ-003C', 'Transactions by Project', 'RPT_TJ003C', 'melberia'
    UNION ALL SELECT 'TJ-003J', 'Open Transactions by RIS', 'RPT_TJ003J', 'melberia'
    UNION ALL SELECT 'TJ-006', 'Transaction Edit Errors by Work Date', 'RPT_TJ006', 'melberia'
    UNION ALL SELECT 'TJ-008A', 'Holdings against Possession Limits by RIS', 'RPT_TJ008A', 'melberia'
    UNION ALL SELECT 'TJ-008B', 'Holdings over Possession Limits', 'RPT_TJ008B', 'melberia'
    UNION ALL SELECT 'TJ-011E', 'Transactions by Field Office', 'RPT_TJ011E', 'melberia'
    UNION ALL SELECT 'TJ-023', 'Transactions between Shipper and Receiver', 'RPT_TJ023', 'melberia'
    UNION ALL SELECT 'TJ-045', 'Cost of Receipts and Removals', 'RPT_TJ045', 'melberia'
    UNION ALL SELECT 'M-742A', 'Material Balance Totals by Category', 'RPT_M742A', 'melberia'
    UNION ALL SELECT 'M-742C', 'Material Balance Lines with Cost', 'RPT_M742C', 'melberia'
    UNION ALL SELECT 'M-742R', 'Material Balance Totals by Field Office', 'RPT_M742R', 'melberia'
    UNION ALL SELECT 'M-742EX', 'Transaction and Material Balance Exceptions', 'RPT_M742EX', 'melberia'
    UNION ALL SELECT 'A-200', 'Allotment Projects by Material Type', 'RPT_A200', 'melberia'
    UNION ALL SELECT 'A-210', 'Project Weights for Period and Fiscal Year to Date', 'RPT_A210', 'melberia'
    UNION ALL SELECT 'I-027', 'Inventory Listing by RIS', 'RPT_I027', 'melberia'
    UNION ALL SELECT 'IA-OBL-05', 'Obligated Material by Country', 'RPT_IAOBL05', 'melberia'
    UNION ALL SELECT 'IA-OBL-07-EXCH', 'Obligated Material by Transaction', 'RPT_IAOBL07EXCH', 'melberia'
    UNION ALL SELECT 'SR-001', 'Special Request: Transactions by RIS and Activity Date', 'RPT_TJ003A', 'melberia'
    UNION ALL SELECT 'I-002S', 'Inventory Processed in Run', 'RPT_I002S', 'sams'
    UNION ALL SELECT 'MB-002S', 'Material Balance Processed in Run', 'RPT_MB002S', 'sams') v
  WHERE v.db = DATABASE();

-- Their parameters (ParameterName = the procedure's parameter; DataType N number, C text,
-- D date, L yes/no), in call order.
INSERT INTO [ReportIDParameters] ([ReportKeyID], [ParameterName], [Prompt], [DataType], [DataSize], [DefaultValue], [OrderBy], [Required])
  SELECT r.[ReportKeyID], v.nm, v.prompt, v.dt, v.sz, '', v.ord, v.req FROM (
              SELECT 'TJ-001X' AS id, 'RunNumber' AS nm, 'Run Number' AS prompt, 'N' AS dt, 10 AS sz, 1 AS ord, 'T' AS req
    UNION ALL SELECT 'TJ-002', 'RunNumber', 'Run Number', 'N', 10, 1, 'T'
    UNION ALL SELECT 'TJ-002A', 'RunNumber', 'Run Number', 'N', 10, 1, 'T'
    UNION ALL SELECT 'TJ-002A', 'RIS', 'RIS', 'C', 3, 2, 'T'
    UNION ALL SELECT 'TJ-002B', 'BeginProcessPeriod', 'First Process Period (yyyymm)', 'N', 6, 1, 'F'
    UNION ALL SELECT 'TJ-002B', 'EndProcessPeriod', 'Last Process Period (yyyymm)', 'N', 6, 2, 'F'
    UNION ALL SELECT 'TJ-003A', 'RIS', 'RIS', 'C', 3, 1, 'T'
    UNION ALL SELECT 'TJ-003A', 'BeginDate', 'First Activity Date', 'D', 10, 2, 'F'
    UNION ALL SELECT 'TJ-003A', 'EndDate', 'Last Activity Date', 'D', 10, 3, 'F'
    UNION ALL SELECT 'SR-001', 'RIS', 'RIS', 'C', 3, 1, 'T'
    UNION ALL SELECT 'SR-001', 'BeginDate', 'First Activity Date', 'D', 10, 2, 'F'
    UNION ALL SELECT 'SR-001', 'EndDate', 'Last Activity Date', 'D', 10, 3, 'F'
    UNION ALL SELECT 'TJ-003B', 'MaterialType', 'Material Type', 'C', 2, 1, 'T'
    UNION ALL SELECT 'TJ-003B', 'BeginProcessPeriod', 'First Process Period (yyyymm)', 'N', 6, 2, 'F'
    UNION ALL SELECT 'TJ-003B', 'EndProcessPeriod', 'Last Process Period (yyyymm)', 'N', 6, 3, 'F'
    UNION ALL SELECT 'TJ-003C', 'Project', 'Project', 'C', 20, 1, 'T'
    UNION ALL SELECT 'TJ-003C', 'BeginProcessPeriod', 'First Process Period (yyyymm)', 'N', 6, 2, 'F'
    UNION ALL SELECT 'TJ-003C', 'EndProcessPeriod', 'Last Process Period (yyyymm)', 'N', 6, 3, 'F'
    UNION ALL SELECT 'TJ-003J', 'RIS', 'RIS', 'C', 3, 1, 'T'
    UNION ALL SELECT 'TJ-006', 'BeginDate', 'First Work Date', 'D', 10, 1, 'F'
    UNION ALL SELECT 'TJ-006', 'EndDate', 'Last Work Date', 'D', 10, 2, 'F'
    UNION ALL SELECT 'TJ-008A', 'RIS', 'RIS', 'C', 3, 1, 'T'
    UNION ALL SELECT 'TJ-008A', 'EndProcessPeriod', 'Up to Process Period (yyyymm)', 'N', 6, 2, 'F'
    UNION ALL SELECT 'TJ-008B', 'EndProcessPeriod', 'Up to Process Period (yyyymm)', 'N', 6, 1, 'F'
    UNION ALL SELECT 'TJ-011E', 'FieldOfficeRIS', 'Field Office RIS', 'C', 3, 1, 'T'
    UNION ALL SELECT 'TJ-011E', 'BeginProcessPeriod', 'First Process Period (yyyymm)', 'N', 6, 2, 'F'
    UNION ALL SELECT 'TJ-011E', 'EndProcessPeriod', 'Last Process Period (yyyymm)', 'N', 6, 3, 'F'
    UNION ALL SELECT 'TJ-023', 'ShipperRIS', 'Shipper RIS', 'C', 3, 1, 'F'
    UNION ALL SELECT 'TJ-023', 'ReceiverRIS', 'Receiver RIS', 'C', 3, 2, 'F'
    UNION ALL SELECT 'TJ-023', 'BeginProcessPeriod', 'First Process Period (yyyymm)', 'N', 6, 3, 'F'
    UNION ALL SELECT 'TJ-023', 'EndProcessPeriod', 'Last Process Period (yyyymm)', 'N', 6, 4, 'F'
    UNION ALL SELECT 'TJ-023', 'OutputEXCEL', 'Excel Output (Y/N)', 'L', 1, 5, 'F'
    UNION ALL SELECT 'TJ-045', 'RIS', 'RIS', 'C', 3, 1, 'T'
    UNION ALL SELECT 'TJ-045', 'BeginProcessPeriod', 'First Process Period (yyyymm)', 'N', 6, 2, 'F'
    UNION ALL SELECT 'TJ-045', 'EndProcessPeriod', 'Last Process Period (yyyymm)', 'N', 6, 3, 'F'
    UNION ALL SELECT 'M-742A', 'RIS', 'RIS', 'C', 3, 1, 'T'
    UNION ALL SELECT 'M-742A', 'BeginDate', 'Period From', 'D', 10, 2, 'F'
    UNION ALL SELECT 'M-742A', 'EndDate', 'Period To', 'D', 10, 3, 'F'
    UNION ALL SELECT 'M-742C', 'RIS', 'RIS', 'C', 3, 1, 'T'
    UNION ALL SELECT 'M-742C', 'BeginDate', 'Period From', 'D', 10, 2, 'F'
    UNION ALL SELECT 'M-742C', 'EndDate', 'Period To', 'D', 10, 3, 'F'
    UNION ALL SELECT 'M-742R', 'FieldOfficeRIS', 'Field Office RIS', 'C', 3, 1, 'F'
    UNION ALL SELECT 'M-742R', 'BeginDate', 'Period From', 'D', 10, 2, 'F'
    UNION ALL SELECT 'M-742R', 'EndDate', 'Period To', 'D', 10, 3, 'F'
    UNION ALL SELECT 'M-742EX', 'RIS', 'RIS', 'C', 3, 1, 'T'
    UNION ALL SELECT 'M-742EX', 'BeginDate', 'Period From', 'D', 10, 2, 'F'
    UNION ALL SELECT 'M-742EX', 'EndDate', 'Period To', 'D', 10, 3, 'F'
    UNION ALL SELECT 'A-200', 'AllotmentCode', 'Allotment Code', 'C', 20, 1, 'F'
    UNION ALL SELECT 'A-200', 'FiscalYear', 'Fiscal Year', 'N', 4, 2, 'T'
    UNION ALL SELECT 'A-210', 'Project', 'Project', 'C', 20, 1, 'F'
    UNION ALL SELECT 'A-210', 'BeginProcessPeriod', 'First Process Period (yyyymm)', 'N', 6, 2, 'F'
    UNION ALL SELECT 'A-210', 'EndProcessPeriod', 'Last Process Period (yyyymm)', 'N', 6, 3, 'T'
    UNION ALL SELECT 'I-027', 'RIS', 'RIS', 'C', 3, 1, 'T'
    UNION ALL SELECT 'I-027', 'BeginDate', 'First Inventory Date', 'D', 10, 2, 'F'
    UNION ALL SELECT 'I-027', 'EndDate', 'Last Inventory Date', 'D', 10, 3, 'F'
    UNION ALL SELECT 'IA-OBL-05', 'OnlyIncludeCountries', 'Countries (comma separated)', 'C', 255, 1, 'F'
    UNION ALL SELECT 'IA-OBL-05', 'OnlyIncludeMaterialTypes', 'Material Types (comma separated)', 'C', 255, 2, 'F'
    UNION ALL SELECT 'IA-OBL-05', 'BeginProcessPeriod', 'First Process Period (yyyymm)', 'N', 6, 3, 'F'
    UNION ALL SELECT 'IA-OBL-05', 'EndProcessPeriod', 'Last Process Period (yyyymm)', 'N', 6, 4, 'F'
    UNION ALL SELECT 'IA-OBL-07-EXCH', 'OnlyIncludeCountries', 'Countries (comma separated)', 'C', 255, 1, 'F'
    UNION ALL SELECT 'IA-OBL-07-EXCH', 'OnlyIncludeMaterialTypes', 'Material Types (comma separated)', 'C', 255, 2, 'F'
    UNION ALL SELECT 'IA-OBL-07-EXCH', 'BeginProcessPeriod', 'First Process Period (yyyymm)', 'N', 6, 3, 'F'
    UNION ALL SELECT 'IA-OBL-07-EXCH', 'EndProcessPeriod', 'Last Process Period (yyyymm)', 'N', 6, 4, 'F'
    UNION ALL SELECT 'I-002S', 'RunNumber', 'Run Number', 'N', 10, 1, 'T'
    UNION ALL SELECT 'MB-002S', 'RunNumber', 'Run Number', 'N', 10, 1, 'T') v
  JOIN [ReportID] r ON r.[ReportID] = v.id;
