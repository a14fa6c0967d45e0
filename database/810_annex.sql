-- Annex procedures of 001 AnnexData (Database.cs, SqlClient) for the 025 annex screens, in
-- MariaDB SQL; conventions in 000_session.sql. AnnexType is the text the screens pass ('1A', '2',
-- '3', '3A', '4', '5'), naming the table Annex<type>. An annex is one transfer document between
-- ShipperRIS and ReceiverRIS under LicenseNumber: its details are the material, batch and
-- obligation lines of the transactions between the two with that licence, and its documents the
-- files generated for it (Form_UpdateFileUpload, which also marks it Generated). The screens read
-- Generated as text, 'Y' for a generated annex, so the grids get it as 'Y' or 'N'.

-- Files generated for an annex (Form_UpdateFileUpload).
CREATE TABLE [AnnexFileUpload] (
  [FileUploadID] int NOT NULL AUTO_INCREMENT,
  [FileLinkID] int NOT NULL,
  [FileType] varchar(10) NOT NULL,
  [FileName] varchar(255),
  [UserName] varchar(255),
  [UploadDate] datetime,
  PRIMARY KEY ([FileUploadID])
);

DELIMITER //

-- The annex table of a type, NULL for an unknown type.
CREATE FUNCTION annex_Table(annexType varchar(10)) RETURNS varchar(10) DETERMINISTIC
BEGIN
  RETURN CASE UPPER(TRIM(annexType)) WHEN '1A' THEN 'Annex1A' WHEN '2' THEN 'Annex2' WHEN '3' THEN 'Annex3'
    WHEN '3A' THEN 'Annex3A' WHEN '4' THEN 'Annex4' WHEN '5' THEN 'Annex5' ELSE NULL END;
END //

-- Copies the annexes of a type that match a condition on its row a into annex_Rows (all annex
-- columns plus AnnexType); the condition reads the values @annex_p1..@annex_p7.
CREATE PROCEDURE annex_Select(IN annexType varchar(10), IN cond varchar(2000))
BEGIN
  DECLARE t varchar(10) DEFAULT annex_Table(annexType);
  IF t IS NULL THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Unknown annex type';
  END IF;
  DROP TEMPORARY TABLE IF EXISTS annex_Rows;
  SET @annex_sql = CONCAT('CREATE TEMPORARY TABLE annex_Rows AS SELECT a.*, ''', UPPER(TRIM(annexType)), ''' AS AnnexType FROM [', t, '] a WHERE ', cond);
  PREPARE annex_stmt FROM @annex_sql; EXECUTE annex_stmt; DEALLOCATE PREPARE annex_stmt;
END //

-- The grid of an annex screen: all annexes of the type, newest first; with PageIndex (1-based)
-- and PageSize, that page only.
CREATE PROCEDURE Form_GetAnnexByType(IN PageIndex varchar(10), IN PageSize varchar(10), IN AnnexType varchar(10))
BEGIN
  DECLARE size int DEFAULT IF(PageSize REGEXP '^[0-9]+$', CAST(PageSize AS unsigned), 0);
  DECLARE page int DEFAULT IF(PageIndex REGEXP '^[0-9]+$', GREATEST(CAST(PageIndex AS unsigned), 1), 1);
  DECLARE skip int DEFAULT (page - 1) * size;
  CALL annex_Select(AnnexType, '1 = 1');
  IF size > 0 THEN
    SELECT r.idx, r.Revision, r.ReferenceNumber, r.MELBERIA_Country_Code, IF(r.Generated, 'Y', 'N') AS [Generated], r.ShipperRIS, r.ReceiverRIS, r.LicenseNumber
    FROM annex_Rows r ORDER BY r.idx DESC LIMIT size OFFSET skip;
  ELSE
    SELECT r.idx, r.Revision, r.ReferenceNumber, r.MELBERIA_Country_Code, IF(r.Generated, 'Y', 'N') AS [Generated], r.ShipperRIS, r.ReceiverRIS, r.LicenseNumber
    FROM annex_Rows r ORDER BY r.idx DESC;
  END IF;
  DROP TEMPORARY TABLE annex_Rows;
END //

-- Search of an annex screen: reference, shipper, receiver and licence contain the text given
-- (NULL = any); ReportProduced 'Y' keeps the generated annexes, ReportNotProduced 'Y' the others,
-- both or neither keep all.
CREATE PROCEDURE Form_GetAnnexSearch(IN ReferenceNumber varchar(50), IN ShipperRIS varchar(10), IN ReceiverRIS varchar(10),
  IN LicenseNumber varchar(50), IN ReportNotProduced varchar(1), IN ReportProduced varchar(1), IN AnnexType varchar(10))
BEGIN
  SET @annex_p1 = ReferenceNumber, @annex_p2 = ShipperRIS, @annex_p3 = ReceiverRIS, @annex_p4 = LicenseNumber;
  SET @annex_p5 = IF(IFNULL(ReportProduced, '') = 'Y' AND IFNULL(ReportNotProduced, '') <> 'Y', 1,
                  IF(IFNULL(ReportNotProduced, '') = 'Y' AND IFNULL(ReportProduced, '') <> 'Y', 0, NULL));
  CALL annex_Select(AnnexType, CONCAT('(@annex_p1 IS NULL OR a.ReferenceNumber LIKE CONCAT(''%'', @annex_p1, ''%''))',
    ' AND (@annex_p2 IS NULL OR a.ShipperRIS LIKE CONCAT(''%'', @annex_p2, ''%''))',
    ' AND (@annex_p3 IS NULL OR a.ReceiverRIS LIKE CONCAT(''%'', @annex_p3, ''%''))',
    ' AND (@annex_p4 IS NULL OR a.LicenseNumber LIKE CONCAT(''%'', @annex_p4, ''%''))',
    ' AND (@annex_p5 IS NULL OR IFNULL(a.Generated, 0) = @annex_p5)'));
  SELECT r.idx, r.Revision, r.ReferenceNumber, r.MELBERIA_Country_Code, IF(r.Generated, 'Y', 'N') AS [Generated], r.ShipperRIS, r.ReceiverRIS, r.LicenseNumber
  FROM annex_Rows r ORDER BY r.idx DESC;
  DROP TEMPORARY TABLE annex_Rows;
END //

-- A generated file of an annex: recorded, and the annex marked Generated.
CREATE PROCEDURE Form_UpdateFileUpload(IN FileLinkID int, IN FileName varchar(255), IN FileType varchar(10), IN UserName varchar(255))
BEGIN
  DECLARE t varchar(10) DEFAULT annex_Table(FileType);
  IF t IS NULL THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Unknown annex type';
  END IF;
  INSERT INTO [AnnexFileUpload] (FileLinkID, FileType, FileName, UserName, UploadDate)
  VALUES (FileLinkID, UPPER(TRIM(FileType)), FileName, UserName, NOW());
  SET @annex_p1 = FileLinkID;
  SET @annex_sql = CONCAT('UPDATE [', t, '] SET Generated = 1 WHERE idx = @annex_p1');
  PREPARE annex_stmt FROM @annex_sql; EXECUTE annex_stmt; DEALLOCATE PREPARE annex_stmt;
END //

-- The transaction lines of the annex in annex_Rows: versions between its shipper and receiver
-- whose licence number is the annex's (any licence when the annex has none).
CREATE PROCEDURE annex_Lines()
BEGIN
  DROP TEMPORARY TABLE IF EXISTS annex_Versions;
  CREATE TEMPORARY TABLE annex_Versions AS
  SELECT th.VersionID, th.SeriesID, ts.ShipperRIS, ts.ReceiverRIS, ts.TransferNumber, th.CorrectionNumber, th.ActionCode,
         th.ActivityDate, th.LicenseNumber, th.TICode, th.ConciseNoteFlag
  FROM annex_Rows r JOIN [TransferSeries] ts ON ts.ShipperRIS = r.ShipperRIS AND ts.ReceiverRIS = r.ReceiverRIS
  JOIN [TransactionHeader] th ON th.SeriesID = ts.SeriesID
  WHERE IFNULL(TRIM(r.LicenseNumber), '') = '' OR th.LicenseNumber = r.LicenseNumber;
  DROP TEMPORARY TABLE IF EXISTS annex_Material;
  CREATE TEMPORARY TABLE annex_Material AS
  SELECT v.TransferNumber, v.CorrectionNumber, v.ActionCode, v.ActivityDate, m.LineNumber, m.BatchNumber, m.NumberOfItems,
         i.MaterialType, i.GenericMaterialType, e.ElementWeight, i.IsotopeWeight, i.IsotopeWeightPercent, m.UseCode, m.Project, v.VersionID
  FROM annex_Versions v JOIN [TransactionMaterial] m ON m.VersionID = v.VersionID
  LEFT JOIN [TransactionElement] e ON e.MaterialID = m.MaterialID
  LEFT JOIN [TransactionIsotope] i ON i.ElementID = e.ElementID;
END //

-- The detail grids of one annex, in the screen's tab order: materials, batches (when withBatch),
-- obligations, purpose (nature-of-transaction codes) and end use (use codes) when withPurpose,
-- the annex document itself, and with withPurpose also the corresponding annexes (the other
-- annexes of the same shipper, receiver and licence) and the related documents (its files).
CREATE PROCEDURE annex_Details(IN annexType varchar(10), IN idx int, IN withBatch int, IN withPurpose int)
BEGIN
  SET @annex_p1 = idx;
  CALL annex_Select(annexType, 'a.idx = @annex_p1');
  CALL annex_Lines();
  SELECT l.TransferNumber, l.CorrectionNumber, l.ActionCode, l.ActivityDate, l.LineNumber, l.BatchNumber, l.MaterialType,
         l.GenericMaterialType, l.ElementWeight, l.IsotopeWeight, l.IsotopeWeightPercent
  FROM annex_Material l ORDER BY l.TransferNumber, l.VersionID, l.LineNumber;
  IF withBatch THEN
    SELECT l.BatchNumber, l.MaterialType, SUM(l.NumberOfItems) AS [NumberOfItems], SUM(l.ElementWeight) AS [ElementWeight],
           SUM(l.IsotopeWeight) AS [IsotopeWeight]
    FROM annex_Material l GROUP BY l.BatchNumber, l.MaterialType ORDER BY l.BatchNumber, l.MaterialType;
  END IF;
  SELECT v.TransferNumber, om.LineNumber, om.CountryOfObligation, oi.MaterialType, oe.ElementWeight, oi.IsotopeWeight
  FROM annex_Versions v JOIN [TransactionObligationMaterial] om ON om.VersionID = v.VersionID
  LEFT JOIN [TransactionObligationElement] oe ON oe.ObligationID = om.ObligationID
  LEFT JOIN [TransactionObligationIsotope] oi ON oi.ElementID = oe.ElementID
  ORDER BY v.TransferNumber, om.LineNumber;
  IF withPurpose THEN
    SELECT DISTINCT v.TICode AS [NatureOfTransaction] FROM annex_Versions v WHERE IFNULL(v.TICode, '') <> '';
    SELECT DISTINCT l.UseCode, l.Project FROM annex_Material l WHERE IFNULL(l.UseCode, '') <> '' OR IFNULL(l.Project, '') <> '';
  END IF;
  SELECT r.AnnexType, r.idx, r.ReferenceNumber, r.Revision, r.MELBERIA_Country_Code, c.name AS [Country], r.ShipperRIS,
         r.ReceiverRIS, r.LicenseNumber, IF(r.Generated, 'Y', 'N') AS [Generated]
  FROM annex_Rows r LEFT JOIN [ref_Country_iTRAC] c ON c.NMid = r.MELBERIA_Country_Code;
  IF withPurpose THEN
    DROP TEMPORARY TABLE IF EXISTS annex_Doc;
    CREATE TEMPORARY TABLE annex_Doc AS SELECT r.AnnexType, r.idx, r.ShipperRIS, r.ReceiverRIS, r.LicenseNumber FROM annex_Rows r;
    DROP TEMPORARY TABLE IF EXISTS annex_Others;
    CREATE TEMPORARY TABLE annex_Others (AnnexType varchar(10), idx int, ReferenceNumber varchar(50), Revision int,
      MELBERIA_Country_Code varchar(10), Generated tinyint(1));
    INSERT INTO annex_Others SELECT '1A', a.idx, a.ReferenceNumber, a.Revision, a.MELBERIA_Country_Code, a.Generated FROM [Annex1A] a JOIN annex_Doc d ON a.ShipperRIS <=> d.ShipperRIS AND a.ReceiverRIS <=> d.ReceiverRIS AND a.LicenseNumber <=> d.LicenseNumber WHERE NOT (d.AnnexType = '1A' AND a.idx = d.idx);
    INSERT INTO annex_Others SELECT '2', a.idx, a.ReferenceNumber, a.Revision, a.MELBERIA_Country_Code, a.Generated FROM [Annex2] a JOIN annex_Doc d ON a.ShipperRIS <=> d.ShipperRIS AND a.ReceiverRIS <=> d.ReceiverRIS AND a.LicenseNumber <=> d.LicenseNumber WHERE NOT (d.AnnexType = '2' AND a.idx = d.idx);
    INSERT INTO annex_Others SELECT '3', a.idx, a.ReferenceNumber, a.Revision, a.MELBERIA_Country_Code, a.Generated FROM [Annex3] a JOIN annex_Doc d ON a.ShipperRIS <=> d.ShipperRIS AND a.ReceiverRIS <=> d.ReceiverRIS AND a.LicenseNumber <=> d.LicenseNumber WHERE NOT (d.AnnexType = '3' AND a.idx = d.idx);
    INSERT INTO annex_Others SELECT '3A', a.idx, a.ReferenceNumber, a.Revision, a.MELBERIA_Country_Code, a.Generated FROM [Annex3A] a JOIN annex_Doc d ON a.ShipperRIS <=> d.ShipperRIS AND a.ReceiverRIS <=> d.ReceiverRIS AND a.LicenseNumber <=> d.LicenseNumber WHERE NOT (d.AnnexType = '3A' AND a.idx = d.idx);
    INSERT INTO annex_Others SELECT '4', a.idx, a.ReferenceNumber, a.Revision, a.MELBERIA_Country_Code, a.Generated FROM [Annex4] a JOIN annex_Doc d ON a.ShipperRIS <=> d.ShipperRIS AND a.ReceiverRIS <=> d.ReceiverRIS AND a.LicenseNumber <=> d.LicenseNumber WHERE NOT (d.AnnexType = '4' AND a.idx = d.idx);
    INSERT INTO annex_Others SELECT '5', a.idx, a.ReferenceNumber, a.Revision, a.MELBERIA_Country_Code, a.Generated FROM [Annex5] a JOIN annex_Doc d ON a.ShipperRIS <=> d.ShipperRIS AND a.ReceiverRIS <=> d.ReceiverRIS AND a.LicenseNumber <=> d.LicenseNumber WHERE NOT (d.AnnexType = '5' AND a.idx = d.idx);
    SELECT o.AnnexType, o.idx, o.ReferenceNumber, o.Revision, o.MELBERIA_Country_Code, IF(o.Generated, 'Y', 'N') AS [Generated]
    FROM annex_Others o ORDER BY o.AnnexType, o.idx;
    SELECT f.FileName, f.FileType, f.UserName, f.UploadDate FROM [AnnexFileUpload] f JOIN annex_Doc d ON f.FileLinkID = d.idx AND f.FileType = d.AnnexType
    ORDER BY f.UploadDate;
    DROP TEMPORARY TABLE annex_Others;
    DROP TEMPORARY TABLE annex_Doc;
  END IF;
  DROP TEMPORARY TABLE annex_Material;
  DROP TEMPORARY TABLE annex_Versions;
  DROP TEMPORARY TABLE annex_Rows;
END //

CREATE PROCEDURE Form_GetAnnex1ADetailsByIdx(IN Idx int) BEGIN CALL annex_Details('1A', Idx, 0, 1); END //
CREATE PROCEDURE Form_GetAnnex2DetailsByIdx(IN Idx int) BEGIN CALL annex_Details('2', Idx, 1, 1); END //
CREATE PROCEDURE Form_GetAnnex3DetailsByIdx(IN Idx int) BEGIN CALL annex_Details('3', Idx, 1, 0); END //
CREATE PROCEDURE Form_GetAnnex3ADetailsByIdx(IN Idx int) BEGIN CALL annex_Details('3A', Idx, 1, 0); END //
CREATE PROCEDURE Form_GetAnnex4DetailsByIdx(IN Idx int) BEGIN CALL annex_Details('4', Idx, 1, 1); END //
CREATE PROCEDURE Form_GetAnnex5DetailsByIdx(IN Idx int) BEGIN CALL annex_Details('5', Idx, 1, 1); END //

-- XML text with the markup characters escaped.
CREATE FUNCTION annex_Xml(v text) RETURNS text DETERMINISTIC
BEGIN
  RETURN REPLACE(REPLACE(REPLACE(REPLACE(IFNULL(v, ''), '&', '&amp;'), '<', '&lt;'), '>', '&gt;'), '"', '&quot;');
END //

-- The annex document as XML (what FOR XML gives SQL Server's ExecuteXmlReader: one row, one
-- column): the annex, addressed to the country named, with its material and obligation lines.
CREATE PROCEDURE annex_XmlDocument(IN annexType varchar(10), IN idx int, IN country varchar(100))
BEGIN
  DECLARE body text;
  SET @annex_p1 = idx;
  CALL annex_Select(annexType, 'a.idx = @annex_p1');
  CALL annex_Lines();
  SET body = (SELECT CONCAT('<Annex Type="', annex_Xml(r.AnnexType), '" ReferenceNumber="', annex_Xml(r.ReferenceNumber),
      '" Revision="', IFNULL(r.Revision, 0), '"><Country>', annex_Xml(country), '</Country><CountryCode>', annex_Xml(r.MELBERIA_Country_Code),
      '</CountryCode><ShipperRIS>', annex_Xml(r.ShipperRIS), '</ShipperRIS><ReceiverRIS>', annex_Xml(r.ReceiverRIS),
      '</ReceiverRIS><LicenseNumber>', annex_Xml(r.LicenseNumber), '</LicenseNumber>')
    FROM annex_Rows r LIMIT 1);
  IF body IS NULL THEN
    SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'No annex with this idx';
  END IF;
  SET body = CONCAT(body, IFNULL((SELECT GROUP_CONCAT(CONCAT('<Material TransferNumber="', annex_Xml(l.TransferNumber),
      '" LineNumber="', IFNULL(l.LineNumber, ''), '" ActivityDate="', IFNULL(DATE_FORMAT(l.ActivityDate, '%Y-%m-%d'), ''),
      '" BatchNumber="', annex_Xml(l.BatchNumber), '" MaterialType="', annex_Xml(l.MaterialType),
      '" ElementWeight="', IFNULL(l.ElementWeight, ''), '" IsotopeWeight="', IFNULL(l.IsotopeWeight, ''), '"/>')
      ORDER BY l.TransferNumber, l.VersionID, l.LineNumber SEPARATOR '') FROM annex_Material l), ''));
  SET body = CONCAT(body, IFNULL((SELECT GROUP_CONCAT(CONCAT('<Obligation TransferNumber="', annex_Xml(v.TransferNumber),
      '" LineNumber="', IFNULL(om.LineNumber, ''), '" Country="', annex_Xml(om.CountryOfObligation), '"/>')
      ORDER BY v.TransferNumber, om.LineNumber SEPARATOR '')
      FROM annex_Versions v JOIN [TransactionObligationMaterial] om ON om.VersionID = v.VersionID), ''), '</Annex>');
  SELECT body AS [XML_F52E2B61-18A1-11d1-B105-00805F49916B];
  DROP TEMPORARY TABLE annex_Material;
  DROP TEMPORARY TABLE annex_Versions;
  DROP TEMPORARY TABLE annex_Rows;
END //

CREATE PROCEDURE Form_Get_Annex1a_XML(IN idx int, IN country varchar(100)) BEGIN CALL annex_XmlDocument('1A', idx, country); END //
CREATE PROCEDURE Form_Get_Annex2_XML(IN idx int, IN country varchar(100)) BEGIN CALL annex_XmlDocument('2', idx, country); END //
CREATE PROCEDURE Form_Get_Annex4_XML(IN idx int, IN country varchar(100)) BEGIN CALL annex_XmlDocument('4', idx, country); END //
CREATE PROCEDURE Form_Get_Annex5_XML(IN idx int, IN country varchar(100)) BEGIN CALL annex_XmlDocument('5', idx, country); END //

DELIMITER ;
