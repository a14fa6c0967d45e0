' Builds correction and on-site adjustment lines for the IAEA tables from the transaction tables
' held in trData (TransactionHeader, TransactionMaterial, TransactionElement and
' TransactionIsotope). The routines share class-level fields: the s-prefixed fields hold the line
' being assembled between StoreHeaderValues/StoreDetailValues and InsertDetailRow, and the
' OtherSide fields receive values copied from the counterpart transaction. ReceiversCorrection
' chooses a W, N or V path from DetermineEntryStatusofLine, works out weights against a referenced
' IAEA row, inserts a detail row and may add a should-be row. OnSiteAdjustment walks a version's
' material lines in two passes, one for uncorrected headers and one for M corrections, and writes
' detail rows followed by a header.
Imports RalraLor
Imports LSBusinessLogic.ApplicationSetup
Imports CyviLio.ErrorHandle

Partial Public Class ICRDataGeneration
    Inherits TransactionSetupParameters.Obj

    ''' <summary>
    ''' Produces the correction line for one material line. Stored values are first loaded into the
    ''' s fields, then adjusted by entry status (W, N or V) against a referenced IAEA row, and
    ''' finally inserted. CorrIAEACorrectionNumber is stamped on the new line, and CurrentLineNumber
    ''' becomes its sLineNumber in the W and V paths.
    ''' </summary>
    Private Sub ReceiversCorrection(ByVal CurrentLineNumber As Integer, ByVal CurrIAEACorrectionNumber As String)
        Dim lHeaderRow As DataRow = Nothing
        Dim drMatlRow As DataRow
        Dim AtLeastOneZ_0Created As Boolean = False
        Dim CorrElementWeight As Double = 0
        Dim CorrIsotopeWeight As Double = 0
        Dim CorrNumberofItems As Integer = 0
        Dim rowindex As Integer = 0

        ' The loop body is empty, so lHeaderRow ends up holding the last matching header row, or
        ' stays Nothing when no row matches. The material loop below works the same way.
        For Each lHeaderRow In trData.Tables("TransactionHeader").Select("VersionID = " + VersionID.ToString)
        Next
        drMatlRow = Nothing
        For Each drMatlRow In trData.Tables("TransactionMaterial").Select("VersionID = " + VersionID.ToString + " And LineNumber = " + LineNumber.ToString)
        Next
        ' The whole routine runs only for a matching generic material type; if the type does not
        ' match, nothing is written.
        If CheckMaterialType(GenericMaterialType) Then
            ' A new IAEA version ID is taken from MaxID only once per header. Clearing
            ' NewHeaderRecord makes later lines of the same header reuse it.
            If NewHeaderRecord Then
                lIAEAVersionID = Me.MaxID()
                NewHeaderRecord = False
            End If
            Dim TempEntryStatus As String = DetermineEntryStatusofLine()
            ' Only W, N and V have their own handling. Any other status falls straight through to
            ' the shared insert logic after End Select.
            Select Case TempEntryStatus
                Case "W"
                    StoreHeaderValues(lHeaderRow)
                    StoreDetailValues(drMatlRow)
                    GetLineNumber()
                    ' The stored weights and item count are kept in the Corr variables before the
                    ' referenced row's values replace them.
                    CorrElementWeight = sElementWeight
                    CorrIsotopeWeight = sIsotopeWeight
                    CorrNumberofItems = sNumberofItems
                    sGeneratedData = "G"
                    sKeyMeasurementPoint = "*"
                    sIAEAActionCode = "Z"
                    Dim drRefRow As DataRow = Nothing
                    ' Uses the current back-reference digit and line to find the IAEA row that
                    ' this W line corrects.
                    drRefRow = GetIAEAReferencedRow(sActionCode, sGeneratedData, TempEntryStatus, sBackReferenceChangeDigit, sBackReferenceLineNumber.PadLeft(1, "0"), sco_cor_ln, scb_was_ln)
                    If Not drRefRow Is Nothing Then
                        If CheckMaterialType(GenericMaterialType) And (CheckBlend() Or SkipBlendCheck) Then
                            UpdatedReferencedRow(drRefRow)
                            ' An empty correction number on the referenced row becomes "0"; the
                            ' line number is zero-padded to three digits, so 7 becomes "007".
                            sBackReferenceChangeDigit = IIf(CStr(drRefRow("IAEACorrectionNumber")) = "", "0", CStr(drRefRow("IAEACorrectionNumber"))).ToString
                            sBackReferenceLineNumber = CStr(drRefRow("LineNumber")).PadLeft(3, "0")
                            ' The referenced row's weights and count are carried with their signs
                            ' flipped. For example, an element weight of 12.5 becomes -12.5.
                            sElementWeight = CDbl(drRefRow("ElementWeight")) * -1
                            sIsotopeWeight = CDbl(drRefRow("IsotopeWeight")) * -1
                            sNumberofItems = CInt(drRefRow("NumberOfItems")) * -1
                        End If
                    End If
                    sco_cor_ln = CorrectionNumber.PadLeft(1, " ") + LineNumber.ToString.PadLeft(2, " ")
                    sIAEACorrectionNumber = CurrIAEACorrectionNumber
                    sActionCode = ActionCode
                    sLineNumber = CurrentLineNumber
                    sEntryStatus = TempEntryStatus
                Case "N"
                    ' This path runs only when the line has no back reference ("0" and "00").
                    ' Otherwise the N case changes nothing, and the common tail uses the values
                    ' already held.
                    If (BackReferenceChangeDigit = "0" And BackReferenceLineNumber = "00") Then
                        ' The action code maps to the original side: C searches A rows, D searches
                        ' B or E (the embedded "B','E" expands to ('B','E')), and any other code
                        ' searches itself. Only uncorrected rows from a different report are
                        ' matched.
                        Dim zDrow() As DataRow = trData.Tables(IAEAMaterial).Select("SeriesID = " + SeriesID.ToString + " And ActionCode in ('" + IIf(ActionCode = "C", "A", IIf(ActionCode = "D", "B','E", ActionCode)).ToString + "') And IAEACorrectionNumber = '' And IAEAReportNumber <> " + IAEAReportNumber.ToString)
                        Dim i As Integer
                        ' The loop exits on its first pass, so the flag is set exactly when zDrow
                        ' has at least one row.
                        For i = 0 To zDrow.Length - 1
                            AtLeastOneZ_0Created = True
                            Exit For
                        Next
                        StoreHeaderValues(lHeaderRow)
                        StoreDetailValues(drMatlRow)
                        sco_cor_ln = CorrectionNumber.PadLeft(1, " ") + LineNumber.ToString.PadLeft(2, " ")
                        CorrElementWeight = sElementWeight
                        CorrIsotopeWeight = sIsotopeWeight
                        CorrNumberofItems = sNumberofItems
                        sGeneratedData = "G"
                        sNRCCode = "99"
                        sKeyMeasurementPoint = "*"
                        sIAEAActionCode = "Z"
                        sIAEACorrectionNumber = CurrIAEACorrectionNumber
                        sCorrectionNumber = CurrIAEACorrectionNumber
                        sEntryStatus = TempEntryStatus
                        ' Contains tests whether the joined back reference is a substring of
                        ' "000". Therefore "", "0", "00" and "000" all count as no reference, and
                        ' only other values lead to WasZ_Create0.
                        If AtLeastOneZ_0Created And Not ("000").Contains(sBackReferenceChangeDigit + sBackReferenceLineNumber.ToString) Then
                            WasZ_Create0(AtLeastOneZ_0Created)
                            ' Within this case TempEntryStatus is always N, so the weights saved
                            ' before WasZ_Create0 are restored and the back-reference digit points
                            ' at the current correction.
                            If (TempEntryStatus = "N") Then
                                sElementWeight = CorrElementWeight
                                sIsotopeWeight = CorrIsotopeWeight
                                sNumberofItems = CorrNumberofItems
                                sBackReferenceChangeDigit = CurrIAEACorrectionNumber
                            End If
                            ' sEntryStatus was set to N just above, so this block runs only if
                            ' WasZ_Create0 has set it to W.
                            If sEntryStatus = "W" And Not ("000").Contains(sBackReferenceChangeDigit + sBackReferenceLineNumber.ToString) Then
                                ' Finds the most recently added IAEA material row through its
                                ' TableIndex, which equals the row count minus one.
                                rowindex = trData.Tables(IAEAMaterial).Rows.Count - 1
                                Dim drZMatlRow As DataRow = Nothing
                                For Each drZMatlRow In trData.Tables(IAEAMaterial).Select("TableIndex = " + rowindex.ToString)
                                    Exit For
                                Next
                                If Not drZMatlRow Is Nothing Then
                                    If CheckMaterialType(GenericMaterialType) And (CheckBlend() Or SkipBlendCheck) Then
                                        GetLineNumber()
                                        scB_Ref_Rpt = ""
                                        UpdatedReferencedRow(drZMatlRow)
                                        ' For action D the row's weight is negated before the
                                        ' current weight is subtracted. With a row weight of 10
                                        ' and a current weight of 4, D gives -10 - 4 = -14 and any
                                        ' other action gives 10 - 4 = 6.
                                        sElementWeight = CDbl(IIf(ActionCode = "D", CDbl(drZMatlRow("ElementWeight")) * -1, CDbl(drZMatlRow("ElementWeight")))) - sElementWeight
                                        sIsotopeWeight = CDbl(IIf(ActionCode = "D", CDbl(drZMatlRow("IsotopeWeight")) * -1, CDbl(drZMatlRow("IsotopeWeight")))) - sIsotopeWeight
                                    End If
                                End If
                                ' The status becomes V even if no row was found or the checks
                                ' failed.
                                sEntryStatus = "V"
                            End If
                        Else
                            sEntryStatus = TempEntryStatus
                            scb_was_ln = "X"
                        End If
                    End If
                Case "V"
                    StoreHeaderValues(lHeaderRow)
                    StoreDetailValues(drMatlRow)
                    sGeneratedData = "G"
                    sNRCCode = "99"
                    sKeyMeasurementPoint = "*"
                    sIAEAActionCode = "Z"

                    ' When the back-reference digit sorts above "0", the line's own action code is
                    ' searched. Otherwise C maps to A and any other code maps to B or E. A digit
                    ' of "0" matches headers that have an empty CorrectionNumber.
                    Dim Searchcode As String = IIf(sBackReferenceChangeDigit > "0", sActionCode, IIf(sActionCode = "C", "A", "B','E")).ToString
                    For Each drCur As DataRow In trData.Tables("TransactionHeader").Select("SeriesID = " + SeriesID.ToString + " And ActionCode in ('" + Searchcode + "') And CorrectionNumber = '" + IIf(sBackReferenceChangeDigit = "0", "", sBackReferenceChangeDigit).ToString + "'")
                        ' Exit For below limits each matching header to its first material row at
                        ' sBackReferenceLineNumber. Weights keep accumulating across headers.
                        For Each drmaterial As DataRow In trData.Tables("TransactionMaterial").Select("VersionID = " + drCur("VersionID").ToString + " And LineNumber = " + sBackReferenceLineNumber.ToString)
                            sCorrectionNumber = CurrIAEACorrectionNumber
                            For Each drElement As DataRow In trData.Tables("TransactionElement").Select("MaterialID = " + drmaterial("MaterialID").ToString)
                                ' Each element is added to the running total, and the sign is
                                ' applied once to the totals after the loop. For any action other
                                ' than C the total is negated. Starting from 0 with elements 5 and 3
                                ' under action D: 5 + 3 = 8, then -8. The isotope total behaves the
                                ' same way.
                                sElementWeight = CDbl(drElement("ElementWeight")) + sElementWeight
                                For Each drIsotope As DataRow In trData.Tables("TransactionIsotope").Select("ElementID = " + drElement.Item("ElementID").ToString)
                                    sIsotopeWeight = CDbl(drIsotope("IsotopeWeight")) + sIsotopeWeight
                                Next
                            Next
                            sElementWeight = sElementWeight * CDbl(IIf(sActionCode = "C", 1, -1))
                            sIsotopeWeight = sIsotopeWeight * CDbl(IIf(sActionCode = "C", 1, -1))
                            Exit For
                        Next
                    Next

                    ' When a referenced IAEA row exists, the line becomes V, its weights become
                    ' the difference from that row, and it points back at it. Otherwise it becomes
                    ' a new N line with empty back references.
                    If Not GetIAEAReferencedRow(sActionCode, sGeneratedData, TempEntryStatus, sBackReferenceChangeDigit, sBackReferenceLineNumber, sco_cor_ln, scb_was_ln) Is Nothing Then
                        Dim lTableRefRow As DataRow = Nothing
                        lTableRefRow = GetIAEAReferencedRow(sActionCode, sGeneratedData, TempEntryStatus, sBackReferenceChangeDigit, sBackReferenceLineNumber, sco_cor_ln, scb_was_ln)
                        If sActionCode = "C" And Not lTableRefRow Is Nothing Then
                            ' Only C lines take measurement basis, component codes and batch
                            ' number from the referenced row.
                            sMeasurementBasis = lTableRefRow("MeasurementBasis").ToString
                            sIAEACompCode = lTableRefRow("IAEACompCode").ToString
                            sFacilityCompCode = lTableRefRow("FacilityCompCode").ToString
                            sBatchNumber = lTableRefRow("BatchNumber").ToString
                        End If
                        sEntryStatus = "V"
                        GetLineNumber()
                        sActionCode = ActionCode
                        sco_cor_ln = CorrectionNumber.PadLeft(1, " ") + LineNumber.ToString.PadLeft(2, " ")
                        sLineNumber = CurrentLineNumber
                        If Not lTableRefRow Is Nothing Then
                            If CheckMaterialType(GenericMaterialType) And (CheckBlend() Or SkipBlendCheck) Then
                                UpdatedReferencedRow(lTableRefRow)
                                sBackReferenceChangeDigit = lTableRefRow("IAEACorrectionNumber").ToString
                                sBackReferenceLineNumber = lTableRefRow("LineNumber").ToString.PadLeft(3, "0")
                                sCorrectionNumber = CurrIAEACorrectionNumber
                                ' The referenced row's weights are subtracted from the summed
                                ' totals. A total of 8 against a referenced 5 leaves 3.
                                sElementWeight -= CDbl(lTableRefRow("ElementWeight"))
                                sIsotopeWeight -= CDbl(lTableRefRow("IsotopeWeight"))
                            End If
                        End If
                    Else
                        sco_cor_ln = CorrectionNumber.PadLeft(1, " ") + LineNumber.ToString.PadLeft(2, " ")
                        sCorrectionNumber = CurrIAEACorrectionNumber
                        sActionCode = ActionCode
                        sEntryStatus = "N"
                        sBackReferenceChangeDigit = ""
                        sBackReferenceLineNumber = ""
                    End If
            End Select
            sIAEAActionCode = "Z"
            ' A blank status from any path falls back to the status that
            ' DetermineEntryStatusofLine returned.
            If sEntryStatus.Trim.Equals("") Then
                sEntryStatus = TempEntryStatus
            End If
            If CheckMaterialType(GenericMaterialType) Then
                sBackReferenceLineNumber = sBackReferenceLineNumber.PadLeft(3, "0")
                ' The item count is reset here from NumberofItems, which replaces any count set in
                ' the branches above, including the negated count from W.
                sNumberofItems = NumberofItems
                InsertDetailRow(-1)
                ' rowindex points at the row just inserted. When the material check fails, it
                ' keeps its earlier value.
                rowindex = trData.Tables(IAEAMaterial).Rows.Count - 1
            Else
                sIAEAActionCode = "Z"
                sGeneratedData = "G"
            End If

            ' Looks for an IAEA row of this series that already refers back to this line. The line
            ' part is matched both space-padded and zero-padded, so "1 5" checks " 5" and "05". If
            ' none exists for a W line with no back reference report, a should-be row is created.
            If trData.Tables(IAEAMaterial).Select("SeriesID = " + SeriesID.ToString + " And BackReferenceChangeDigit = '" + sco_cor_ln.Substring(0, 1) + _
                                                  "' And (BackReferenceLineNumber = '" + sco_cor_ln.Substring(1, 2) + "' or BackReferenceLineNumber = '" + _
                                                  sco_cor_ln.Substring(1, 2).Trim.PadLeft(2, "0") + "')").Length = 0 _
            AndAlso TempEntryStatus = "W" And scB_Ref_Rpt.Trim = "" Then
                CreateZ_0ShouldBe(rowindex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Finds the counterpart transaction of the current action and copies its material, element and
    ''' isotope values into the OtherSide fields. If nothing matches, those fields keep their
    ''' previous values.
    ''' </summary>
    Private Sub GetOtherSideDetails()
        Dim tActionCode As String = ""
        Dim tCorrectioNumber As String = CorrectionNumber.Trim
        Select Case sActionCode
            Case "A"
                tActionCode = "B"
                ' For A the counterpart is the B header with the same correction number, then E if
                ' there is none, and otherwise "N".
                If trData.Tables("TransactionHeader").Select("SeriesID = " + SeriesID.ToString + " And CorrectionNumber = '" + tCorrectioNumber + "' And ActionCode = '" + tActionCode + "'").Length = 0 Then
                    tActionCode = "E"
                    If trData.Tables("TransactionHeader").Select("SeriesID = " + SeriesID.ToString + " And CorrectionNumber = '" + tCorrectioNumber + "' And ActionCode = '" + tActionCode + "'").Length = 0 Then
                        tActionCode = "N"
                    End If
                End If
            Case "C"
                tActionCode = "D"
            Case "B", "E"
                tActionCode = "A"
            Case "D"
                tActionCode = "C"
                ' For D the counterpart C carries the next correction number. "" and "0" become
                ' "1", "1" to "8" go up by one, "9" becomes "10", and any other value is left
                ' unchanged.
                Select Case tCorrectioNumber
                    Case ""
                        tCorrectioNumber = "1"
                    Case "0"
                        tCorrectioNumber = "1"
                    Case "1", "2", "3", "4", "5", "6", "7", "8", "9"
                        tCorrectioNumber = CStr(CInt(CorrectionNumber.Trim) + 1)
                End Select
        End Select
        For Each hdrow As DataRow In trData.Tables("TransactionHeader").Select("SeriesID = " + SeriesID.ToString + " And ActionCode = '" + tActionCode + "' And CorrectionNumber = '" + tCorrectioNumber.Trim + "'")
            ' The material row is matched on sLineNumber. When several rows, elements or isotopes
            ' match, the last one visited supplies the values.
            For Each drRow As DataRow In trData.Tables("TransactionMaterial").Select("VersionID = " + hdrow("VersionID").ToString + " And LineNumber = " + sLineNumber.ToString)
                OtherSideBatchNumber = drRow("BatchNumber").ToString
                OtherSideCompCode = drRow("CompCode").ToString
                OtherSideOwnerCode = drRow("OwnerCode").ToString
                OtherSideKMP = drRow("KeyMeasurementPoint").ToString
                OtherSideMB = drRow("MeasurementBasis").ToString
                OtherSideOKMP = drRow("OtherKeyMeasurementPoint").ToString
                OtherSideMM = drRow("MeasurementMethod").ToString
                OtherSideIAEACompCode = drRow("IAEACompCode").ToString
                OtherSideFacilityCompCode = drRow("FacilityCompCode").ToString

                For Each drElementRw As DataRow In trData.Tables("TransactionElement").Select("MaterialID = " + drRow("MaterialID").ToString)
                    OtherSideElementWeight = drElementRw("ElementWeight")
                    For Each drIsotoperow As DataRow In trData.Tables("TransactionIsotope").Select("ElementID = " + drElementRw("ElementID").ToString)
                        OtherSideIsotopeWeight = drIsotoperow("IsotopeWeight")
                    Next
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Sets OtherSideActivityDate from the counterpart header that has the same correction number.
    ''' Only A and C are mapped; any other action code searches for an empty action code.
    ''' </summary>
    Private Sub GetOtherSideHeaderData()
        Dim tActionCode As String = ""
        Dim tCorrectioNumber As String = CorrectionNumber.Trim
        Select Case sActionCode
            Case "A"
                tActionCode = "B"
                If trData.Tables("TransactionHeader").Select("SeriesID = " + SeriesID.ToString + " And CorrectionNumber = '" + tCorrectioNumber + "' And ActionCode = '" + tActionCode + "'").Length = 0 Then
                    tActionCode = "E"
                    If trData.Tables("TransactionHeader").Select("SeriesID = " + SeriesID.ToString + " And CorrectionNumber = '" + tCorrectioNumber + "' And ActionCode = '" + tActionCode + "'").Length = 0 Then
                        tActionCode = "N"
                    End If
                End If
                ' An A with no B or E counterpart falls back to S, but only when the header's own
                ' ActionCode is S.
                If tActionCode = "N" And ActionCode = "S" Then
                    tActionCode = "S"
                End If
            Case "C"
                tActionCode = "D"
        End Select
        For Each drRow As DataRow In trData.Tables("TransactionHeader").Select("SeriesID = " + SeriesID.ToString + " And CorrectionNumber = '" + tCorrectioNumber + "' And ActionCode = '" + tActionCode + "'")
            OtherSideActivityDate = drRow("ActivityDate")
        Next
    End Sub

    ''' <summary>
    ''' Resets the line counters and then writes on-site adjustment lines. The first pass covers
    ''' headers without a correction number, and the second covers M headers that carry one.
    ''' </summary>
    Private Sub OnSiteAdjustment()
        lCurrentLineNumber = 0
        lShouldBeLineNumber = NumberofLines
        lFirstShouldBeLineNumber = 0
        lNumberOfNewLines = 0
        lNumberOfWLinesNotCreatedForV = 0
        lLastIAEALineNumberAssigned = IAEALineNumber
        StoreHeaderValues(HeaderRow)
        If sActionCode = "M" And sNumberofLines = 0 And sConciseNoteFlag <> "" Then
            lIAEAVersionID = MaxID()
            StoreBlankDetailValues()
            sEntryStatus = "U"
            sTransactionType = 1
            sIAEAActionCode = sActionCode
            sMaterialType = "20"
            sCompCode = "900"
            sLineNumber = 1
            lShouldBeLineNumber = 1
            scB_Ref_Rpt = ""
            InsertDetailRow(-1)
            InsertHeaderRow()
        End If
        Dim tdRowCount As Integer
        Dim FlagOKtoWriteDetail As Boolean
        Dim HeaderWritten As Boolean
        ' First pass: the version's uncorrected header. Material lines are taken in LineNumber
        ' order and renumbered 1, 2, 3... through tdRowCount.
        If trData.Tables("TransactionHeader").Select("VersionID = " + VersionID.ToString + " And CorrectionNumber = ''").Length > 0 Then
            lIAEAVersionID = MaxID()
            HeaderWritten = False
            For Each MatlRow In trData.Tables("TransactionMaterial").Select("VersionID = " + VersionID.ToString, "LineNumber")
                tdRowCount += 1
                SetMatlValues()
                StoreDetailValues(MatlRow)
                sIAEAActionCode = "M"
                ' PadLeft makes an empty NRC code a single space, so the Contains tests below
                ' never receive an empty string.
                Dim NRC As String = sNRCCode.PadLeft(1, " ")
                scB_Ref_Rpt = ""
                ' sco_cor_ln is built from the stored line number before sLineNumber is replaced
                ' by the sequential count.
                sco_cor_ln = sCorrectionNumber.PadLeft(1, " ") + sLineNumber.ToString.PadLeft(2, " ")
                sEntryStatus = "N"
                sLineNumber = tdRowCount
                ' Contains is a substring test on the list, so NRC codes 22 and 71 qualify. In
                ' this branch the header is marked only when a detail row is actually inserted.
                If ("22,71").Contains(NRC) And (CheckBlend() Or SkipBlendCheck) Then
                    sEntryStatus = "N"
                    If CheckMaterialType(sGenericMaterialType) Then
                        InsertDetailRow(-1)
                        HeaderWritten = True
                    End If
                Else
                    ' Lines with codes outside MF and 77 that pass the blend check mark the header
                    ' even when the material type check skips the insert. All other lines reduce
                    ' the expected should-be line count.
                    If Not ("MF,77").Contains(NRC) And (CheckBlend() Or SkipBlendCheck) Then
                        sEntryStatus = "N"
                        If CheckMaterialType(sGenericMaterialType) Then
                            InsertDetailRow(-1)
                        End If
                        HeaderWritten = True
                    Else
                        lShouldBeLineNumber -= 1
                    End If
                End If
            Next
            ' The header is written only after at least one qualifying line and when lines or
            ' pending W counts exist.
            If HeaderWritten And (NumberofLines <> 0 Or lNumberOfWLinesNotCreatedForV <> 0) Then
                InsertHeaderRow()
            End If
        End If
        ' edits with a correction number.
        tdRowCount = 0
        FlagOKtoWriteDetail = True
        ' The action and correction values are spliced in as literals, so the filter keeps this
        ' version's headers only when sActionCode is M and the correction number is non-blank.
        If trData.Tables("TransactionHeader").Select("VersionID = " + VersionID.ToString + " And '" + sActionCode + "' = 'M' and '" + sCorrectionNumber.Trim + "' <> ''").Length > 0 Then
            HeaderWritten = False
            lIAEAVersionID = MaxID()
            ' Ordering by back-reference digit, then line, then back-reference line keeps lines
            ' that correct the same report together.
            For Each MatlRow In trData.Tables("TransactionMaterial").Select("VersionID = " + VersionID.ToString, "BackReferenceChangeDigit, LineNumber, BackReferenceLineNumber")
                tdRowCount += 1
                FlagOKtoWriteDetail = True
                SetMatlValues()
                StoreDetailValues(MatlRow)
                sIAEAActionCode = "M"
                sEntryStatus = ""
                ' A line with no back reference is pointed at the current correction and line and
                ' turned into V, but only when the series' uncorrected M header in IAEAHeader came
                ' from a different report.
                If sBackReferenceChangeDigit + sBackReferenceLineNumber = "000" Then
                    If trData.Tables(IAEAHeader).Select("SeriesID = " & SeriesID & " And IAEACorrectionNumber in ('',' ') and IAEAActionCode = 'M'").Length > 0 Then
                        If CInt(trData.Tables(IAEAHeader).Select("SeriesID = " & SeriesID & " And IAEACorrectionNumber = '' and IAEAActionCode = 'M'")(0)("ReportNumber")) <> IAEAReportNumber Then
                            Was_Create0(ActionCode, "M")
                            sBackReferenceChangeDigit = CorrectionNumber
                            sBackReferenceLineNumber = LineNumber.ToString.PadLeft(3, "0")
                            sEntryStatus = "V"
                        End If
                    End If
                End If
                Dim drIAEA As DataRow = Nothing

                drIAEA = GetIAEAReferencedRow(sActionCode, sGeneratedData, sEntryStatus, sBackReferenceChangeDigit, sBackReferenceLineNumber, sco_cor_ln, scb_was_ln)
                ' A non-V line with no referenced IAEA row is not written when the checks pass,
                ' and its count is undone. A found reference re-derives the status, and V lines
                ' keep V.
                If drIAEA Is Nothing And sEntryStatus <> "V" Then
                    If CheckMaterialType(GenericMaterialType) And (CheckBlend() Or SkipBlendCheck) Then
                        GetLineNumber()
                        UpdatedReferencedRow(drIAEA)
                        FlagOKtoWriteDetail = False
                        tdRowCount -= 1
                    End If
                Else
                    If Not drIAEA Is Nothing And sEntryStatus <> "V" Then
                        sEntryStatus = DetermineEntryStatusofLine()
                    End If
                End If
                If FlagOKtoWriteDetail Then
                    If sEntryStatus = "" Then sEntryStatus = "N"
                    ' A line that fails the material type check is not inserted but still reduces
                    ' the expected line count, and it still marks the header as written.
                    If CheckMaterialType(sGenericMaterialType) Then
                        scB_Ref_Rpt = ""
                        InsertDetailRow(-1)
                    Else
                        sIAEAActionCode = "M"
                        lShouldBeLineNumber -= 1
                    End If
                    HeaderWritten = True
                End If
            Next
            If HeaderWritten And (NumberofLines <> 0 Or lNumberOfWLinesNotCreatedForV <> 0) Then
                InsertHeaderRow()
            End If
        End If
    End Sub

End Class
