' Builds the generated IAEA W and Z detail lines, and the "should be" lines, for a transaction
' series held in the trData data set. Each generating method walks the series headers, then their
' materials in LineNumber order, then elements and isotopes, calling SetMatlValues, SetElemValues
' and SetIsoValues on the way. It then fills the s-prefixed output fields and calls
' InsertDetailRow, and InsertHeaderRow once at the end. The methods share class state such as
' lCurrentLineNumber, lShouldBeLineNumber, lLineNumber and lIAEAVersionID, which each generate
' method resets before its loop. The should-be methods insert a zero-quantity line with entry
' status V only when no material already back-references the current correction and line.
Imports System
Imports System.Data
Imports LSBaseDataLogic
Imports NS_BusinessLogic.ICRVerifications.Obj
Imports NS_BusinessLogic.ICRDataGeneration.Obj
Imports NS_BusinessLogic.ICRDeleteTransactions.Obj
Imports NS_BusinessLogic.NucMatSummary.Obj
Imports NS_BusinessLogic.TransactionSetupParameters.Obj
Imports NS_BusinessLogic.ZEntry.obj
Partial Public Class ICRDataGeneration
    Inherits TransactionSetupParameters.Obj

    ''' <summary>
    ''' Caches the count of concise-note rows per version, so repeated reads for the same VersionID
    ''' skip the table scan; the sort argument has no effect on the count.
    ''' </summary>
    Private ReadOnly Property ConciseNoteCount() As Integer
        Get
            ' The cache is refreshed only when VersionID has changed since the last read, so the
            ' first read for a new version always queries the table.
            If ConciseNoteVersionID <> VersionID Then
                mvarConciseNoteCount = trData.Tables("TransactionConciseNotes").Select("VersionID = " & VersionID, "LineNumber").Length
            End If
            ' Records which version the cached count belongs to; without this every call would
            ' recount.
            ConciseNoteVersionID = VersionID
            Return mvarConciseNoteCount
        End Get
    End Property

#Region "GenerateW"

    ''' <summary>
    ''' Returns True when no existing generated W line matches the current report, and False after
    ''' setting lUpdate to True when one does. On a True result lUpdate is left as the caller passed
    ''' it.
    ''' </summary>
    Private Function NoWRecordsFound(ByRef lUpdate As Boolean) As Boolean
        '----------------------------------------------------------------------------
        'Get the the record in IAEA treansaction material table
        '-----------------------------------------------------------------------------
        Dim FoundData As Boolean = True
        ' Only generated (G) W rows of this series with no correction number are examined, in
        ' VersionID order.
        For Each MatlRow In trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString & " and CorrectionNumber = '' and ActionCode = 'W' and GeneratedData = 'G'", "VersionID")
            ' ActionCode is the current class value, not a row column, so when it is "N" no row
            ' can match and the function returns True.
            If GetIntValue(MatlRow, "IAEAReportNumber") = IAEAReportNumber And ActionCode <> "N" Then
                lUpdate = True
                FoundData = False
                Exit For
            End If
        Next
        Return FoundData
    End Function

    ''' <summary>
    ''' Creates one generated W detail line for each qualifying material of every uncorrected, added
    ''' header in the series, then adds a single header row after the details.
    ''' </summary>
    Private Sub GenerateDetailRecordsIfLinesDoNotExist()
        '-----------------------------------------------------------------------
        'Get the the record in TransactionHeader table where action code
        'is A for addition and correction number = ''
        '-----------------------------------------------------------------------
        AddedDetailRecord = False
        ' These counters are reset so values left over from an earlier generation pass do not
        ' carry into this one.
        lCurrentLineNumber = 0
        lNumberOfWLinesNotCreatedForV = 0
        lFirstShouldBeLineNumber = 0
        lNumberOfNewLines = 0
        lLastIAEALineNumberAssigned = IAEALineNumber
        'Read All the detail lines for the newly added header
        lLineNumber = 1
        ' Headers are read in VersionID order, and materials within each header in LineNumber
        ' order, so detail lines are inserted in that sequence.
        For Each HeaderRow In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " and CorrectionNumber = '' and ActionCode = 'A' and GeneratedData = ''", "VersionID")
            ' The expected line count restarts from each header's NumberOfLines and is reduced
            ' below for every material that does not qualify.
            lShouldBeLineNumber = GetIntValue(HeaderRow, "NumberOfLines")
            For Each MatlRow In trData.Tables("TransactionMaterial").Select("VersionID = " & GetIntValue(HeaderRow, "VersionID").ToString, "LineNumber")
                SetMatlValues()
                For Each ElemRow In trData.Tables("TransactionElement").Select("MaterialID = " & GetIntValue(MatlRow, "MaterialID").ToString)
                    SetElemValues()
                    For Each IsoRow In trData.Tables("TransactionIsotope").Select("ElementID = " & GetIntValue(ElemRow, "ElementID").ToString)
                        SetIsoValues()
                    Next
                Next
                ' Only materials of the generic material type produce a W line; others just lower
                ' the expected line count.
                If CheckMaterialType(GenericMaterialType) Then
                    StoreDetailValues(MatlRow)
                    'Now alll the W records are created for insertion
                    sActionCode = "A"
                    sIAEAActionCode = "W"
                    sGeneratedData = "G"
                    sEntryStatus = "N"
                    scB_Ref_Rpt = ""
                    'Insert the detai line for the W material to header
                    InsertDetailRow(-1)
                    ' Insert the header record for W material to IAEA header table
                    'Once Header is created no need to create the detail for other lines
                    AddedDetailRecord = True
                    ' This counter gates the header insert below, so it must count every detail
                    ' line added.
                    lCurrentLineNumber += 1
                Else
                    ' For example, a header with NumberOfLines 3 and one non-qualifying material
                    ' ends with lShouldBeLineNumber 2.
                    lShouldBeLineNumber -= 1
                End If
            Next
        Next
        ' For Each HeaderRow 
        If AddedDetailRecord Then
            ' The header is inserted once, after all details, and only when at least one detail
            ' line was added.
            If lCurrentLineNumber <> 0 Then
                InsertHeaderRow()
                AddedDetailRecord = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Generates W detail lines like GenerateDetailRecordsIfLinesDoNotExist, but fills the
    ''' measurement fields from the receiver values, falling back to the transaction material row
    ''' when the selected shipper is IAEA.
    ''' </summary>
    Private Sub GenerateW_WithDetail()
        Dim lKeyMeasurementPoint As String = ""
        Dim lMeasurementBasis As String = ""
        Dim lOtherKeyMeasurementPoint As String = ""
        Dim lMeasurementMethod As String = ""
        Dim lIAEACompCode As String = ""
        Dim lKeyMeasurementPointReceiver As String
        Dim lMeasurementBasisReceiver As String
        Dim lOtherKeyMeasurementPointReceiver As String
        Dim lMeasurementMethodReceiver As String
        Dim lIAEACompCodeReceiver As String
        lCurrentLineNumber = 0
        AddedDetailRecord = False
        NewHeaderRecord = True
        ' Unlike the method above, the expected line count starts from NumberofLines once and is
        ' not reset per header.
        lShouldBeLineNumber = NumberofLines
        lNumberOfWLinesNotCreatedForV = 0
        lFirstShouldBeLineNumber = 0
        lNumberOfNewLines = 0
        lLastIAEALineNumberAssigned = IAEALineNumber
        'Read All the detail lines for the newly added header
        For Each HeaderRow In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " and CorrectionNumber = '' and ActionCode = 'A' and GeneratedData = ''", "VersionID")
            For Each MatlRow In trData.Tables("TransactionMaterial").Select("VersionID = " & GetIntValue(HeaderRow, "VersionID").ToString, "LineNumber")
                SetMatlValues()
                For Each ElemRow In trData.Tables("TransactionElement").Select("MaterialID = " & GetIntValue(MatlRow, "MaterialID").ToString)
                    SetElemValues()
                    For Each IsoRow In trData.Tables("TransactionIsotope").Select("ElementID = " & GetIntValue(ElemRow, "ElementID").ToString)
                        SetIsoValues()
                    Next
                Next
                ' Only generic-type materials yield a W line; every other material lowers
                ' lShouldBeLineNumber by one.
                If CheckMaterialType(GenericMaterialType) Then
                    ' If it is a new record then set the newheader record flag to disable insertion of header
                    If NewHeaderRecord Then
                        ' The IAEA version ID is taken from MaxID only for the first qualifying
                        ' material, so every W line of this pass shares one version ID.
                        lIAEAVersionID = MaxID
                        NewHeaderRecord = False
                    End If
                    'Populate study to material
                    StoreDetailValues(MatlRow)
                    ' Populate the measurement points from regular records instead of Whats Where Records
                    lKeyMeasurementPointReceiver = KeyMeasurementPoint
                    lMeasurementBasisReceiver = MeasurementBasis
                    lOtherKeyMeasurementPointReceiver = OtherKeyMeasurementPoint
                    lMeasurementMethodReceiver = MeasurementMethod
                    lIAEACompCodeReceiver = IAEACompCode
                    ' Because the material rows are read in LineNumber order and each overwrites
                    ' the fallback values, the fallbacks come from the highest-numbered material
                    ' of the current version.
                    For Each dtrHeader As DataRow In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " and VersionID = " & VersionID, "VersionID")
                        For Each dtrMaterial As DataRow In trData.Tables("TransactionMaterial").Select("VersionID = " & GetIntValue(dtrHeader, "VersionID").ToString, "LineNumber")
                            lKeyMeasurementPoint = GetStringValue(dtrMaterial, "KeyMeasurementPoint")
                            lMeasurementBasis = GetStringValue(dtrMaterial, "MeasurementBasis")
                            lOtherKeyMeasurementPoint = GetStringValue(dtrMaterial, "OtherKeyMeasurementPoint")
                            lMeasurementMethod = GetStringValue(dtrMaterial, "MeasurementMethod")
                            lIAEACompCode = GetStringValue(dtrMaterial, "IAEACompCode")
                        Next
                    Next
                    'Now alll the W records are created for insertion
                    If IAEASelectedShipper Then
                        ' Each field keeps the receiver value unless it is blank after trimming,
                        ' in which case the fallback is used; for example a receiver point of "  "
                        ' and a fallback of "AB" give "AB". Without an IAEA-selected shipper these
                        ' fields are not set here.
                        sKeyMeasurementPoint = IIf(lKeyMeasurementPointReceiver.Trim.Length > 0, lKeyMeasurementPointReceiver, lKeyMeasurementPoint).ToString
                        sMeasurementBasis = IIf(lMeasurementBasisReceiver.Trim.Length > 0, lMeasurementBasisReceiver, lMeasurementBasis).ToString
                        sOtherKeyMeasurementPoint = IIf(lOtherKeyMeasurementPointReceiver.Trim.Length > 0, lOtherKeyMeasurementPointReceiver, lOtherKeyMeasurementPoint).ToString
                        sMeasurementMethod = IIf(lMeasurementMethodReceiver.Trim.Length > 0, lMeasurementMethodReceiver, lMeasurementMethod).ToString
                        sIAEACompCode = IIf(lIAEACompCodeReceiver.Trim.Length > 0, lIAEACompCodeReceiver, lIAEACompCode).ToString
                    End If
                    'Now alll the W records are created for insertion
                    sActionCode = "A"
                    sIAEAActionCode = "W"
                    sGeneratedData = "G"
                    sEntryStatus = "N"
                    scB_Ref_Rpt = ""
                    sco_cor_ln = sCorrectionNumber & LineNumber.ToString.PadLeft(2, "0"c)
                    'Insert the detai line for the W material to header
                    InsertDetailRow(-1)
                    ' Insert the header record for W material to IAEA header table
                    'Once Header is created no need to create the detail for other lines
                    AddedDetailRecord = True
                Else
                    ' Non-qualifying materials reduce the expected line count without adding a
                    ' detail line.
                    lShouldBeLineNumber -= 1
                End If
            Next
        Next
        ' InsertHeaderRow runs only when a detail line was added and lCurrentLineNumber is nonzero
        ' after the loop.
        If AddedDetailRecord Then
            If lCurrentLineNumber <> 0 Then
                InsertHeaderRow()
                AddedDetailRecord = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rewrites the generated W detail lines with current transaction values and the merged
    ''' receiver or fallback measurement fields, then syncs the W header line counts.
    ''' </summary>
    Private Sub UpdateGeneratedWWithReciverData()
        Dim lKeyMeasurementPoint As String = ""
        Dim lMeasurementBasis As String = ""
        Dim lOtherKeyMeasurementPoint As String = ""
        Dim lMeasurementMethod As String = ""
        Dim lIAEACompCode As String = ""
        Dim lKeyMeasurementPointReceiver As String
        Dim lMeasurementBasisReceiver As String
        Dim lOtherKeyMeasurementPointReceiver As String
        Dim lMeasurementMethodReceiver As String
        Dim lIAEACompCodeReceiver As String
        lCurrentLineNumber = 0
        'Read All the detail lines for the newly added header
        For Each HeaderRow In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " and CorrectionNumber = '' and ActionCode = 'A' and GeneratedData = ''", "VersionID")
            ' No material-type check is made here, and the update below runs once per isotope row,
            ' so a material with no element or isotope rows updates nothing.
            For Each MatlRow In trData.Tables("TransactionMaterial").Select("VersionID = " & GetIntValue(HeaderRow, "VersionID").ToString, "LineNumber")
                SetMatlValues()
                For Each ElemRow In trData.Tables("TransactionElement").Select("MaterialID = " & GetIntValue(MatlRow, "MaterialID").ToString)
                    SetElemValues()
                    For Each IsoRow In trData.Tables("TransactionIsotope").Select("ElementID = " & GetIntValue(ElemRow, "ElementID").ToString)
                        SetIsoValues()
                        'Populate study to material
                        ' Populate the measurement points from regular records instead of Whats Where Records
                        lKeyMeasurementPointReceiver = KeyMeasurementPoint
                        lMeasurementBasisReceiver = MeasurementBasis
                        lOtherKeyMeasurementPointReceiver = OtherKeyMeasurementPoint
                        lMeasurementMethodReceiver = MeasurementMethod
                        lIAEACompCodeReceiver = IAEACompCode
                        ' The fallbacks again come from the last material row, in LineNumber
                        ' order, of the current version.
                        For Each dtrHeader As DataRow In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " and VersionID = " & VersionID, "VersionID")
                            For Each dtrMaterial As DataRow In trData.Tables("TransactionMaterial").Select("VersionID = " & GetIntValue(dtrHeader, "VersionID").ToString, "LineNumber")
                                lKeyMeasurementPoint = GetStringValue(dtrMaterial, "KeyMeasurementPoint")
                                lMeasurementBasis = GetStringValue(dtrMaterial, "MeasurementBasis")
                                lOtherKeyMeasurementPoint = GetStringValue(dtrMaterial, "OtherKeyMeasurementPoint")
                                lMeasurementMethod = GetStringValue(dtrMaterial, "MeasurementMethod")
                                lIAEACompCode = GetStringValue(dtrMaterial, "IAEACompCode")
                            Next
                        Next
                        ' Blank receiver values are replaced by the fallbacks only when the
                        ' selected shipper is IAEA; otherwise the receiver values pass through
                        ' unchanged, even if blank.
                        If IAEASelectedShipper Then

                            lKeyMeasurementPointReceiver = IIf(lKeyMeasurementPointReceiver.Trim.Length > 0, lKeyMeasurementPointReceiver, lKeyMeasurementPoint).ToString
                            lMeasurementBasisReceiver = IIf(lMeasurementBasisReceiver.Trim.Length > 0, lMeasurementBasisReceiver, lMeasurementBasis).ToString
                            lOtherKeyMeasurementPointReceiver = IIf(lOtherKeyMeasurementPointReceiver.Trim.Length > 0, lOtherKeyMeasurementPointReceiver, lOtherKeyMeasurementPoint).ToString
                            lMeasurementMethodReceiver = IIf(lMeasurementMethodReceiver.Trim.Length > 0, lMeasurementMethodReceiver, lMeasurementMethod).ToString
                            lIAEACompCodeReceiver = IIf(lIAEACompCodeReceiver.Trim.Length > 0, lIAEACompCodeReceiver, lIAEACompCode).ToString
                        End If
                        ' Lines are matched by lLineNumber, which this loop does not change, so
                        ' every isotope pass targets the same W line.
                        UpdateCurrentWDetail(lKeyMeasurementPointReceiver, lMeasurementBasisReceiver, lOtherKeyMeasurementPointReceiver, lMeasurementMethodReceiver, lIAEACompCodeReceiver)
                    Next
                Next
            Next
        Next
        ' Runs after all detail updates so the W headers take the line count of their matching
        ' headers.
        UpdateNumberOfLinesWRecord()
    End Sub

    ''' <summary>
    ''' Overwrites every generated W line of the series with no correction number and LineNumber
    ''' equal to lLineNumber, using the current class state plus the five measurement values passed
    ''' in.
    ''' </summary>
    Private Sub UpdateCurrentWDetail(ByVal lKeyMeasurementPoint As String, ByVal lMeasurementBasis As String, ByVal lOtherKeyMeasurementPoint As String, ByVal lMeasurementMethod As String, ByVal lIAEACompCode As String)
        Dim dtrMaterial As DataRow
        'Get the detail W record created for shipper
        For Each dtrMaterial In trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString & " and CorrectionNumber = '' and ActionCode = 'W' and GeneratedData = 'G' and Linenumber = " & lLineNumber.ToString, "VersionID")
            dtrMaterial.Item("RIS") = IAEARIS
            dtrMaterial.Item("IAEAReportNumber") = IAEAReportNumber
            dtrMaterial.Item("IAEALineNumber") = IAEALineNumber
            ' A blank batch number is replaced by the material ID, so the column is never left
            ' blank by this method.
            If BatchNumber.Trim.Length = 0 Then
                dtrMaterial.Item("BATCHNUMBER") = MaterialID
            Else
                dtrMaterial.Item("BATCHNUMBER") = BatchNumber
            End If
            dtrMaterial.Item("SeriesID") = SeriesID
            dtrMaterial.Item("VersionID") = VersionID
            dtrMaterial.Item("MaterialID") = MaterialID
            dtrMaterial.Item("IAEAVersionID") = lIAEAVersionID
            ' The material ID comes from MaxID, while the version ID is the one captured when the
            ' first W line was generated.
            dtrMaterial.Item("IAEAMaterialID") = MaxID
            dtrMaterial.Item("ShipperRIS") = ShipperRIS
            dtrMaterial.Item("ReceiverRIS") = ReceiverRIS
            dtrMaterial.Item("TransferNumber") = TransferNumber
            dtrMaterial.Item("CorrectionNumber") = CorrectionNumber
            dtrMaterial.Item("ProcessCode") = ProcessCode
            ' ActionCode and CorrectionNumber are overwritten with the current values, so a later
            ' call finds this row again only if they are still "W" and empty.
            dtrMaterial.Item("ActionCode") = ActionCode
            dtrMaterial.Item("IAEACorrectionNumber") = IAEACorrectionNumber
            dtrMaterial.Item("IAEAActionCode") = "W"
            dtrMaterial.Item("GeneratedData") = "G"
            dtrMaterial.Item("UseCode") = SetUseCodes()
            dtrMaterial.Item("MaterialType") = MaterialType
            dtrMaterial.Item("CompCode") = CompCode
            dtrMaterial.Item("OwnerCode") = OwnerCode
            dtrMaterial.Item("KeyMeasurementPoint") = lKeyMeasurementPoint
            dtrMaterial.Item("MeasurementBasis") = lMeasurementBasis
            dtrMaterial.Item("OtherKeyMeasurementPoint") = lOtherKeyMeasurementPoint
            dtrMaterial.Item("MeasurementMethod") = lMeasurementMethod
            dtrMaterial.Item("IAEACompCode") = lIAEACompCode
            dtrMaterial.Item("FacilityCompCode") = FacilityCompCode
            dtrMaterial.Item("NRCCode") = NRCCode
            dtrMaterial.Item("ProcessPeriod") = ProcessPeriod
            dtrMaterial.Item("BackReferenceChangeDigit") = BackReferenceChangeDigit
            dtrMaterial.Item("BackReferenceLineNumber") = BackReferenceLineNumber
            dtrMaterial.Item("NumberOfItems") = NumberofItems
            dtrMaterial.Item("co_cor_ln") = cO_Cor_ln
            dtrMaterial.Item("EntryStatus") = EntryStatus
            dtrMaterial.Item("ElementWeight") = ElementWeight
            dtrMaterial.Item("IsotopeWeight") = IsotopeWeight
            dtrMaterial.Item("IsotopeWeightPercent") = IsotopeWeightPercent
            dtrMaterial.Item("cb_ref_rpt") = cB_Ref_Rpt
            ' LineNumber is written back with the same value used in the filter, which keeps the
            ' row findable by lLineNumber.
            dtrMaterial.Item("LineNumber") = lLineNumber
        Next
    End Sub
    Private Sub UpdateNumberOfLinesWRecord()
        Dim dtrHeader As DataRow
        ' The NumberOfLines of each generated W header is set to the NumberOfLines of a
        ' matching header. With several matches, the last one in VersionID order wins.
        For Each dtrHeader In trData.Tables(IAEAHeader).Select("SeriesID = " & SeriesID.ToString & " and CorrectionNumber = '" & sCorrectionNumber & "' and ActionCode = '" & sActionCode & "' and GeneratedData = '" & sGeneratedData & "'", "VersionID")
            ' The source headers are chosen by the current sCorrectionNumber, sActionCode and
            ' sGeneratedData, so the values left by earlier steps decide which count is copied;
            ' with no match nothing changes.
            For Each dtrHeaderR As DataRow In trData.Tables(IAEAHeader).Select("SeriesID = " & SeriesID.ToString & " and CorrectionNumber = '" & sCorrectionNumber & "' and ActionCode = 'W' and GeneratedData = '" & sGeneratedData & "'", "VersionID")
                dtrHeaderR("NumberOfLines") = GetIntValue(dtrHeader, "NumberOfLines")
            Next
        Next
    End Sub

    ''' <summary>
    ''' Generates Z detail lines for each qualifying material, carrying weight differences and
    ''' header-specific back-reference placeholders.
    ''' </summary>
    Private Sub UpdateGeneratedZWithDetail()
        Dim lMeasurementBasis As String
        Dim lIAEACompCode As String

        ' This local hides the class field of the same name, so the class flag is not changed by
        ' this method.
        Dim AddedDetailRecord As Boolean = False
        NewHeaderRecord = True
        lCurrentLineNumber = 0
        ' Here the expected line count starts from sNumberofItems, not from a header's line count.
        lShouldBeLineNumber = sNumberofItems
        lNumberOfWLinesNotCreatedForV = 0
        lFirstShouldBeLineNumber = 0
        lNumberOfNewLines = 0
        lLastIAEALineNumberAssigned = IAEALineNumber
        'Read All the detail lines for the newly added header
        For Each HeaderRow In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " and CorrectionNumber = '' and ActionCode = 'A' and GeneratedData = ''", "VersionID")
            For Each MatlRow In trData.Tables("TransactionMaterial").Select("VersionID = " & GetIntValue(HeaderRow, "VersionID").ToString, "LineNumber")
                SetMatlValues()
                For Each ElemRow In trData.Tables("TransactionElement").Select("MaterialID = " & GetIntValue(MatlRow, "MaterialID").ToString)
                    SetElemValues()
                    For Each IsoRow In trData.Tables("TransactionIsotope").Select("ElementID = " & GetIntValue(ElemRow, "ElementID").ToString)
                        SetIsoValues()
                    Next
                Next
                If CheckMaterialType(GenericMaterialType) Then
                    ' If it is a new record then set the newheader record flag to disable insertion of header
                    If NewHeaderRecord Then
                        lIAEAVersionID = MaxID
                        NewHeaderRecord = False
                    End If
                    ' The header table name is compared in upper case, so any letter case of
                    ' IAEA288HEADER takes the 288 path.
                    If IAEAHeader.ToUpper = "IAEA288HEADER" Then
                        For Each dtrMaterial As DataRow In trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString & " and CorrectionNumber = '' and ActionCode = 'W' and GeneratedData = 'G' and Linenumber = " & lLineNumber.ToString, "VersionID")
                            lMeasurementBasis = GetStringValue(dtrMaterial, "MeasurementBasis")
                            lIAEACompCode = GetStringValue(dtrMaterial, "IAEACompCode")
                        Next
                    End If
                    'Populate study to material
                    StoreDetailValues(MatlRow)
                    If IAEAHeader.ToUpper = "IAEA288HEADER" Then
                        For Each dtrHeader As DataRow In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " and VersionID = " & VersionID, "VersionID")
                            For Each dtrMaterial As DataRow In trData.Tables("TransactionMaterial").Select("VersionID = " & GetIntValue(dtrHeader, "VersionID").ToString, "LineNumber")
                                lMeasurementBasis = GetStringValue(dtrMaterial, "MeasurementBasis")
                                lIAEACompCode = GetStringValue(dtrMaterial, "IAEACompCode")
                            Next
                        Next
                    End If

                    ' Unlike the W methods, the line number is appended without zero padding, so
                    ' "A" and 7 give "A7".
                    sco_cor_ln = sCorrectionNumber & sLineNumber.ToString
                    If IAEAHeader.ToUpper = "IAEA288HEADER" Then
                        ' For 288 headers, the current comp code and measurement basis replace the
                        ' stored output values only when they are not blank.
                        If IAEACompCode.Trim.Length <> 0 Then
                            sIAEACompCode = IAEACompCode
                        End If
                        If MeasurementBasis.Trim.Length <> 0 Then
                            sMeasurementBasis = MeasurementBasis
                        End If
                    End If
                    ' Each weight becomes the current weight minus the value held before this
                    ' line; for example 120 and 100 give 20.
                    sElementWeight = ElementWeight - sElementWeight
                    sIsotopeWeight = IsotopeWeight - sIsotopeWeight
                    ' 288 headers get blank back references of one and three spaces, and all
                    ' others get "*" and "***".
                    sBackReferenceChangeDigit = IIf(IAEAHeader.ToUpper = "IAEA288HEADER", " ", "*").ToString
                    sBackReferenceLineNumber = IIf(IAEAHeader.ToUpper = "IAEA288HEADER", "   ", "***").ToString
                    ' The Z line takes the current ActionCode instead of the fixed "A" used for W
                    ' lines.
                    sActionCode = ActionCode
                    sIAEAActionCode = "Z"
                    sGeneratedData = "G"
                    sEntryStatus = "N"
                    scB_Ref_Rpt = ""
                    InsertDetailRow(-1)
                    AddedDetailRecord = True
                Else
                    lShouldBeLineNumber -= 1
                End If
            Next
        Next
        ' The header is added after the details, and only if at least one detail line was added
        ' and lCurrentLineNumber is nonzero.
        If AddedDetailRecord Then
            If lCurrentLineNumber <> 0 Then
                InsertHeaderRow()
                AddedDetailRecord = False
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Decides whether a blend line should be written, from the action code, use code, material
    ''' type and the first two characters of the batch number.
    ''' </summary>
    Private Function CheckBlend() As Boolean
        ' Contains here is a substring test on the comma list, so any part of it, such as "D" or
        ' "E,N", also counts as a match.
        If ActionCode = "M" AndAlso "DE,ED,ND,DN,EN,NE".Contains(UseCode) Then
            Select Case MaterialType
                Case "10"
                    ' The batch prefix is the batch left-padded to two characters, so "E" becomes
                    ' " E". For type 10 a match returns False, and no match falls to the final
                    ' test, which gives True.
                    If "DE,ED,ND,DN".Contains(BatchNumber.PadLeft(2, " "c).Substring(0, 2)) OrElse "DE,ED,ND,DN".Contains(UseCode) Then
                        Return False
                    End If
                ' Type 20 always returns inside this case and never reaches the final test.
                Case "20"
                    If "EN,NE,ED,DE".Contains(BatchNumber.PadLeft(2, " "c).Substring(0, 2)) OrElse "EN,NE,ED,DE".Contains(UseCode) Then
                        Return True
                    Else
                        Return False
                    End If
                ' For type 81, EN or NE returns False and DN or ND returns True; for example use
                ' code "ND" with batch "X1" returns True. Neither match falls through to the final
                ' test.
                Case "81"
                    If "EN,NE".Contains(BatchNumber.PadLeft(2, " "c).Substring(0, 2)) Or "EN,NE".Contains(UseCode) Then
                        Return False
                    ElseIf "DN,ND".Contains(BatchNumber.PadLeft(2, " "c).Substring(0, 2)) OrElse "DN,ND".Contains(UseCode) Then
                        Return True
                    End If
                ' Any other material type returns False when the action is M and the use code
                ' matched.
                Case Else
                    Return False
            End Select
        End If
        ' Outside the blend case, only an M action with type 20 and a batch starting "EE" returns
        ' False.
        If ActionCode = "M" AndAlso MaterialType = "20" AndAlso BatchNumber.PadLeft(2, " "c).Substring(0, 2) = "EE" Then
            Return False
        Else
            Return True
        End If
    End Function

#Region "Create 0 shoudbe line"
    'In this procedure 0 should be line is created in a loop for all the modified and added materials
    Private Sub Create_0ShouldbeLine(ByVal lActionCode As String, ByVal lGeneratedData As String)
        ' Becomes True when any material in the series already back-references the current
        ' correction and line.
        Dim blnUpdate As Boolean = False
        ' The filter uses the sActionCode and sGeneratedData fields, so the state left by earlier
        ' steps decides which headers are searched.
        For Each HeaderRow In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " and CorrectionNumber = ''  and ActionCode = '" & sActionCode & "'  and GeneratedData = '" & sGeneratedData & "'", "VersionID")
            For Each MatlRow In trData.Tables("TransactionMaterial").Select("VersionID = " & GetIntValue(HeaderRow, "VersionID").ToString, "LineNumber")
                Dim sbackreferencechangedigit As String = GetStringValue(MatlRow, "BackreferenceChangeDigit")
                Dim sbackreferencelinenumber As String = GetStringValue(MatlRow, "BackReferenceLineNumber")
                ' An empty back-reference line number is left as it is and skips the leading-zero
                ' check.
                If sbackreferencelinenumber <> "" Then
                    ' A back-reference line number that starts with "0" becomes a space plus its
                    ' last character, so "007" and "07" both become " 7".
                    If sbackreferencelinenumber.Substring(0, 1) = "0" Then
                        sbackreferencelinenumber = " " & sbackreferencelinenumber.Substring(sbackreferencelinenumber.Length - 1, 1)
                    End If
                End If
                ' The current key is the correction number plus the line number padded with zeros
                ' to two digits; for example "A" and 12 give "A12", which a back reference of "A"
                ' and "12" matches.
                If CorrectionNumber & LineNumber.ToString.PadLeft(2, "0"c) = sbackreferencechangedigit & sbackreferencelinenumber Then
                    blnUpdate = True
                    ' This leaves only the inner loop; the outer loop keeps running, but blnUpdate
                    ' stays True.
                    Exit For
                End If
            Next
        Next
        If blnUpdate = False Then
            ' With no existing back reference, the new line points back at the current correction
            ' and the zero-padded lLineNumber, with zero items and weights.
            sBackReferenceChangeDigit = sCorrectionNumber
            sBackReferenceLineNumber = lLineNumber.ToString.PadLeft(2, "0"c)
            scb_was_ln = "X"
            sNumberofItems = 0
            sElementWeight = 0
            sIsotopeWeight = 0
            sEntryStatus = "V"
            If CheckMaterialType(GenericMaterialType) Then
                scB_Ref_Rpt = ""
                ' The line number is fetched and the reference line added before the detail
                ' insert, and only for the generic material type.
                GetLineNumber()
                InsertRefLine(SeriesID, CorrectionNumber, LineNumber, ActionCode, " ", False)
                ' Or evaluates both operands, so CheckBlend always runs; the detail line is
                ' written when it returns True or SkipBlendCheck is set.
                If CheckBlend() Or SkipBlendCheck Then
                    InsertDetailRow(-1)
                End If
            End If
        End If
    End Sub

#End Region
#Region "Generate Shoudbe line"
    'This procecedure genearates A*01 DE which is not processed
    Private Sub GenerateShouldBeLine()
        Dim UpdateLine As Boolean = False
        ' The search is limited to materials of the current version with the current ActionCode
        ' and GeneratedData.
        For Each MatlRow In trData.Tables("TransactionMaterial").Select("VersionID = " & VersionID.ToString & " and ActionCode = '" & ActionCode & "'  and GeneratedData = '" & GeneratedData & "'", "LineNumber")
            Dim sbackreferencechangedigit As String = GetStringValue(MatlRow, "BackreferenceChangeDigit")
            Dim sbackreferencelinenumber As String = GetStringValue(MatlRow, "BackReferenceLineNumber")
            ' This checks the second character, so "A07" becomes " 7". Any value shorter than
            ' three characters, including an empty one, is left as it is.
            If sbackreferencelinenumber.Length > 2 AndAlso sbackreferencelinenumber.Substring(1, 1) = "0" Then
                sbackreferencelinenumber = " " & sbackreferencelinenumber.Substring(2, 1)
            End If
            ' The key format is the same as in Create_0ShouldbeLine: correction number plus a
            ' zero-padded two-digit line number.
            If CorrectionNumber & LineNumber.ToString.PadLeft(2, "0"c) = sbackreferencechangedigit & sbackreferencelinenumber Then
                UpdateLine = True
                Exit For
            End If
        Next

        ' Without a matching back reference, the line is re-pointed at a generated Z line when one
        ' exists; otherwise it points at itself.
        If UpdateLine = False Then
            sEntryStatus = "V"
            sIAEAActionCode = IAEAActionCode
            Dim foundatleastone As Boolean = False
            ' Looks up generated Z lines in the IAEA288 table whose correction-line key equals the
            ' current back reference.
            For Each dtrMaterial As DataRow In trData.Tables("IAEA288").Select("SeriesID = " & SeriesID.ToString & " and co_cor_ln = '" & BackReferenceChangeDigit & BackReferenceLineNumber & "' and ActionCode = 'Z' and GeneratedData = 'G'", "VersionID")
                Dim sIAEALineNumber As Integer = 0
                Dim sIAEAReportNumber As Integer = 0
                ' cB_Ref_Rpt holds a five-character line number followed by the report number;
                ' Convert.ToInt32 accepts the space padding, so "   12   345" gives 12 and 345. A
                ' shorter or non-numeric value throws.
                sIAEALineNumber = Convert.ToInt32(dtrMaterial("cB_Ref_Rpt").ToString.Substring(0, 5))
                sIAEAReportNumber = Convert.ToInt32(dtrMaterial("cB_Ref_Rpt").ToString.Substring(5))
                Dim dtrMaterialZ As DataRow = Nothing
                ' Any Z line with that IAEA line and report number counts, generated or not. The
                ' loop variable is declared outside, so after the loop it holds the last row in
                ' VersionID order.
                For Each dtrMaterialZ In trData.Tables("IAEA288").Select("SeriesID = " & SeriesID.ToString & " and ActionCode = 'Z' and IAEALineNumber = " & sIAEALineNumber.ToString & " and IAEAReportNumber = " & sIAEAReportNumber.ToString, "VersionID")
                    foundatleastone = True
                    sIAEALineNumber = Convert.ToInt32(dtrMaterialZ("cB_Ref_Rpt").ToString.Substring(0, 5))
                    sIAEAReportNumber = Convert.ToInt32(dtrMaterialZ("cB_Ref_Rpt").ToString.Substring(5))
                Next
                ' Only the first outer row that has a matching Z line is used, because of the Exit
                ' For below.
                If foundatleastone Then
                    With dtrMaterialZ
                        ' The reference is rewritten with the line number padded to five
                        ' characters and the report number padded to six, the layout the parse
                        ' above reads back; for example 12 and 345 give "   12   345".
                        dtrMaterialZ.Item("cB_Ref_Rpt") = IAEALineNumberToWrite.ToString.PadLeft(5, " "c) & IAEAReportNumber.ToString.PadLeft(6, " "c)
                        ' For a C action, the measurement basis, comp codes and batch number are
                        ' taken from the referenced Z line.
                        If sActionCode = "C" Then
                            sMeasurementBasis = GetStringValue(dtrMaterialZ, "MeasurementBasis")
                            sIAEACompCode = GetStringValue(dtrMaterialZ, "IAEACompCode")
                            sFacilityCompCode = GetStringValue(dtrMaterialZ, "FacilityCompCode")
                            sBatchNumber = GetStringValue(dtrMaterialZ, "BatchNumber")
                        End If
                        Dim tstr As String = ""
                        tstr = sCorrectionNumber
                        sIAEAActionCode = IAEAActionCode
                        ' This key pads the line number with spaces rather than zeros, so "A" and
                        ' 3 give "A 3".
                        sco_cor_ln = sCorrectionNumber & lLineNumber.ToString.PadLeft(2, " "c)
                        ' The back reference now points at the referenced Z line's correction
                        ' number and zero-padded line number.
                        sBackReferenceChangeDigit = GetStringValue(dtrMaterialZ, "CorrectionNumber")
                        sBackReferenceLineNumber = GetIntValue(dtrMaterialZ, "LineNumber").ToString.PadLeft(2, "0"c)
                        sCorrectionNumber = tstr
                    End With
                    Exit For
                End If
            Next
            ' With no Z line found, the back reference points at the current correction and the
            ' zero-padded lLineNumber.
            If foundatleastone = False Then
                sBackReferenceChangeDigit = sCorrectionNumber
                sBackReferenceLineNumber = lLineNumber.ToString.PadLeft(2, "0"c)
            End If

            scb_was_ln = "X"
            sElementWeight = 0
            sIsotopeWeight = 0
            sNumberofItems = 0
            sEntryStatus = "V"
            ' This check uses sMaterialType, not GenericMaterialType, and the zero-quantity V line
            ' is inserted only when it passes.
            If CheckMaterialType(sMaterialType) Then
                scB_Ref_Rpt = ""
                InsertDetailRow(-1)
            End If
        End If
    End Sub
#End Region
End Class
