' Generates the ICR-207 report data: it adds IAEA material detail rows, IAEA header rows and one
' report-number row to a caller's DataSet, all from transaction header and material tables in that
' same DataSet. GenerateICR207Data sets the report type, table names and period, and then runs
' ProcessICR207Transactions. That method walks the unchanged transaction headers and sends each
' one, by its action code, to shipper, receiver, correction or adjustment routines. Those routines
' fill the shared "s…" field values, and InsertDetailRow then turns them into a row.
' GetLineNumber, MaxID and CheckMaterialType keep the shared line counters, the row IDs and the
' AddedDetailRecord flag. WriteReportNumber runs last, because it records the final
' IAEALineNumber.
Imports LSInterface
Imports NS_Interface
Imports NS_DataLogic
Imports System.Reflection
Imports System.IO.File
Imports LSBusinessLogic
Imports NS_Utility
Imports System.Text
Imports RalraLor
Imports CyviLio

Partial Public Class ICRDataGeneration
    Inherits TransactionSetupParameters.Obj

    ''' <summary>
    ''' Writes the "was" side of a Z correction. It first finds which earlier line the correction
    ''' points back to. Then it either writes a negated copy of that material row with a reference
    ''' line, or writes a zero-quantity W line whose back reference is the line after the original.
    ''' </summary>
    Private Sub WasZ_Create0(ByVal OriginalRecordNotInSameReport As Boolean)
        Dim lwasln As String = "01"
        Dim lMaterialID As Integer = 0
        Dim lOriginalReportNumber As Integer = 0
        Dim lfirstReportLineNumber As Integer = 0
        Dim lFirstSeriesID As Boolean = False
        ' This block runs only when the series already holds a generated Z row with a blank IAEA
        ' correction number. Otherwise lwasln stays "01", lFirstSeriesID stays False, and the Else
        ' branch is taken.
        If trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString & " And IAEAActionCode = 'Z' And GeneratedData = 'G' And IAEACorrectionNumber = ''").Length > 0 Then 'SHIP.CORR.Z Case
            Dim wasZrows() As DataRow = trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString & " And IAEAActionCode = 'Z' And ((ActionCode in ('B','E','C','D') And EntryStatus = 'N') Or (ActionCode in ('C','D') And cb_was_ln = 'X'))", "IAEACorrectionNumber, IAEAActionCode, ActionCode, LineNumber")
            For Each wasZrow As DataRow In wasZrows
                ' PadRight(1) turns an empty ActionCode into " ", so a blank code matches neither
                ' "BE" nor "CD".
                If "BE".Contains(wasZrow("ActionCode").ToString.PadRight(1, " ")) Then
                    ' For B and E rows the original line number is padded to two digits, so 1
                    ' becomes "01". The report it was written to is kept so it can be compared
                    ' with the current report below.
                    lwasln = wasZrow("LineNumber").ToString.PadLeft(2, "0")
                    lOriginalReportNumber = wasZrow("IAEAReportNumber")
                ElseIf "CD".Contains(wasZrow("ActionCode").ToString.PadRight(1, " ")) And ((BatchNumber.Trim = wasZrow("BatchNumber").ToString.Trim) Or (SeriesID = CInt(wasZrow("SeriesID")) And CorrectionNumber = wasZrow("IAEACorrectionNumber").ToString And LineNumber = CInt(wasZrow("LineNumber")))) Then
                    lwasln = wasZrow("BackReferenceLineNumber").ToString()
                    ' A stored back reference such as "0 7" is rebuilt as "007", so CInt and the
                    ' +1 below get a clean number.
                    If lwasln.Length > 2 AndAlso lwasln.Substring(0, 2) = "0 " Then
                        lwasln = "00" & lwasln.Substring(2, 1)
                    End If
                    lFirstSeriesID = True
                    lMaterialID = CInt(wasZrow("IAEAMaterialID"))
                End If
            Next
        End If
        ' The negated copy is used only when a matching C/D row was found and the original record
        ' is in the same report.
        If "CD".Contains(ActionCode) And lFirstSeriesID And Not OriginalRecordNotInSameReport Then
            Dim MaterialRows() As DataRow = trData.Tables(IAEAMaterial).Select("IAEAMaterialID = " & lMaterialID.ToString)

            For Each MatlRow As DataRow In MaterialRows
                ' The weights and the item count are negated so the new W line cancels the
                ' quantities of the referenced row. For example, an ElementWeight of 12.5 is
                ' written as -12.5.
                sElementWeight = Convert.ToDouble(CDec(MatlRow("ElementWeight")) * -1)
                sIsotopeWeight = Convert.ToDouble(CDec(MatlRow("IsotopeWeight")) * -1)
                sNumberofItems = CInt(MatlRow("NumberOfItems")) * -1
                sMeasurementBasis = CStr(MatlRow("MeasurementBasis"))
                sIAEACompCode = CStr(MatlRow("IAEACompCode"))
                sFacilityCompCode = CStr(MatlRow("FacilityCompCode"))
                sBatchNumber = CStr(MatlRow("BatchNumber"))
                sBackReferenceChangeDigit = CStr(MatlRow("BackReferenceChangeDigit"))
                sBackReferenceLineNumber = CStr(MatlRow("LineNumber")).PadLeft(3, "0")
                sEntryStatus = "W"
                scB_Ref_Rpt = ""
                If CheckMaterialType(GenericMaterialType) Then
                    GetLineNumber()
                    ' InsertRefLine is given the Z action and the G (generated) flag before the
                    ' detail row is written, so the reference line comes first.
                    InsertRefLine(SeriesID, CorrectionNumber, LineNumber, "Z", "G", False)
                    InsertDetailRow()
                End If
            Next
        Else
            sBackReferenceChangeDigit = "X"
            ' The back reference is the line after the original. For example, lwasln "01" gives
            ' "002" and "007" gives "008".
            sBackReferenceLineNumber = (CInt(lwasln) + 1).ToString.PadLeft(3, "0")
            scb_was_ln = "X"
            ' When the current report is the original report, this branch only sets the
            ' back-reference fields and writes no row here.
            If IAEAReportNumber <> lOriginalReportNumber Then
                sEntryStatus = "W"
                sElementWeight = 0
                sIsotopeWeight = 0
                sNumberofItems = 0
                Dim rptNumRows() As DataRow = trData.Tables("IAEAReportNumber").Select("RIS = '" & IAEARIS & "' and ReportNumber = " & lOriginalReportNumber)

                For Each rptNumRow As DataRow In rptNumRows
                    lfirstReportLineNumber = GetIntValue(rptNumRow, "TotalLines") + 1
                    scNewRptLn = lfirstReportLineNumber.ToString.PadLeft(5, " ") & lOriginalReportNumber.ToString.PadLeft(6)
                    rptNumRow("TotalLines") = GetIntValue(rptNumRow, "TotalLines") + 1
                Next
                If CheckMaterialType(GenericMaterialType) Then
                    scB_Ref_Rpt = ""
                    InsertDetailRow()
                    ' scNewRptLn is cleared after use so later detail rows do not carry this
                    ' report-line reference.
                    scNewRptLn = ""
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the zero-quantity V ("should be") line for the material row at RowIndex. Its back
    ''' reference first points at that row's line under the current correction number. When a line
    ''' can be assigned, it is then repointed at the referenced row's co_cor_ln.
    ''' </summary>
    Private Sub CreateZ_0ShouldBe(ByVal RowIndex As Integer)
        Dim MatlRow As DataRow = Nothing
        Dim MaterialRows() As DataRow = trData.Tables(IAEAMaterial).Select("TableIndex =" & RowIndex.ToString)

        ' MatlRow is declared outside the loop, so after the loop it holds the last matching row.
        ' It stays Nothing when no row has this TableIndex.
        For Each MatlRow In MaterialRows
            sBackReferenceChangeDigit = CorrectionNumber
            sBackReferenceLineNumber = MatlRow("LineNumber").ToString.PadLeft(3, "0")
            sCorrectionNumber = CorrectionNumber
            ' For C actions the descriptive fields come from the referenced row. For other actions
            ' the values already in the shared fields are kept.
            If ActionCode = "C" Then
                sMeasurementBasis = MatlRow("MeasurementBasis").ToString
                sIAEACompCode = MatlRow("IAEACompCode").ToString
                sFacilityCompCode = MatlRow("FacilityCompCode").ToString
                sBatchNumber = MatlRow("BatchNumber").ToString
            End If

        Next
        sco_cor_ln = sCorrectionNumber & LineNumber.ToString.PadLeft(2, " ")
        scb_was_ln = "X"
        sElementWeight = 0
        sIsotopeWeight = 0
        sNumberofItems = 0
        sEntryStatus = "V"
        If MatlRow IsNot Nothing AndAlso (CheckMaterialType(GenericMaterialType) And (CheckBlend() Or SkipBlendCheck)) Then
            GetLineNumber()
            UpdatedReferencedRow(MatlRow)
            ' co_cor_ln is read back from the referenced row after UpdatedReferencedRow, as one
            ' change digit followed by two line characters. For example, "2 5" gives digit "2" and
            ' line " 5".
            sBackReferenceChangeDigit = MatlRow("co_cor_ln").ToString.Substring(0, 1)
            sBackReferenceLineNumber = MatlRow("co_cor_ln").ToString.Substring(1, 2)
        End If
        If CheckMaterialType(GenericMaterialType) Then
            scB_Ref_Rpt = ""
            InsertDetailRow()
        End If
    End Sub

    Private Function GetCurrentIAEACorrectionNumber() As String
        ' The sort is on a string, descending, so every row is looked at and the highest value
        ' is compared as a number.
        Dim MaterialRows() As DataRow = trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString & " And IAEAActionCode = 'Z'", "IAEACorrectionNumber desc")
        ' The loop scans the rows in "IAEACorrectionNumber desc" order. It returns at the first
        ' non-blank value that is not a number, so rows after that one are not looked at.
        Dim lHighest As Integer = 0
        Dim i As Integer = 0
        While i < MaterialRows.Length
            Dim MatlRow As DataRow = MaterialRows(i)
            Dim OldCorrectionNumber As String = MatlRow("IAEACorrectionNumber").ToString.Trim
            Dim lOld As Integer = 0
            ' Blank or "0" counts as 0. The result is one more than the highest number, so "3"
            ' gives "4" and "9" with "10" gives "11". Any other value is kept as it is. With no
            ' Z rows the result is "1".
            If OldCorrectionNumber <> "" AndAlso Not Integer.TryParse(OldCorrectionNumber, lOld) Then
                Return OldCorrectionNumber
            End If
            If lOld > lHighest Then lHighest = lOld
            i = i + 1
        End While
        Return (lHighest + 1).ToString
    End Function

    ''' <summary>
    ''' lDataset is both the source and the target. trData is set to the same DataSet object, so
    ''' every row added here ends up in the caller's DataSet.
    ''' </summary>
    Public Sub GenerateICR207Data(ByRef lDataset As DataSet, ByVal lRIS As String, ByVal StartDate As Date, ByVal EndDate As Date, ByVal lIAEAReportNumber As Integer)
        Try
            ReportType = "ICR207"
            IAEAHeader = "IAEA207Header"
            IAEAMaterial = "IAEA207Material"
            ' SkipBlendCheck is set to True for ICR-207, so CreateZ_0ShouldBe does not depend on
            ' CheckBlend.
            SkipBlendCheck = True
            getDBName()
            trData = New DataSet
            trData = lDataset
            IAEARIS = lRIS
            IAEAStartDate = StartDate
            IAEAEndDate = EndDate
            IAEAReportNumber = lIAEAReportNumber
            IAEALineNumber = 0
            ProcessICR207Transactions()
            ' This must follow processing, because the report row stores the IAEALineNumber
            ' reached after all headers have been handled.
            WriteReportNumber()
        Catch ex As CyviLio.Obj
            ' CyviLio.Obj errors from deeper calls are passed on with this method added to their
            ' routing. Any other exception is wrapped in a new CyviLio.Obj.
            ex.AddRouting(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception
            Throw New CyviLio.Obj(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "An Error has occured in GenerateICR207Data", Err.Description)
        End Try
    End Sub

    Private Sub ProcessICR207Transactions()
        Try
            IAEALineNumber = 0
            IAEALineNumberToWrite = 0
            Dim lUseCode As Integer
            Dim thtable As DataTable = trData.Tables(IAEAHeader)
            ' Headers are selected when their process period equals year*100+month of the end date
            ' (a June end date gives a value ending in 06), or when they are flagged as missing.
            ' The Unchanged row-state filter skips rows added earlier in this run. The sort order
            ' fixes the order in which lines are numbered.
            Dim TransactionHeaderRows() As DataRow = thtable.Select("(Processperiod = " & (IAEAEndDate.Year * 100 + IAEAEndDate.Month).ToString & ") or MissingRecord = 'Y'", "ActivityDate, ShipperRIS, ReceiverRIS, TransferNumber, CorrectionNumber, ActionCode", DataViewRowState.Unchanged)
            Dim HeaderRowindex As Integer
            For HeaderRowindex = 0 To TransactionHeaderRows.Length - 1
                IAEAHeaderRow = TransactionHeaderRows(HeaderRowindex)
                SetTransferValues()
                SetheaderValues()
                ' These per-header values are reset before dispatch, so the detail line numbering
                ' restarts for each header.
                NewHeaderRecord = True
                lDetailLineNumber = 0
                Select Case ActionCode
                    Case "A"
                        If ResponsibleRIS = ShipperRIS Then
                            lLastIAEALineNumberAssigned = IAEALineNumber
                            ShippersData()
                        End If
                    ' These headers are handled only on the receiver side. Shipper data is
                    ' generated when the series has no W rows yet. Otherwise it is updated, which
                    ' among these four codes applies only to B, since E, N and S are all in
                    ' "NUTJSE".
                    Case "B", "E", "N", "S" 'For Receiver only Records
                        If ResponsibleRIS = ReceiverRIS Then
                            lUseCode = 0
                            lShouldBeLineNumber = NumberofLines
                            lNumberOfWLinesNotCreatedForV = 0
                            lFirstShouldBeLineNumber = 0
                            lNumberOfNewLines = 0
                            lLastIAEALineNumberAssigned = IAEALineNumber

                            If trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString & " And IAEAActionCode = 'W'").Length = 0 Then
                                OtherSideActivityDate = sActivityDate
                                GenerateShippersData()
                            ElseIf Not "NUTJSE".Contains(ActionCode) Then
                                UpdateShippersData()
                            End If
                            ' Of B, E, N and S, only B and E go on to produce receiver lines.
                            If Not "NUTJS".Contains(ActionCode) Then
                                ReceiversData()
                            End If
                        End If
                    Case "C"
                        ShipperCorrection()
                    Case "D"
                        If ResponsibleRIS = ReceiverRIS Then
                            lUseCode = 0
                            lNumberOfWLinesNotCreatedForV = 0
                            lNumberOfNewLines = 0
                            ' This local CorrectionNumber hides the class member of the same name
                            ' inside this block. It is worked out once per header, so every
                            ' material line of the header shares one correction number.
                            Dim CorrectionNumber As String = GetCurrentIAEACorrectionNumber()
                            Dim MaterialRows() As DataRow = trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & VersionID.ToString, "LineNumber")
                            Dim Rowindex As Integer = 0
                            While Rowindex < MaterialRows.Length
                                MatlRow = MaterialRows(Rowindex)
                                ' The use code counts the material lines of the header, starting
                                ' at 1 for the first.
                                lUseCode = lUseCode + 1
                                SetMatlValues()
                                lShouldBeLineNumber = GetShouldNumberOfLines()
                                lFirstShouldBeLineNumber = lShouldBeLineNumber
                                lLastIAEALineNumberAssigned = IAEALineNumber
                                ReceiversCorrection(lUseCode, CorrectionNumber)
                                Rowindex = Rowindex + 1
                            End While
                            ' A header row is written only if some detail row was accepted for
                            ' this header and a line number was assigned. HeaderNotInserted is
                            ' then set back to True for the next header.
                            If AddedDetailRecord And lCurrentLineNumber <> 0 And HeaderNotInserted Then
                                InsertHeaderRow()
                                HeaderNotInserted = False
                            End If
                            HeaderNotInserted = True
                        End If
                    Case "M"
                        If CorrectionNumber.Trim <> "" Then
                            ShipperCorrection()
                        Else
                            Dim HeaderRows() As DataRow = trData.Tables("TransactionHeader").Select("VersionID = " & VersionID.ToString)

                            For Each HeaderRow In HeaderRows
                            Next
                            OnSiteAdjustment()
                        End If
                End Select ' case Header(action code)
                ' AddedDetailRecord is set only by CheckMaterialType, so it is cleared here to
                ' keep one header's detail rows from causing another header's row to be written.
                AddedDetailRecord = False
            Next HeaderRowindex
            ' This runs once, after all headers, so it sees every line created in this run.
            SetStatusCodesForNewLinesonCorrections(IAEAMaterial)
        Catch ex As CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception
            Throw New CyviLio.Obj(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "An Error has occured in ProcessICR207Transactions", Err.Description)
        End Try
    End Sub

    Private Sub ICR207ShippersData()
    End Sub

    Private Sub ICR207ReceiversData()
    End Sub

    Private Sub ICR207ShippersCorrection()
    End Sub

    Private Sub ICR207ReceiversCorrection()
    End Sub

    ''' <summary>
    ''' Builds one material row from the shared "s…" fields. ReportNumber -1 means the current
    ''' IAEAReportNumber is used.
    ''' </summary>
    Private Sub InsertDetailRow(Optional ByVal ReportNumber As Integer = -1)
        lDetailLineNumber += 1

        ' A new line number is taken when the current one is still 0, or is already used by a row
        ' of this report, so two rows never share a report line.
        If trData.Tables(IAEAMaterial).Select("IAEAReportNumber = " & IAEAReportNumber.ToString & " And IAEALineNumber = " & IAEALineNumber.ToString).Length > 0 Or IAEALineNumber = 0 Then
            GetLineNumber()
        End If

        Dim NewRow As DataRow = trData.Tables(IAEAMaterial).NewRow()

        With NewRow
            .Item("RIS") = IAEARIS
            .Item("IAEAReportNumber") = CInt(IIf(ReportNumber <> -1, ReportNumber, IAEAReportNumber))
            .Item("IAEALineNumber") = IAEALineNumber
            ' A blank batch number is replaced by MaterialID, except on U entries, which keep the
            ' blank batch number.
            If Not (sBatchNumber.Trim.Length <> 0 Or sEntryStatus = "U") Then
                .Item("BATCHNUMBER") = MaterialID
            Else
                .Item("BATCHNUMBER") = sBatchNumber
            End If
            .Item("SeriesID") = SeriesID
            .Item("VersionID") = VersionID
            .Item("MaterialID") = MaterialID
            .Item("IAEAVersionID") = lIAEAVersionID
            ' MaxID gives a new, lower ID on each read, so a new row never reuses an ID. The ID is
            ' used even when the row is not added below.
            lIAEAMaterialID = MaxID
            .Item("IAEAMaterialID") = lIAEAMaterialID
            .Item("ShipperRIS") = ShipperRIS
            .Item("ReceiverRIS") = ReceiverRIS
            .Item("TransferNumber") = TransferNumber
            .Item("CorrectionNumber") = ""
            .Item("ProcessCode") = ProcessCode
            .Item("ActionCode") = sActionCode
            .Item("IAEACorrectionNumber") = sCorrectionNumber
            .Item("IAEAActionCode") = sIAEAActionCode
            .Item("GeneratedData") = sGeneratedData
            .Item("UseCode") = SetUseCodes()
            .Item("MaterialType") = sMaterialType
            .Item("CompCode") = sCompCode
            .Item("OwnerCode") = sOwnerCode
            .Item("KeyMeasurementPoint") = sKeyMeasurementPoint
            .Item("MeasurementBasis") = sMeasurementBasis
            .Item("OtherKeyMeasurementPoint") = sOtherKeyMeasurementPoint
            .Item("MeasurementMethod") = sMeasurementMethod
            .Item("IAEACompCode") = sIAEACompCode
            .Item("FacilityCompCode") = sFacilityCompCode
            .Item("NRCCode") = sNRCCode
            .Item("ProcessPeriod") = sProcessPeriod

            .Item("BackReferenceChangeDigit") = sBackReferenceChangeDigit
            ' A, B, E and N lines carry no back-reference line. All others get it zero-padded to
            ' three digits.
            .Item("BackReferenceLineNumber") = CStr(IIf("A,B,E,N".Contains(sActionCode), "", sBackReferenceLineNumber.PadLeft(3, "0")))

            .Item("NumberOfItems") = sNumberofItems
            .Item("co_cor_ln") = sco_cor_ln
            .Item("EntryStatus") = sEntryStatus
            .Item("ElementWeight") = sElementWeight
            .Item("IsotopeWeight") = sIsotopeWeight
            .Item("IsotopeWeightPercent") = sIsotopeWeightPercent
            .Item("GenericMaterialType") = CStr(IIf(sEntryStatus <> "U", sGenericMaterialType, ""))

            .Item("cb_was_ln") = scb_was_ln
            .Item("cb_ref_rpt") = scB_Ref_Rpt

            .Item("NewReportLineNumber") = scNewRptLn
            .Item("LineNumber") = sLineNumber
            ' The current row count is the position this row will have once added.
            ' CreateZ_0ShouldBe later selects rows by this TableIndex.
            .Item("TableIndex") = trData.Tables(IAEAMaterial).Rows.Count
        End With
        Try
            ' The row is added only when GenericMaterialType appears in the accepted-type list,
            ' which is the same test CheckMaterialType makes.
            If "10,20,50,70,81,83,88".Contains(GenericMaterialType) Then trData.Tables(IAEAMaterial).Rows.Add(NewRow)
        Catch ex As CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception
            Throw New CyviLio.Obj(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "A Fatal error has occured while inserting a detail row: ", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the IAEA header for the current transaction version and packs its concise notes into
    ''' mcon_memo.
    ''' </summary>
    Private Sub InsertHeaderRow()
        ' 1330 is only the starting capacity. Longer text still fits.
        Dim MyMcon_memo As New StringBuilder(1330)
        Dim NewRow As DataRow
        Dim ConciseNoteRows As DataRow() = trData.Tables("TransactionConciseNotes").Select("VersionID = " & CStr(VersionID), "LineNumber")

        For Each ConciseNoteRow In ConciseNoteRows
            If MyMcon_memo.Length > 0 Then MyMcon_memo.Append(vbTab)
            ' Each note is written as reference, line and text, separated by tabs, and the notes
            ' themselves are also separated by tabs. For example, two notes give
            ' "R1<tab>1<tab>text<tab>R2<tab>2<tab>text".
            MyMcon_memo.Append(CStr(ConciseNoteRow("EntryReference")) & vbTab & CStr(ConciseNoteRow("LineNumber")) & vbTab & CStr(ConciseNoteRow("ConciseNoteText")))
        Next

        NewRow = trData.Tables(IAEAHeader).NewRow()

        With NewRow
            .Item("SeriesID") = SeriesID
            .Item("VersionID") = VersionID
            .Item("IAEAVersionID") = lIAEAVersionID
            .Item("RIS") = IAEARIS
            .Item("ReportNumber") = IAEAReportNumber
            .Item("ShipperRIS") = ShipperRIS
            .Item("ReceiverRIS") = ReceiverRIS
            .Item("TransferNumber") = TransferNumber
            .Item("CorrectionNumber") = ""
            .Item("ProcessCode") = ProcessCode
            .Item("ActionCode") = ""
            .Item("IAEACorrectionNumber") = CorrectionNumber
            .Item("IAEAActionCode") = sIAEAActionCode ' used for Correction vs. New records
            .Item("ActivityDate") = sActivityDate
            .Item("CaptureDate") = Capturedate
            .Item("GeneratedData") = sGeneratedData
            .Item("NumberOfLines") = sNumberofLines
            .Item("ProcessPeriod") = ProcessPeriod
            .Item("ConciseNoteFlag") = ConciseNoteFlag
            .Item("mcon_memo") = MyMcon_memo.ToString()
            .Item("ExclusionProcessPeriod") = 0
            .Item("TableIndex") = trData.Tables(IAEAHeader).Rows.Count
        End With
        Try
            ' The header is kept only if this IAEA version already has material rows, or if the
            ' header table already has a row for this VersionID with ConciseNoteFlag 'X'.
            If trData.Tables(IAEAMaterial).Select("IAEAVersionID = " & lIAEAVersionID.ToString).Length > 0 Or trData.Tables(IAEAHeader).Select("VersionID = " & VersionID.ToString & " And ConciseNoteFlag = 'X'").Length > 0 Then
                trData.Tables(IAEAHeader).Rows.Add(NewRow)
            End If
        Catch ex As CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception
            Throw New CyviLio.Obj(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "A Fatal error has occured while inserting a header row: ", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Records the finished report in the IAEAReportNumber table. Both its line counts are the last
    ''' IAEA line number assigned.
    ''' </summary>
    Private Sub WriteReportNumber()

        Dim ReportGroup As String = ""
        Dim IAEAEndDatePlusOne As Date = IAEAEndDate.AddDays(1)

        ' Report types other than ICR288 and ICR207 leave ReportGroup and ReportName blank.
        Select Case ReportType
            Case "ICR288"
                ReportGroup = "ICR-288"
            Case "ICR207"
                ReportGroup = "ICR-207"
        End Select

        Dim NewRow As DataRow = trData.Tables("IAEAReportNumber").NewRow()

        With NewRow
            .Item("RIS") = IAEARIS
            .Item("NumberOfLines") = IAEALineNumber
            .Item("ReportGroup") = ReportGroup
            .Item("ReportNumber") = IAEAReportNumber
            .Item("ReportName") = ReportGroup
            .Item("TotalLines") = IAEALineNumber
            ' The period is taken from the day after the end date. A month-end end date therefore
            ' gives the next month, and a year-end end date gives January of the following year as
            ' year*100+1.
            .Item("ProcessPeriod") = (IAEAEndDatePlusOne.Year * 100) + IAEAEndDatePlusOne.Month
            ' The dates are stored as short-date strings, so their format follows the current
            ' culture.
            .Item("DateGenerated") = Date.Now.ToShortDateString
            .Item("BeginDate") = IAEAStartDate.ToShortDateString
            .Item("EndDate") = IAEAEndDate.ToShortDateString
        End With

        Try
            trData.Tables("IAEAReportNumber").Rows.Add(NewRow)
        Catch ex As CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception
            Throw New CyviLio.Obj(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "An Error has occured in WriteReportNumber", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether a generic material type is reported. A True result also sets
    ''' AddedDetailRecord, which ProcessICR207Transactions uses to decide whether to write a header.
    ''' </summary>
    Private Function CheckMaterialType(ByVal lMaterialType As String) As Boolean
        If "10,20,50,70,81,83,88".Contains(lMaterialType) Then
            AddedDetailRecord = True
            CheckMaterialType = True
        Else
            CheckMaterialType = False
        End If
    End Function

    ''' <summary>
    ''' Moves the report-wide IAEA line counter and the current-line counter forward together, and
    ''' copies each into the value that is written out.
    ''' </summary>
    Private Sub GetLineNumber()
        IAEALineNumber += 1
        IAEALineNumberToWrite = IAEALineNumber
        lCurrentLineNumber += 1
        lLineNumber = lCurrentLineNumber
    End Sub

    ''' <summary>
    ''' Each read lowers mvarMaxID by one and returns it, so two reads never return the same value.
    ''' </summary>
    Private ReadOnly Property MaxID() As Integer
        Get
            mvarMaxID -= 1
            Return mvarMaxID
        End Get
    End Property

End Class
