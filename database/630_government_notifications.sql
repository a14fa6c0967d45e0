-- SSP_GovernmentNotifications: the material lines of a process period (yyyymm) that need a
-- government notification, one row per isotope line, grouped by annex, country and version. The
-- CLR procedure GovernmentNotifications (003) merges them into one notification per version and
-- saves them to GovernmentNotification. The GovernmentNotifications screen calls this procedure and
-- drops what it returns: its call (@gn_lines not set) leaves the EXEC of the CLR procedure in
-- @clr_exec (000_session.sql), and the CLR procedure's own call, made while @gn_lines is set,
-- clears it (so a CLR procedure that fails after it leaves it clear) and returns the lines.
-- The run conditions are those of the client's TransactionGovernmentNotification (026) for
-- annex GNI (shipper side: action not A/C/X/Y/M/R, the shipper's country obligated with its own
-- code) and GNII (receiver side: action A or C, the receiver's country obligated with its own
-- code), for generated-free transactions of obligated material types ('OBLG MATERIAL TYPE').
-- The other annexes (GNIII-GNV) are not built here.

DELIMITER //

CREATE PROCEDURE SSP_GovernmentNotifications(IN ProcessPeriod int)
BEGIN
  IF @gn_lines IS NULL THEN
    SET @clr_exec = 'SET @gn_lines = 1; EXEC GovernmentNotifications @ProcessPeriod; SET @gn_lines = NULL';
  ELSE
  SET @gn_lines = NULL;
  SELECT q.VersionID, q.MaterialID, q.LineNumber, IF(q.Shipper, 'GNI', 'GNII') AS GovernmentNotification,
         IF(q.Shipper, q.ShipperCountry, q.ReceiverCountry) AS Country,
         CONCAT('US', TRIM(IF(q.Shipper, q.ShipperCountry, q.ReceiverCountry)), '-', IF(q.Shipper, '1', '2'), '-', ProcessPeriod) AS NotificationNumber,
         IF(q.Shipper, '', IFNULL(q.LicenseNumber, '')) AS LicenseNumber,
         CONCAT_WS(' ', q.ShipperRIS, q.ReceiverRIS, q.TransferNumber, q.CorrectionNumber, q.ActionCode) AS USReference,
         '' AS ESAReference, q.ActivityDate, IFNULL(q.BatchNumber, '') AS GovtBatchNumber, IFNULL(q.TypeName, '') AS MaterialCategory,
         CONCAT(IFNULL(q.ElementName, ''), ' ', IFNULL(q.ElementWeight, 0), q.Unit,
                IF(q.GenericMaterialType IN ('20', '70'), CONCAT(' (', IFNULL(q.IsotopeName, ''), ' ', IFNULL(q.IsotopeWeight, 0), q.Unit, ')'), '')) AS Mass,
         IF(IFNULL(q.CompCode, '') = '', '', CONCAT(TRIM(q.CompCode), '-', IFNULL(q.CompCodeDescription, ''))) AS ChemicalForm,
         q.ThirdfPartyObligations, CAST(ProcessPeriod AS char) AS CPROC_DATE, q.ShipperRIS, q.ReceiverRIS, q.TransferNumber,
         q.CorrectionNumber, q.ActionCode, IFNULL(q.GeneratedData, '') AS GeneratedFlag, ProcessPeriod AS ProcessDate
  FROM (SELECT h.[VersionID], m.[MaterialID], m.[LineNumber], h.[LicenseNumber], h.[ActivityDate], h.[CorrectionNumber], h.[ActionCode],
               h.[GeneratedData], s.[ShipperRIS], s.[ReceiverRIS], s.[TransferNumber], m.[BatchNumber], m.[CompCode],
               cc.[Description] AS CompCodeDescription, i.[GenericMaterialType], mt.[Name] AS TypeName, mt.[ElementName],
               mt.[IsotopeName], e.[ElementWeight], i.[IsotopeWeight], ss.[cl1] AS ShipperCountry, sr.[cl1] AS ReceiverCountry,
               INSTR('ACXYMR', IF(IFNULL(h.[ActionCode], '') = '', ' ', h.[ActionCode])) = 0 AND ss.[cl1] IS NOT NULL AS Shipper,
               INSTR('A,C', IF(IFNULL(h.[ActionCode], '') = '', ' ', h.[ActionCode])) > 0 AND sr.[cl1] IS NOT NULL AS Receiver,
               IF(INSTR('10,81,88', IFNULL(i.[GenericMaterialType], '')) > 0, 'kg', 'g') AS Unit,
               IFNULL((SELECT GROUP_CONCAT(DISTINCT o.[CountryOfObligation] ORDER BY o.[CountryOfObligation] SEPARATOR ', ')
                         FROM [TransactionObligationMaterial] o WHERE o.[VersionID] = h.[VersionID]), '') AS ThirdfPartyObligations
        FROM [TransactionHeader] h
        JOIN [TransferSeries] s ON s.[SeriesID] = h.[SeriesID]
        JOIN [TransactionMaterial] m ON m.[VersionID] = h.[VersionID]
        JOIN [TransactionElement] e ON e.[MaterialID] = m.[MaterialID]
        JOIN [TransactionIsotope] i ON i.[ElementID] = e.[ElementID]
        LEFT JOIN [RIS] rs ON rs.[RIS] = s.[ShipperRIS] AND rs.[StatusTransaction] = 'A'
        LEFT JOIN [RIS] rr ON rr.[RIS] = s.[ReceiverRIS] AND rr.[StatusTransaction] = 'A'
        LEFT JOIN [StaticData] ss ON ss.[FieldName] = 'OBLGD COUNTRY RIS' AND ss.[IDCode] = rs.[ShortName] AND ss.[cl1] = ss.[cl2]
        LEFT JOIN [StaticData] sr ON sr.[FieldName] = 'OBLGD COUNTRY RIS' AND sr.[IDCode] = rr.[ShortName] AND sr.[cl1] = sr.[cl2] AND sr.[cl1] <> ''
        LEFT JOIN [MaterialType] mt ON mt.[MaterialType] = i.[GenericMaterialType]
        LEFT JOIN [CompCode] cc ON cc.[CompCode] = TRIM(m.[CompCode])
        WHERE h.[ProcessPeriod] = ProcessPeriod AND IFNULL(h.[GeneratedData], '') = ''
          AND EXISTS (SELECT 1 FROM [StaticData] om WHERE om.[FieldName] = 'OBLG MATERIAL TYPE' AND om.[IDCode] = i.[GenericMaterialType])) q
  WHERE q.Shipper OR q.Receiver
  ORDER BY GovernmentNotification, Country, q.VersionID, q.LineNumber;
  END IF;
END //

DELIMITER ;
