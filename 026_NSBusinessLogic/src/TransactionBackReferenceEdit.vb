' Validates back-references between transaction records held in one DataSet, and gathers material
' and obligation weight totals. BackReference walks each transfer series, its open non-historical
' headers, and each header's material, element and isotope lines, calling the matching
' Set...Values routine for every row before it reads the current record's values. For each isotope
' line it compares the change digit and action code and sends the line to ShouldBe,
' ShipperCorrection, D_ActionCode or MIP_ActionCode. Those routines find the referenced header and
' material line, compare fields through BackReferenceCheck, and count repeated references through
' DuplicateReferenceCheck. Numbered errors are logged into the process detail table: header errors
' once per process, detail errors once per process and line. TotMaterials fills TotMaterialTable,
' and ValObligationMaterialsAndTotals sums it per series to log 624 where obligated weight exceeds
' material weight.
Imports System.Text
Imports LSBusinessLogic
Imports CyviLio
Imports GalnoNix.LS_Utils
''' <summary>
''' The routines share the current record through variables such as trData, HeaderRow, MatlRow and
''' the current field values rather than through parameters, so each must run while those variables
''' point at the intended rows.
''' </summary>
Public Class TransactionBackReferenceEdit
    Inherits TransactionRulesBase
    'Variables and Structures
    Private BackReferenceTable As DataTable 'Table with references that other transactions will be compared against, when using chains.
    Private BackReferenceCategory As String
    Private BackReferenceActualCategory As String

#Region "Backreference"
    '<CALL NAME="BackReference" INPUT="Request.Queries.Query(Q).TriggerRow, trData, ProcessPeriod" OUTPUT="trData" />
    Public Sub BackReference(ByRef Data As DataSet)
        ' Drives the whole check. For each series, each open header and each line under it, it
        ' decides whether the version group has obligation material, feeds TotMaterials, and
        ' routes the line to one back-reference routine. Its visible effect is the error rows
        ' added to Data and the rebuilt TotMaterialTable.
        Try
            Dim ProcessOblig As Boolean
            Dim ProcessName As StringBuilder = New StringBuilder(1330)
            Dim OblProcess As Boolean
            Dim changeDigit As String
            Dim colCollection As DataColumnCollection

            ProcessOblig = False
            OblProcess = False
            ' trData ends up referring to the caller's Data, so every error row logged below is
            ' added to the caller's DataSet itself.
            trData = New DataSet
            trData = Data


            ' TotMaterialTable is recreated on every call, so totals never carry over from an
            ' earlier run; its column order must match the object array that TotMaterials adds.
            TotMaterialTable = New DataTable()
            colCollection = TotMaterialTable.Columns
            colCollection.Add("VersionID", Type.GetType("System.Int32"))
            colCollection.Add("ProcessID", Type.GetType("System.String"))
            colCollection.Add("OblLineNumber", Type.GetType("System.Int32"))
            colCollection.Add("GenericMaterialType", Type.GetType("System.String"))
            colCollection.Add("Historical", Type.GetType("System.String"))
            colCollection.Add("Elem", Type.GetType("System.Decimal"))
            colCollection.Add("Iso", Type.GetType("System.Decimal"))
            colCollection.Add("OblElem", Type.GetType("System.Decimal"))
            colCollection.Add("OblIso", Type.GetType("System.Decimal"))

            colCollection = Nothing
            ' HeaderRow and MatlRow are the same variables that BackReferenceCheck and
            ' ValidBackRecerenceLineNumber read, so those routines see the row these loops are
            ' currently on.
            For Each TsRow In trData.Tables("TRANSFERSERIES").Rows
                ' When the series changes, the cached version list and the obligation flag are
                ' cleared so they are rebuilt from the new series' headers.
                If SeriesID <> CInt(TsRow.Item("SeriesID")) Then
                    ProcessOblig = False
                    ProcessName.Remove(0, ProcessName.Length)
                End If
                SetTransferValues()
                ' Only headers that are not historical, and whose process period and transaction
                ' are both open, are validated, in version order.
                For Each HeaderRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & " And Historical = 'F' And ProcessPeriodClosed = 0 And TransactionClosed = 0", "SeriesID, VersionID")
                    SetheaderValues()
                    ' ProcessName caches a comma-separated list of VersionIDs, for example "12,
                    ' 15", for an IN filter. It is rebuilt only when it is empty or when the
                    ' current VersionID text does not occur in it, so consecutive headers of the
                    ' same group reuse it.
                    If ProcessName.Length = 0 Or ProcessName.ToString.IndexOf(VersionID.ToString) = -1 Then
                        ProcessOblig = False
                        ProcessName.Remove(0, ProcessName.Length)
                        ' Collects the series' versions in the same action-code group as the
                        ' current header. For ActionCode "A", "A,C".IndexOf gives 0 and the filter
                        ' reads ActionCode IN ('A','C'). For "D" it gives -1 and the filter
                        ' becomes ActionCode NOT IN ('A','C').
                        For Each ProcessList As DataRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & " And ActionCode " & CStr(IIf("A,C".IndexOf(ActionCode) = -1, "NOT ", "")) & "IN ('A','C')", "SeriesID, VersionID")
                            If ProcessName.Length = 0 Then
                                ProcessName.Append(ProcessList.Item("VersionID").ToString)
                            Else
                                ProcessName.Append(", " & ProcessList.Item("VersionID").ToString)
                            End If
                        Next
                    End If
                    ' Whether any version in the list has obligation material is checked once per
                    ' cached list. ProcessOblig stays true until the list is rebuilt. An empty
                    ' result clears the list, so the next header rebuilds and retests it.
                    If ProcessName.Length > 0 And ProcessOblig = False Then
                        If trData.Tables("TransactionObligationMaterial").Select("VersionID IN (" & ProcessName.ToString() & ")", "VersionID, LineNumber").Length > 0 Then
                            ProcessOblig = True
                        Else
                            ProcessOblig = False
                            ProcessName.Remove(0, ProcessName.Length)
                        End If
                    End If

                    ' Split keeps only the generated-data marker S; every other value, including
                    ' G, becomes blank. D_ActionCode and MIP_ActionCode match it against
                    ' GeneratedData on referenced headers.
                    If GeneratedData = "S" Then
                        Split = "S"
                    Else
                        Split = ""
                    End If
                    ' Rows are sorted by ProcessID descending and the loop is left after the first
                    ' row, so SetProcessValues and the 1700/1701 test run only for the version's
                    ' highest ProcessID.
                    For Each ProRow In trData.Tables("TRANSACTIONPROCESS").Select("VersionID = " & VersionID.ToString, "VersionID, ProcessID Desc")
                        SetProcessValues()
                        OblProcess = False
                        ' OblProcess becomes true when that process already carries error 1700 or
                        ' 1701.
                        If trData.Tables("TransactionProcessDetail").Select("ProcessID = " & ProRow.Item("ProcessID").ToString & " And ErrorID in (1700,1701)").Length > 0 Then OblProcess = True
                        Exit For
                    Next

                    'we should not validate Backreferences in an error record
                    If OblProcess = False Then
                        ' Lines are walked only when GeneratedDetailLines is blank; otherwise
                        ' neither back-reference checks nor totals run for this header.
                        If GeneratedDetailLines = "" Then

                            ' Material, element and isotope rows are nested, so the checks below
                            ' run once per isotope row. Repeat logging for the same line is
                            ' absorbed by LogBackReferenceDetailError, which skips an error
                            ' already present for that process and line.
                            For Each MatlRow In trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & HeaderRow("VersionID").ToString(), "VersionID, LineNumber")
                                SetMatlValues()
                                For Each ElemRow In trData.Tables("TRANSACTIONELEMENT").Select("MaterialID = " & MatlRow("MaterialID").ToString(), "MaterialID, ElementID")
                                    SetElemValues()
                                    For Each IsoRow In trData.Tables("TRANSACTIONISOTOPE").Select("ElementID = " & ElemRow("ElementID").ToString(), "ElementID, IsotopeID")
                                        SetIsoValues()

                                        ' Material weights are totalled only for version groups
                                        ' with obligation material and action codes outside M, C,
                                        ' D, X, Y and R. PadRight(1) turns an empty code into a
                                        ' space, which is not in the list, so a blank code is
                                        ' totalled. For "C", IndexOf returns 1 and the row is
                                        ' skipped.
                                        If ProcessOblig = True AndAlso ("MCDXYR".IndexOf(ActionCode.PadRight(1)) = -1) Then
                                            TotMaterials(ProcessID, 0, ElementWeight, IsotopeWeight, 0, 0)
                                        End If

                                        'Process Records only when the changedigit is defined
                                        If BackReferenceChangeDigit.Length <> 0 Then
                                            ' A blank CorrectionNumber is treated as change digit
                                            ' 0, so an uncorrected record with
                                            ' BackReferenceChangeDigit "0" goes to ShouldBe.
                                            If CorrectionNumber = "" Then
                                                changeDigit = "0"
                                            Else
                                                changeDigit = CorrectionNumber
                                            End If
                                            ' Select Case True takes the first case whose
                                            ' condition holds, and every case requires blank
                                            ' GeneratedData. Equal digits go to ShouldBe whatever
                                            ' the action code. Otherwise C, D and codes found in
                                            ' "MIP" each have their own routine, and other codes
                                            ' are left unchecked. Example: CorrectionNumber "2",
                                            ' BackReferenceChangeDigit "1" and ActionCode "D" go
                                            ' to D_ActionCode.
                                            Select Case True
                                                Case (BackReferenceChangeDigit = changeDigit) And (GeneratedData.Trim.Length = 0)
                                                    ShouldBe()
                                                Case BackReferenceChangeDigit <> changeDigit And ActionCode = "C" And (GeneratedData.Trim.Length = 0)
                                                    ShipperCorrection()
                                                Case (BackReferenceChangeDigit <> changeDigit) And ActionCode = "D" And (GeneratedData.Trim.Length = 0)
                                                    D_ActionCode()
                                                Case (BackReferenceChangeDigit <> changeDigit) And "MIP".IndexOf(ActionCode) <> -1 And GeneratedData.Trim.Length = 0
                                                    MIP_ActionCode()
                                                Case Else
                                                    ' The rest of the records which do not fall into the category of record processing.
                                            End Select
                                        End If
                                    Next IsoRow
                                Next ElemRow
                            Next MatlRow
                            ' Obligation lines of the same header are walked separately. Their
                            ' weights go into the Obl columns of TotMaterialTable together with
                            ' the obligation line number, while the material rows above pass zero
                            ' there.
                            For Each oblMatlRow In trData.Tables("TransactionObligationMaterial").Select("VersionID = " & HeaderRow.Item("VersionID").ToString(), "VersionID, LineNumber")
                                SetOblMatlValues()
                                For Each oblElemRow In trData.Tables("TransactionObligationElement").Select("ObligationID = " & oblMatlRow.Item("ObligationID").ToString(), "ElementID")
                                    SetOblElemValues()
                                    For Each oblIsoRow In trData.Tables("TransactionObligationIsotope").Select("ElementID = " & oblElemRow.Item("ElementID").ToString(), "IsotopeID")
                                        SetOblIsoValues()

                                        ' Obligations whose CountryOfObligation is WR are not
                                        ' totalled, and the same action-code exclusion as on the
                                        ' material side applies.
                                        If CountryOfObligation <> "WR" AndAlso ("MCDXYR".IndexOf(ActionCode.PadRight(1)) = -1) Then TotMaterials(ProcessID, OblLineNumber, 0, 0, OblElementWeight, OblIsotopeWeight)
                                    Next oblIsoRow
                                Next oblElemRow
                            Next oblMatlRow
                        End If

                    End If
                Next
            Next
        Catch ex As CyviLio.Obj
            ' An CyviLio only gains this routing step before being rethrown. Any other
            ' exception is wrapped with the method name and its message. Every method below ends
            ' with the same pattern.
            ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Dim o As CyviLio.Obj = New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "Backreference Error:  ", ex.Message)
            Throw o
        End Try
    End Sub

    '<SUB NAME="ShouldBe" INPUT="" OUTPUT="trData" MODULE="Backreference" DATE="98/04/06" VERSION="1.0">
    '<CALL NAME="SetTransferValues" DATE="97/12/2" VERSION="1.0" INPUT="Request.Queries.Query(0).TriggerRow, trData" OUTPUT="trData"></CALL>
    '<FUNCTIONAL_DETAILS>This project is based on the IMWS requirement.  The detailed design is included in the IMWS.
    '</FUNCTIONAL_DETAILS>
    Private Sub ShouldBe()
        'used for processing records with changedigit = '0'
        Try
            ' Handles a line whose back-reference change digit equals its own change digit. It
            ' looks for conflicting references in headers carrying that correction number, locates
            ' the referenced header by series, correction number and action code, and validates
            ' the back-reference line number. It then reads the referenced line's own
            ' back-reference fields, logs 477 to 482 and 527 where they conflict, and finally runs
            ' DuplicateReferenceCheck.
            Dim elementBackref As Boolean = False
            Dim backreferenceversionId As Integer = 0
            Dim BackReferenceversionNumber As String = Nothing
            Dim foundBackReferenceChangeDigit As String = Nothing
            Dim foundBackReferenceLineNumber As Integer = 0
            Dim NotFoundDuplicates As Boolean = False 'To ignore defaulting of zero's.

            ' Searches headers in the series with the same action code whose CorrectionNumber
            ' equals BackReferenceChangeDigit, for material lines that carry the same
            ' back-reference pair as the current line.
            For Each hrow As DataRow In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = '" & ActionCode & "' And CorrectionNumber = '" & BackReferenceChangeDigit & "'", "SeriesID, VersionID")
                For Each mrow As DataRow In trData.Tables("TransactionMaterial").Select("VersionID = " & hrow.Item("VersionID").ToString & " And BackReferenceChangeDigit = '" & BackReferenceChangeDigit & "' And BackReferenceLineNumber = '" & BackReferenceLineNumber & "'")
                    ' Error 477 is logged when, inside such a version, a line whose LineNumber
                    ' differs from the current one also carries that pair. Exit For stops scanning
                    ' that version's materials after the first hit.
                    If trData.Tables("TransactionMaterial").Select("VersionID = " & hrow.Item("VersionID").ToString & " And LineNumber <> " & LineNumber.ToString & " And BackReferenceChangeDigit = '" & mrow.Item("BackReferenceChangeDigit").ToString & "' And BackReferenceLineNumber = '" & mrow.Item("BackReferenceLineNumber").ToString & "'").Length > 0 Then
                        LogBackReferenceDetailError(trData, "TRANSACTIONPROCESSDETAIL", ProcessID, 477, LineNumber, MaterialID)
                        Exit For
                    End If
                Next
                ' For each matching header's series, 527 is logged when the series' receiver is
                ' RDLB and the current shipper starts with D, or when its shipper is RDLB and the
                ' current receiver starts with D.
                For Each seriesRow As DataRow In trData.Tables("TransferSeries").Select("SeriesID = " & hrow.Item("SeriesID").ToString())
                    If (((seriesRow.Item("ReceiverRIS").ToString = "RDLB") AndAlso (ShipperRIS.Substring(0, 1) = "D")) OrElse ((seriesRow.Item("ShipperRIS").ToString = "RDLB") AndAlso (ReceiverRIS.Substring(0, 1) = "D"))) Then
                        LogBackReferenceDetailError(trData, "TRANSACTIONPROCESSDETAIL", ProcessID, 527, LineNumber, MaterialID)
                    End If
                Next
            Next
            ' Original records store a blank CorrectionNumber, so a digit of "0" is searched as ''
            ' and any other digit as itself; for "3" the filter reads CorrectionNumber = '3'.
            If trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And CorrectionNumber = '" & CStr(IIf(BackReferenceChangeDigit = "0", "", BackReferenceChangeDigit)) & "' And ActionCode = '" & ActionCode & "'").Length > 0 Then
                ' When several headers match, the first row that Select returns supplies both the
                ' VersionID and the CorrectionNumber used below.
                backreferenceversionId = CInt((trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And CorrectionNumber = '" & CStr(IIf(BackReferenceChangeDigit = "0", "", BackReferenceChangeDigit)) & "' And ActionCode = '" & ActionCode & "'")(0)("VersionID")))
                BackReferenceversionNumber = CStr(trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And CorrectionNumber = '" & CStr(IIf(BackReferenceChangeDigit = "0", "", BackReferenceChangeDigit)) & "' And ActionCode = '" & ActionCode & "'")(0)("CorrectionNumber"))
                ' Holds the highest character index of the back-reference line number, so "12"
                ' scans positions 0 and 1; an empty string gives -1 and the loop body does not
                ' run.
                Dim BackrefenceLineNumbervalue As Integer = BackReferenceLineNumber.Length - 1

                For i As Integer = 0 To BackrefenceLineNumbervalue
                    ' Any letter in the line number logs 478, marks the number unusable through
                    ' elementBackref, and sets foundBackReferenceLineNumber to -1 so the 480 test
                    ' below cannot fire.
                    If Char.IsLetter(Char.Parse(BackReferenceLineNumber.Substring(i, 1))) Then
                        LogBackReferenceDetailError(trData, "TRANSACTIONPROCESSDETAIL", ProcessID, 478, LineNumber, MaterialID)
                        foundBackReferenceLineNumber = -1
                        elementBackref = True
                        Exit For
                    End If
                Next
                ' A blank or all-space line number contains no letters, so it is caught here
                ' instead, with the same result as a letter.
                If BackReferenceLineNumber.Trim = "" Then
                    LogBackReferenceDetailError(trData, "TRANSACTIONPROCESSDETAIL", ProcessID, 478, LineNumber, MaterialID)
                    foundBackReferenceLineNumber = -1
                    elementBackref = True
                End If

                If elementBackref = False Then
                    ' The line number text goes into the filter unquoted, so only digit strings
                    ' reach this point; 478 is logged when the referenced version has no line with
                    ' that number.
                    If trData.Tables("TransactionMaterial").Select("VersionID = " & backreferenceversionId.ToString & " and linenumber = " & BackReferenceLineNumber).Length = 0 Then
                        LogBackReferenceDetailError(trData, "TRANSACTIONPROCESSDETAIL", ProcessID, 478, LineNumber, MaterialID)
                    Else
                        ' Reads the referenced line's own BackReferenceChangeDigit and
                        ' BackReferenceLineNumber; a line number that CInt cannot convert, such as
                        ' a blank, becomes -1.
                        foundBackReferenceChangeDigit = CStr(trData.Tables("TransactionMaterial").Select("VersionID = " & backreferenceversionId.ToString & " and LineNumber = " & BackReferenceLineNumber)(0)("BackReferenceChangeDigit"))
                        Try
                            foundBackReferenceLineNumber = CInt(trData.Tables("TransactionMaterial").Select("VersionID = " & backreferenceversionId.ToString & " and LineNumber = " & BackReferenceLineNumber)(0)("BackReferenceLineNumber"))
                        Catch ex As Exception
                            foundBackReferenceLineNumber = -1
                        End Try
                        ' 479 is logged when the referenced line's back-reference change digit
                        ' equals the correction number of the version that line belongs to.
                        If BackReferenceversionNumber = foundBackReferenceChangeDigit Then
                            LogBackReferenceDetailError(trData, "TRANSACTIONPROCESSDETAIL", ProcessID, 479, LineNumber, MaterialID)
                        End If
                    End If
                End If
            End If

            If (foundBackReferenceChangeDigit = "0" And foundBackReferenceLineNumber = 0) Then
                LogBackReferenceDetailError(trData, "TRANSACTIONPROCESSDETAIL", ProcessID, 480, LineNumber, MaterialID)
            End If
            ' A negative element or isotope weight logs 481 or 482, but only for process periods
            ' after 198701.
            If ProcessPeriod > 198701 Then
                If ElementWeight < 0 Then LogBackReferenceDetailError(trData, "TRANSACTIONPROCESSDETAIL", ProcessID, 481, LineNumber, MaterialID)
                If IsotopeWeight < 0 Then LogBackReferenceDetailError(trData, "TRANSACTIONPROCESSDETAIL", ProcessID, 482, LineNumber, MaterialID)
            End If
            ' Check for Duplicates of the backreference, since you cannot back reference the same transaction more than once.
            DuplicateReferenceCheck()

        Catch ex As CyviLio.Obj
            ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Dim o As CyviLio.Obj = New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "Backreference ShouldBe Error:  ", ex.Message)
            Throw o
        End Try
    End Sub
    Private Sub ElementShouldBe()
        'This procedure will process I,C,D,M,P action codes for element values.
        If (ProcessPeriod > 198701 And ElementWeight < 0) And ("C,D,M,I,P".IndexOf(ActionCode) <> -1) Then LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 481, LineNumber, MaterialID)
        For Each IsoRow In trData.Tables("TRANSACTIONISOTOPE").Select("ElementID = " & ElementID.ToString, "ElementID, IsotopeID")
            SetIsoValues()
            IsotopeShouldBe()
        Next
    End Sub
    ''' <summary>
    ''' Applies the same negative-weight rule as ElementShouldBe, to the current isotope weight with
    ''' error 482.
    ''' </summary>
    Private Sub IsotopeShouldBe()
        'This procedure will process I,C,D,M,P action codes for Isotope values.
        If (ProcessPeriod > 198701 And IsotopeWeight < 0) And ("C,D,M,I,P".IndexOf(ActionCode) <> -1) Then LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 482, LineNumber, MaterialID)
    End Sub
    '<SUB NAME="ShipperCorrection" INPUT="trData" OUTPUT="No Output" MODULE="Backreference" DATE="98/10/21" VERSION="4.3">
    '<CALL NAME="SetTransferValues" DATE="97/12/2" VERSION="1.0" INPUT="Request.Queries.Query(0).TriggerRow, trData" OUTPUT="trData"></CALL>
    '<CALL NAME="SetMatlValues" DATE="97/12/2" VERSION="1.0" INPUT="Request.Queries.Query(0).MaterialRow, trData" OUTPUT="trData"></CALL>
    '<CALL NAME="SetElemValues" DATE="97/12/2" VERSION="1.0" INPUT="Request.Queries.Query(0).ElementRow, trData" OUTPUT="trData"></CALL>
    '<CALL NAME="SetIsoValues" DATE="97/12/2" VERSION="1.0" INPUT="Request.Queries.Query(0).IsotopeRow, trData" OUTPUT="trData"></CALL>
    '<CALL NAME="D_ActionCode" DATE="97/12/5">Perform the process for D,L,I,T records also </CALL>
    '<FUNCTIONAL_DETAILS>This project is based on the IMWS requirement.  The detailed design
    'walkthrough is included in the IMWS.
    'Properly set the LineNumber, BackReferenceChangeDigit and the BackReference LineNumber
    'so we may easily identify the current ChangeDigit (CorrectionNumber)
    'Move from record that is one less changedigit to current or higher identified in the
    'Element, Isotope, material
    '<DATA_ELEMENT_LIST>
    '    <DATA_ELEMENT NAME="BackReferenceLineNumber">
    '        <DESCRIPTION>Line Number of Original Record that is to be backreferenced in this
    '            record.</DESCRIPTION>
    '        <SOURCE>Transaction Evaluator XXXXX </SOURCE>
    '    </DATA_ELEMENT>
    '    <DATA_ELEMENT NAME="BackReferenceChangeDigit">
    '        <DESCRIPTION>Change Digit of Original Record that is to be backreferenced in this
    '            record.</DESCRIPTION>
    '        <SOURCE>Transaction Evaluator XXXXX </SOURCE>
    '    </DATA_ELEMENT>
    '</DATA_ELEMENT_LIST>
    Private Sub ShipperCorrection()
        ' Handles a C record that references a different change digit. It looks for the referenced
        ' line first among headers whose GeneratedData equals the normalised Split value, then
        ' among generated 'G' headers, comparing each hit through BackReferenceCheck. Only hits
        ' from the first set also run DuplicateReferenceCheck. If nothing is found and the record
        ' is not generated, 483 is logged.
        Try
            Dim foundBackRef As Boolean = False
            Dim Splitvalue As String = ""
            Dim LinenumberMatValue As DataRow = Nothing
            Dim Linenumbervalue As Integer
            ' Changes to convert shipper correction as section E spilt record.

            If BackReferenceLineNumber.Trim = "" Then
                Linenumbervalue = 0
            Else
                Try
                    Linenumbervalue = CInt(BackReferenceLineNumber)
                Catch ex As Exception
                    Linenumbervalue = -1
                    BackReferenceLineNumber = "-1"
                End Try
            End If

            ' Normalises Split to blank or S so it can be matched directly against GeneratedData.
            If Trim(Split).Length = 0 Then
                Splitvalue = ""
            Else
                Splitvalue = "S"
            End If

            ' Change digit 0 means the reference points at an original A record, whose
            ' CorrectionNumber is blank.
            If BackReferenceChangeDigit = "0" Then
                For Each hrow As DataRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & " And GeneratedData = '" & Splitvalue & "' And CorrectionNumber =  '' And ActionCode = 'A'", "SeriesID, VersionID")
                    For Each LinenumberMat As DataRow In trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & hrow.Item("VersionID").ToString & " And LineNumber = " & CStr(Linenumbervalue), "VersionID, LineNumber")

                        BackReferenceCheck(hrow, LinenumberMat)
                        'Perform check on duplicate data
                        DuplicateReferenceCheck()
                        foundBackRef = True

                    Next LinenumberMat
                Next hrow
                ' Second pass over generated 'G' headers; both passes run in every case, so a line
                ' present in both sets is compared twice.
                For Each hrow As DataRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & " And GeneratedData = 'G' And CorrectionNumber =  '' And ActionCode = 'A'", "SeriesID, VersionID")
                    For Each linenumberMat As DataRow In trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & hrow.Item("VersionID").ToString & " And LineNumber = " & CStr(Linenumbervalue), "VersionID, LineNumber")
                        BackReferenceCheck(hrow, linenumberMat)
                        foundBackRef = True
                    Next
                Next

                ' The values are joined as text, so only line number "00" with digit "0" passes,
                ' which accepts an all-zero reference as found without any matching line. A line
                ' of "0" gives "00" and does not pass.
                If BackReferenceLineNumber + BackReferenceChangeDigit = "000" Then
                    foundBackRef = True
                End If
            Else
                ' For any other digit, the reference points at an earlier correction with the same
                ' action code, found through a CorrectionNumber equal to the digit.
                For Each hrow As DataRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & " And GeneratedData = '" & Splitvalue & "' And CorrectionNumber =  '" & BackReferenceChangeDigit & "' And ActionCode = '" & ActionCode & "'", "SeriesID, VersionID")
                    For Each linenumberMat As DataRow In trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & hrow.Item("VersionID").ToString & " And LineNumber = " & CStr(Linenumbervalue), "VersionID, LineNumber")
                        BackReferenceCheck(hrow, linenumberMat)
                        DuplicateReferenceCheck()
                        foundBackRef = True
                    Next
                Next

                ' Second pass for a non-zero digit over 'G' headers, again without the duplicate
                ' check.
                For Each hrow As DataRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & " And GeneratedData = 'G' And CorrectionNumber =  '" & BackReferenceChangeDigit & "' And ActionCode = '" & ActionCode & "'", "SeriesID, VersionID")
                    For Each linenumberMat As DataRow In trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & hrow.Item("VersionID").ToString & " And LineNumber = " & CStr(Linenumbervalue), "VersionID, LineNumber")
                        BackReferenceCheck(hrow, linenumberMat)
                        foundBackRef = True
                    Next
                Next

                If BackReferenceLineNumber + BackReferenceChangeDigit = "000" Then
                    foundBackRef = True
                End If
            End If

            ' 483 means no referenced line was found in any pass; records with non-blank
            ' GeneratedData never log it.
            If foundBackRef = False Then
                If String.IsNullOrEmpty(GeneratedData.Trim) = True Then
                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 483, LineNumber, MaterialID)
                End If
            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Dim o As CyviLio.Obj = New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "Backreference ShipperCorrection Error:  ", ex.Message)
            Throw o
        End Try
    End Sub
    '<SUB NAME="D_ActionCode" INPUT="trData" OUTPUT="No Output" MODULE="Backreference" DATE="98/10/21" VERSION="4.3">
    '<CALL NAME="SetTransferValues" DATE="97/12/2" VERSION="1.0" INPUT="Request.Queries.Query(0).TriggerRow, trData" OUTPUT="trData"></CALL>
    '<CALL NAME="SetMatlValues" DATE="97/12/2" VERSION="1.0" INPUT="Request.Queries.Query(0).MaterialRow, trData" OUTPUT="trData"></CALL>
    '<CALL NAME="SetElemValues" DATE="97/12/2" VERSION="1.0" INPUT="Request.Queries.Query(0).ElementRow, trData" OUTPUT="trData"></CALL>
    '<CALL NAME="SetIsoValues" DATE="97/12/2" VERSION="1.0" INPUT="Request.Queries.Query(0).IsotopeRow, trData" OUTPUT="trData"></CALL>
    '<FUNCTIONAL_DETAILS>This project is based on the IMWS requirement.  The detailed design
    'walkthrough is included in the IMWS.
    'Properly set the LineNumber, BackReferenceChangeDigit and the BackReference LineNumber
    'so we may easily identify the current ChangeDigit (CorrectionNumber)
    'Move from record that is one less changedigit to current or higher identified in the
    'Element, Isotope, material
    '<DATA_ELEMENT_LIST>
    '    <DATA_ELEMENT NAME="BackReferenceLineNumber">
    '        <DESCRIPTION>Line Number of Original Record that is to be backreferenced in this
    '            record.</DESCRIPTION>
    '        <SOURCE>Transaction Evaluator  XXXXX </SOURCE>
    '    </DATA_ELEMENT>
    '    <DATA_ELEMENT NAME="BackReferenceChangeDigit">
    '        <DESCRIPTION>Change Digit of Original Record that is to be backreferenced in this
    '            record.</DESCRIPTION>
    '        <SOURCE>Transaction Evaluator  XXXXX </SOURCE>
    '    </DATA_ELEMENT>
    '</DATA_ELEMENT_LIST>
    'Modified for the D/M/P working like the E.
    Private Sub D_ActionCode()
        ' Handles a D record that references a different change digit. For digit 0 it searches
        ' original headers by action code in the order B, E, J, S and stops at the first code that
        ' yields a line. For other digits it searches corrections with the record's own action
        ' code, using blank GeneratedData first and then 'G'. Each hit goes through
        ' BackReferenceCheck. Any hit leads to a duplicate check; with no hit, 483 is logged for
        ' non-generated records.
        Try

            Dim FoundBackRef As Boolean = False
            Dim elementBackRef As Boolean = False
            Dim HeaderRowBR As DataRow = Nothing
            Dim MatlRowBR As DataRow = Nothing
            Dim BackReferenceLineNumberValue As Integer

            ' Uses the same line-number conversion as ShipperCorrection: blank becomes 0,
            ' non-numeric becomes -1, and the shared field is then rewritten as "-1".
            If BackReferenceLineNumber.Trim = "" Then
                BackReferenceLineNumberValue = 0
            Else
                Try
                    BackReferenceLineNumberValue = CInt(BackReferenceLineNumber)
                Catch ex As Exception
                    BackReferenceLineNumberValue = -1
                    BackReferenceLineNumber = "-1"
                End Try
            End If

            'Split records need to backreference the generated record.  Action code E, J & S need to back reference the
            'Original forms.
            If BackReferenceChangeDigit = "0" Then
                ' The existence test picks either the Split header set or the 'G' set. When a
                ' Split header exists but holds no matching line, the 'G' headers are not tried
                ' for this action code.
                If trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = 'B' And CorrectionNumber = '' And GeneratedData = '" & Split & "'", "SeriesID, VersionID").Length <> 0 Then
                    For Each HeaderRowBR In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = 'B' And CorrectionNumber = '' And GeneratedData = '" & Split & "'", "SeriesID, VersionID")
                        For Each MatlRowBR In trData.Tables("TransactionMaterial").Select("VersionID = " & HeaderRowBR.Item("VersionID").ToString & " And LineNumber = " & CStr(BackReferenceLineNumberValue), "VersionID, MaterialID")
                            FoundBackRef = True
                            BackReferenceCheck(HeaderRowBR, MatlRowBR)
                        Next MatlRowBR
                    Next HeaderRowBR
                Else
                    ' Used only when no B header has GeneratedData equal to Split.
                    For Each HeaderRowBR In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = 'B' And CorrectionNumber = '' And GeneratedData = 'G'", "SeriesID, VersionID")
                        For Each MatlRowBR In trData.Tables("TransactionMaterial").Select("VersionID = " & HeaderRowBR.Item("VersionID").ToString & " And LineNumber = " & CStr(BackReferenceLineNumberValue), "VersionID, MaterialID")
                            FoundBackRef = True
                            BackReferenceCheck(HeaderRowBR, MatlRowBR)
                        Next MatlRowBR
                    Next HeaderRowBR
                End If

                ' E headers are searched only when no B reference was found; J and S below follow
                ' the same pattern, each only after every earlier code has failed.
                If FoundBackRef = False Then
                    If trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = 'E' And CorrectionNumber = '' And GeneratedData = '" & Split & "'", "SeriesID, VersionID").Length <> 0 Then
                        For Each HeaderRowBR In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = 'E' And CorrectionNumber = '' And GeneratedData = '" & Split & "'", "SeriesID, VersionID")
                            For Each MatlRowBR In trData.Tables("TransactionMaterial").Select("VersionID = " & HeaderRowBR.Item("VersionID").ToString & " And LineNumber = " & CStr(BackReferenceLineNumberValue), "VersionID, MaterialID")
                                FoundBackRef = True
                                BackReferenceCheck(HeaderRowBR, MatlRowBR)
                            Next MatlRowBR
                        Next HeaderRowBR
                    Else
                        For Each HeaderRowBR In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = 'E' And CorrectionNumber = '' And GeneratedData = 'G'", "SeriesID, VersionID")
                            For Each MatlRowBR In trData.Tables("TransactionMaterial").Select("VersionID = " & HeaderRowBR.Item("VersionID").ToString & " And LineNumber = " & CStr(BackReferenceLineNumberValue), "VersionID, MaterialID")
                                FoundBackRef = True
                                BackReferenceCheck(HeaderRowBR, MatlRowBR)
                            Next MatlRowBR
                        Next HeaderRowBR
                    End If
                End If

                If FoundBackRef = False Then
                    If trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = 'J' And CorrectionNumber = '' And GeneratedData = '" & Split & "'", "SeriesID, VersionID").Length <> 0 Then
                        For Each HeaderRowBR In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = 'J' And CorrectionNumber = '' And GeneratedData = '" & Split & "'", "SeriesID, VersionID")
                            For Each MatlRowBR In trData.Tables("TransactionMaterial").Select("VersionID = " & HeaderRowBR.Item("VersionID").ToString & " And LineNumber = " & CStr(BackReferenceLineNumberValue), "VersionID, MaterialID")
                                FoundBackRef = True
                                BackReferenceCheck(HeaderRowBR, MatlRowBR)
                            Next MatlRowBR
                        Next HeaderRowBR
                    Else
                        For Each HeaderRowBR In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = 'J' And CorrectionNumber = '' And GeneratedData = 'G'", "SeriesID, VersionID")
                            For Each MatlRowBR In trData.Tables("TransactionMaterial").Select("VersionID = " & HeaderRowBR.Item("VersionID").ToString & " And LineNumber = " & CStr(BackReferenceLineNumberValue), "VersionID, MaterialID")
                                FoundBackRef = True
                                BackReferenceCheck(HeaderRowBR, MatlRowBR)
                            Next MatlRowBR
                        Next HeaderRowBR
                    End If
                End If

                If FoundBackRef = False Then
                    If trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = 'S' And CorrectionNumber = '' And GeneratedData = '" & Split & "'", "SeriesID, VersionID").Length <> 0 Then
                        For Each HeaderRowBR In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = 'S' And CorrectionNumber = '' And GeneratedData = '" & Split & "'", "SeriesID, VersionID")
                            For Each MatlRowBR In trData.Tables("TransactionMaterial").Select("VersionID = " & HeaderRowBR.Item("VersionID").ToString & " And LineNumber = " & CStr(BackReferenceLineNumberValue), "VersionID, MaterialID")
                                FoundBackRef = True
                                BackReferenceCheck(HeaderRowBR, MatlRowBR)
                            Next MatlRowBR
                        Next HeaderRowBR
                    Else
                        For Each HeaderRowBR In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = 'S' And CorrectionNumber = '' And GeneratedData = 'G'", "SeriesID, VersionID")
                            For Each MatlRowBR In trData.Tables("TransactionMaterial").Select("VersionID = " & HeaderRowBR.Item("VersionID").ToString & " And LineNumber = " & CStr(BackReferenceLineNumberValue), "VersionID, MaterialID")
                                FoundBackRef = True
                                BackReferenceCheck(HeaderRowBR, MatlRowBR)
                            Next MatlRowBR
                        Next HeaderRowBR
                    End If
                End If

                ' Applies the same all-zero "000" acceptance as ShipperCorrection.
                If BackReferenceLineNumber + BackReferenceChangeDigit = "000" Then
                    FoundBackRef = True
                End If
            Else
                ' Corrections are looked up with blank GeneratedData first, and in the 'G' set
                ' only when that search finds nothing.
                For Each HeaderRowBR In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = '" & ActionCode & "' And CorrectionNumber = '" & BackReferenceChangeDigit & "' And GeneratedData = ''", "SeriesID, VersionID")
                    For Each MatlRowBR In trData.Tables("TransactionMaterial").Select("VersionID = " & HeaderRowBR.Item("VersionID").ToString & " And LineNumber = " & CStr(BackReferenceLineNumberValue), "VersionID, MaterialID")
                        FoundBackRef = True
                        BackReferenceCheck(HeaderRowBR, MatlRowBR)
                    Next MatlRowBR
                Next HeaderRowBR

                If FoundBackRef = False Then
                    For Each HeaderRowBR In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = '" & ActionCode & "' And CorrectionNumber = '" & BackReferenceChangeDigit & "' And GeneratedData = 'G'", "SeriesID, VersionID")
                        For Each MatlRowBR In trData.Tables("TransactionMaterial").Select("VersionID = " & HeaderRowBR.Item("VersionID").ToString & " And LineNumber = " & CStr(BackReferenceLineNumberValue), "VersionID, MaterialID")
                            FoundBackRef = True
                            BackReferenceCheck(HeaderRowBR, MatlRowBR)
                        Next MatlRowBR
                    Next HeaderRowBR
                End If

                If BackReferenceLineNumber + BackReferenceChangeDigit = "000" Then
                    FoundBackRef = True
                End If
            End If

            ' DuplicateReferenceCheck runs once here, after all searches, rather than once per
            ' match as in ShipperCorrection.
            If FoundBackRef = True Then
                DuplicateReferenceCheck()
            Else
                If String.IsNullOrEmpty(GeneratedData.Trim) = True Then
                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 483, LineNumber, MaterialID)
                End If
            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Dim o As CyviLio.Obj = New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "Backreference D_ActionCode Error:  ", ex.Message)
            Throw o
        End Try
    End Sub
    '<SUB NAME="MIP_ActionCode" INPUT="trData" OUTPUT="No Output" MODULE="Backreference" DATE="98/10/21" VERSION="4.3">
    '<CALL NAME="SetTransferValues" DATE="97/12/2" VERSION="1.0" INPUT="Request.Queries.Query(0).TriggerRow, trData" OUTPUT="trData"></CALL>
    '<CALL NAME="SetMatlValues" DATE="97/12/2" VERSION="1.0" INPUT="Request.Queries.Query(0).MaterialRow, trData" OUTPUT="trData"></CALL>
    '<CALL NAME="SetElemValues" DATE="97/12/2" VERSION="1.0" INPUT="Request.Queries.Query(0).ElementRow, trData" OUTPUT="trData"></CALL>
    '<CALL NAME="SetIsoValues" DATE="97/12/2" VERSION="1.0" INPUT="Request.Queries.Query(0).IsotopeRow, trData" OUTPUT="trData"></CALL>
    '<FUNCTIONAL_DETAILS>This project is based on the IMWS requirement.  The detailed design
    'walkthrough is included in the IMWS.
    'Properly set the LineNumber, BackReferenceChangeDigit and the BackReference LineNumber
    'so we may easily identify the current ChangeDigit (CorrectionNumber)
    'Move from record that is one less changedigit to current or higher identified in the
    'Element, Isotope, material
    '<DATA_ELEMENT_LIST>
    '    <DATA_ELEMENT NAME="BackReferenceLineNumber">
    '        <DESCRIPTION>Line Number of Original Record that is to be backreferenced in this
    '            record.</DESCRIPTION>
    '        <SOURCE>Transaction Evaluator XXXXX </SOURCE>
    '    </DATA_ELEMENT>
    '    <DATA_ELEMENT NAME="BackReferenceChangeDigit">
    '        <DESCRIPTION>Change Digit of Original Record that is to be backreferenced in this
    '            record.</DESCRIPTION>
    '        <SOURCE>Transaction Evaluator XXXXX </SOURCE>
    '    </DATA_ELEMENT>
    '</DATA_ELEMENT_LIST>
    Private Sub MIP_ActionCode()
        Try
            Dim FoundBackRef As Boolean = False
            Dim FoundBackRefElement As Boolean = False
            Dim BackReferenceLineNumberValue As Integer
            ' Unlike the C and D routines, this leaves the shared BackReferenceLineNumber
            ' unchanged when conversion fails.
            Try
                BackReferenceLineNumberValue = CInt(BackReferenceLineNumber)
            Catch ex As Exception
                BackReferenceLineNumberValue = -1
            End Try

            'Split records need to backreference the generated record.  Action code E, J & S need to back reference the
            'Original forms.
            If trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = '" & ActionCode & "' And CorrectionNumber = '" & CStr(IIf(BackReferenceChangeDigit = "0", "", BackReferenceChangeDigit)) & "' And GeneratedData = '" & Split & "'", "Seriesid, VersionID").Length <> 0 Then
                For Each hrow As DataRow In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = '" & ActionCode & "' And CorrectionNumber = '" & CStr(IIf(BackReferenceChangeDigit = "0", "", BackReferenceChangeDigit)) & "' And GeneratedData = '" & Split & "'", "Seriesid, VersionID")
                    ' A back-reference line of 0 drops the LineNumber filter, so every line of the
                    ' referenced version is compared. A blank or non-numeric line number becomes
                    ' -1, so no line matches and 483 is logged for non-generated records.
                    For Each mrow As DataRow In trData.Tables("TransactionMaterial").Select("VersionID = " & hrow.Item("VersionID").ToString() & CStr(IIf(BackReferenceLineNumberValue = 0, "", " And LineNumber = " & CStr(BackReferenceLineNumberValue))), "VersionID, MaterialID")
                        FoundBackRef = True
                        BackReferenceCheck(hrow, mrow)
                    Next mrow
                Next hrow
            Else
                ' Only the header set changes here; the line filter is built the same way as in
                ' the first branch.
                For Each hrow As DataRow In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = '" & ActionCode & "' And CorrectionNumber = '" & CStr(IIf(BackReferenceChangeDigit = "0", "", BackReferenceChangeDigit)) & "' And GeneratedData = 'G'", "Seriesid, VersionID")
                    For Each mrow As DataRow In trData.Tables("TransactionMaterial").Select("VersionID = " & hrow.Item("VersionID").ToString() & CStr(IIf(BackReferenceLineNumberValue = 0, "", " And LineNumber = " & CStr(BackReferenceLineNumberValue))), "VersionID, MaterialID")
                        FoundBackRef = True
                        BackReferenceCheck(hrow, mrow)
                    Next
                Next
            End If

            If FoundBackRef = True Then
                DuplicateReferenceCheck()
            Else
                If String.IsNullOrEmpty(GeneratedData.Trim) = True Then
                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 483, LineNumber, MaterialID)
                End If
            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Dim o As CyviLio.Obj = New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "Backreference MIP_ActionCode Error:  ", ex.Message)
            Throw o
        End Try
    End Sub

    '<SUB NAME="DuplicateReferenceCheck" INPUT="" OUTPUT="trData" MODULE="Backreference" DATE="98/04/06" VERSION="1.0">
    '<FUNCTIONAL_DETAILS>This project is based on the IMWS requirement.  The detailed design is included in the IMWS.
    ' Purpose: Inorder to catch duplicate errors and generate error for duplicate backreferences.
    '</FUNCTIONAL_DETAILS>
    Private Sub DuplicateReferenceCheck()
        Try
            ' Below condition is to ignore the case when backreferencechangedigit is zero and backreferencelinenumber is default as 00 is the case of backreference folder which should be checked for duplicate defined.
            If (BackReferenceChangeDigit = "0" And BackReferenceLineNumber = "00") Then

            Else
                ' 597 is logged when more than one non-generated line in the series with the same
                ' action code carries the current back-reference pair. The current line normally
                ' matches its own pair, so a count of 2 means one other line references the same
                ' target.
                Dim BackReferenceIDCount As Integer = DuplicateBackReference()
                If BackReferenceIDCount > 1 Then LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 597, LineNumber, MaterialID)
            End If
        Catch ex As CyviLio.Obj
            ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Dim o As CyviLio.Obj = New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "Backreference DuplicateReferenceCheck Error:  ", ex.Message)
            Throw o
        End Try
    End Sub

    '<SUB NAME="BackReferenceCheck" INPUT="HeaderRow Variable, MaterialRow Varible" OUTPUT="trData" MODULE="Backreference" DATE="98/04/06" VERSION="1.0">
    '<FUNCTIONAL_DETAILS>This project is based on the IMWS requirement.  The detailed design is included in the IMWS.
    '</FUNCTIONAL_DETAILS>
    Private Sub BackReferenceCheck(ByVal HeaderRefRow As DataRow, ByVal MaterialRefRow As DataRow)
        ' Compares the current record against a referenced header and material row. Header
        ' mismatches (484 to 490 and 492) are logged once per process through
        ' HeaderErrorNotLogged, and material mismatches (497 to 517 and 527) once per process and
        ' line. Quantities are expected to be the negation of the referenced ones, so a reversal
        ' of 5 items must show -5.
        Dim NumberofItemsBase As Integer

        ' Nothing is compared when the back-reference line number is blank, or when it equals the
        ' LineNumber of MatlRow.
        If BackReferenceLineNumber.Trim() <> "" Then
            If CInt(BackReferenceLineNumber) <> GetIntValue(MatlRow, "LineNumber") Then
                If TiCode <> HeaderRefRow.Item("TICODE").ToString And HeaderErrorNotLogged(484) Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 484)
                End If

                If ForAccount <> HeaderRefRow.Item("ForAccount").ToString And HeaderErrorNotLogged(485) Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 485)
                End If

                If ToAccount <> HeaderRefRow.Item("ToAccount").ToString And HeaderErrorNotLogged(486) Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 486)
                End If

                If TransferAuthority <> HeaderRefRow.Item("TransferAuthority").ToString And HeaderErrorNotLogged(487) Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 487)
                End If

                If TransferAuthorityTo <> HeaderRefRow.Item("TransferAuthorityTo").ToString And HeaderErrorNotLogged(488) Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 488)
                End If

                ' SpecialIAEACode is compared for every referenced header after period 199103. For
                ' exactly 199103 it is compared only when the relevant RIS passes the letter test
                ' below, and earlier periods skip it.
                If CInt(HeaderRefRow.Item("ProcessPeriod")) > 199103 Then
                    If SpecialIAEACode <> HeaderRefRow.Item("SpecialIAEACode").ToString And HeaderErrorNotLogged(489) Then
                        LogHeaderError(trData, ProcessDetailTable, ProcessID, 489)
                    End If
                ElseIf CInt(HeaderRefRow.Item("ProcessPeriod")) = 199103 Then
                    ' TransactionType 1 tests ShipperRIS and type 2 tests ReceiverRIS. The check
                    ' applies when the first letter is X, Y or Z, or when it is V and the third
                    ' character sorts at or after L. Example: type 1 with ShipperRIS starting with
                    ' "X" compares the code.
                    If (TransactionType = 1 AndAlso ("XYZ".IndexOf(ShipperRIS.Substring(0, 1)) <> -1 OrElse (ShipperRIS.Substring(0, 1) = "V" AndAlso ShipperRIS.Substring(2, 1) >= "L" AndAlso ShipperRIS.Substring(0, 1) <= "Z"))) OrElse _
                       (TransactionType = 2 AndAlso ("XYZ".IndexOf(ReceiverRIS.Substring(0, 1)) <> -1 OrElse (ReceiverRIS.Substring(0, 1) = "V" AndAlso ReceiverRIS.Substring(2, 1) >= "L" AndAlso ReceiverRIS.Substring(0, 1) <= "Z"))) Then
                        If SpecialIAEACode <> HeaderRefRow.Item("SpecialIAEACode").ToString And HeaderErrorNotLogged(489) Then
                            LogHeaderError(trData, ProcessDetailTable, ProcessID, 489)
                        End If
                    End If
                End If

                ' 490 is logged when the current activity date is earlier than the referenced
                ' header's.
                If ActivityDate < CDate(HeaderRefRow.Item("ActivityDate")) And HeaderErrorNotLogged(490) Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 490)
                End If


                If LicenseNumber.Trim <> HeaderRefRow.Item("LicenseNumber").ToString.Trim And HeaderErrorNotLogged(492) Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 492)
                End If

                If NRCCode.Trim <> MaterialRefRow.Item("NRCCode").ToString.Trim Then
                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 497, LineNumber, MaterialID)
                End If

                ' Batch numbers are compared ignoring case and surrounding spaces, while the other
                ' text fields are only trimmed.
                If BatchNumber.Trim.ToUpper <> MaterialRefRow.Item("BatchNumber").ToString.Trim.ToUpper Then
                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 498, LineNumber, MaterialID)
                End If

                NumberofItemsBase = 0
                ' A null NumberOfItems on the referenced line counts as 0, so a current count of 0
                ' matches it. Otherwise the current count must be its negation, for example -5
                ' against 5.
                If Not MaterialRefRow.Item("NumberOfItems").Equals(System.DBNull.Value) Then NumberofItemsBase = CInt(MaterialRefRow.Item("NumberOfItems"))
                If NumberofItems * -1 <> NumberofItemsBase Then
                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 499, LineNumber, MaterialID)
                End If

                If CompCode.Trim <> MaterialRefRow.Item("CompCode").ToString.Trim Then
                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 501, LineNumber, MaterialID)
                End If

                If Project.Trim <> MaterialRefRow.Item("Project").ToString.Trim Then
                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 502, LineNumber, MaterialID)
                End If

                ' Xcprod_code is compared untrimmed, and only for process periods before 198610.
                If ProcessPeriod < 198610 Then
                    If XCProd_Code <> MaterialRefRow.Item("Xcprod_code").ToString Then
                        LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 503, LineNumber, MaterialID)
                    End If
                End If


                If OwnerCode.Trim <> MaterialRefRow.Item("OwnerCode").ToString.Trim Then
                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 504, LineNumber, MaterialID)
                End If

                If XCCCN.Trim <> MaterialRefRow.Item("xcccn").ToString.Trim Then
                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 505, LineNumber, MaterialID)
                End If

                If KeyMeasurementPoint.Trim <> MaterialRefRow.Item("KeyMeasurementPoint").ToString.Trim Then
                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 506, LineNumber, MaterialID)
                End If

                If MeasurementBasis.Trim <> MaterialRefRow.Item("MeasurementBasis").ToString.Trim Then
                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 507, LineNumber, MaterialID)
                End If

                If OtherKeyMeasurementPoint.Trim <> MaterialRefRow.Item("OtherKeyMeasurementPoint").ToString.Trim Then
                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 508, LineNumber, MaterialID)
                End If

                If MeasurementMethod.Trim <> MaterialRefRow.Item("Measurementmethod").ToString.Trim Then
                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 509, LineNumber, MaterialID)
                End If

                If Xcvtaoc.Trim <> MaterialRefRow.Item("Xcvtaoc").ToString.Trim Then
                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 510, LineNumber, MaterialID)
                End If
                If ToCompCode.Trim <> MaterialRefRow.Item("ToCompCode").ToString.Trim Then
                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 516, LineNumber, MaterialID)
                End If

                If ToProject.Trim <> MaterialRefRow.Item("ToProject").ToString.Trim Then
                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 517, LineNumber, MaterialID)
                End If

                ' 527 here depends only on the current record's own shipper and receiver, not on
                ' the referenced row.
                If ShipperRIS = "RDLB" And ReceiverRIS.Substring(0, 1) = "D" Then
                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 527, LineNumber, MaterialID)
                ElseIf ShipperRIS.Substring(0, 1) = "D" And ReceiverRIS = "RDLB" Then
                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 527, LineNumber, MaterialID)
                End If

                ' Element and isotope mirror checks run only when the current item count or a
                ' current weight is negative and the action code is not M. Every element and
                ' isotope row of the referenced material is compared with the single current
                ' element and isotope values, so a material with two elements is tested twice
                ' against the same current weight.
                If (Math.Sign(NumberofItems) = -1 OrElse Math.Sign(ElementWeight) = -1 OrElse Math.Sign(IsotopeWeight) = -1) AndAlso ActionCode <> "M" Then
                    For Each ElemRefRow As DataRow In trData.Tables("TransactionElement").Select("MaterialID = " & MaterialRefRow.Item("MaterialID").ToString, "ElementID")
                        With ElemRefRow
                            If ElementWeight * -1 <> CDec(.Item("ElementWeight")) Then
                                LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 511, LineNumber, MaterialID)
                            End If


                            If ElementLOE * -1 <> CInt(.Item("ElementLOE")) Then
                                LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 513, LineNumber, MaterialID)
                            End If
                        End With

                        For Each IsoRefRow As DataRow In trData.Tables("TransactionIsotope").Select("ElementID = " & ElemRefRow.Item("ElementID").ToString, "IsotopeID")
                            With IsoRefRow
                                If IsotopeWeight * -1 <> CDec(.Item("IsotopeWeight")) Then
                                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 512, LineNumber, MaterialID)
                                End If

                                If IsotopeLOE * -1 <> CInt(.Item("IsotopeLOE")) Then
                                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 514, LineNumber, MaterialID)
                                End If

                                ' Percentages are not negated: the current value must equal the
                                ' absolute referenced percent, so 3.5 matches either 3.5 or -3.5.
                                If IsotopeWeightPercent <> Math.Abs(CDec(.Item("IsotopeWeightPercent"))) Then
                                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 515, LineNumber, MaterialID)
                                End If

                                'material checks 
                                If GenericMaterialType <> GenericMaterialType(.Item("MaterialType").ToString) Then
                                    LogBackReferenceDetailError(trData, ProcessDetailTable, ProcessID, 500, LineNumber, MaterialID)
                                End If
                            End With
                        Next IsoRefRow
                    Next ElemRefRow
                End If
            End If
        End If
    End Sub
    'HeaderErrorNotLogged() This function returns True/False In order to determine if we need to 
    'Invoke the LogBackReferenceError to log the current header error or not...
    '<SUB NAME="HeaderErrorNotLogged" INPUT="Transaction Data Set, Error ID" OUTPUT="True/False" MODULE="Backreference" VERSION="4.3">
    '<FUNCTIONAL_DETAILS>This project is based on the IMWS requirement.  The detailed design is included in the IMWS.
    '</FUNCTIONAL_DETAILS>
    Private Function HeaderErrorNotLogged(ByVal ErrorID As Integer) As Boolean
        ' Header errors are deduplicated on ProcessID and ErrorID only, whereas detail errors also
        ' key on LineNumber, so a header error appears once per process however many lines
        ' mismatch.
        If trData.Tables(ProcessDetailTable).Select("ProcessID = " & ProcessID.ToString & " And ErrorID = " & ErrorID.ToString).Length <> 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    '<SUB NAME="LogBackReferenceDetailError" INPUT="ProcessID, VersionID, MaterialID, IsotopeID, etc." OUTPUT="Error Record added to table" MODULE="Backreference" DATE="98/10/21" VERSION="4.3">
    'LogBackReferenceDetailError() This Sub, logs the error only if it was not previously logged for that record.
    '<SUB NAME="LogBackReferenceError" INPUT="Transaction Data Set, ProccessID, VersionID, ErrorID, ElementID, IsotopeID" OUTPUT="Transaction Data Set" MODULE="Backreference" VERSION="4.3">
    '<FUNCTIONAL_DETAILS>This project is based on the IMWS requirement.  The detailed design is included in the IMWS.
    '</FUNCTIONAL_DETAILS>
    Private Sub LogBackReferenceDetailError(ByVal trData As DataSet, ByVal ProcessDetailTable As String, ByVal ProcessID As Integer, ByVal ErrorID As Integer, ByVal LineNumber As Integer, ByVal MaterialID As Integer)
        ' The parameters shadow the shared variables of the same names, so the check and the
        ' LogDetailError call use only the values passed in. MaterialID is not part of the
        ' duplicate key: a second material with the same process, error and line number is not
        ' logged.
        If trData.Tables(ProcessDetailTable).Select("ProcessID = " & ProcessID.ToString & " And ErrorID = " & ErrorID.ToString & " And LineNumber = " & LineNumber.ToString).Length = 0 Then LogDetailError(trData, ProcessDetailTable, ProcessID, ErrorID, LineNumber, MaterialID)
    End Sub

    '<SUB NAME="DuplicateBackReference" INPUT="trData" OUTPUT="No Output" MODULE="Backreference" DATE="98/10/21" VERSION="4.3">
    '<FUNCTIONAL_DETAILS>This project is based on the IMWS requirement.  The detailed design is included in the IMWS.
    '</FUNCTIONAL_DETAILS>
    '<DATA_ELEMENT_LIST>
    '    <DATA_ELEMENT NAME="BackReferenceLineNumber">
    '        <DESCRIPTION>Line Number of Original Record that is to be backreferenced in this
    '            record.</DESCRIPTION>
    '        <SOURCE>Transaction Evaluator X </SOURCE>
    '    </DATA_ELEMENT>
    '    <DATA_ELEMENT NAME="BackReferenceChangeDigit">
    '        <DESCRIPTION>Change Digit of Original Record that is to be backreferenced in this
    '            record.</DESCRIPTION>
    '        <SOURCE>Transaction Evaluator  X</SOURCE>
    '    </DATA_ELEMENT>


    Private Function DuplicateBackReference() As Integer
        ' Builds a quoted VersionID list such as '12','15' from the series' non-generated headers
        ' with the current action code. It then returns how many material rows in those versions
        ' carry the current BackReferenceLineNumber and BackReferenceChangeDigit, compared as
        ' text.
        Dim detString As New StringBuilder(1330)
        Try
            For Each HeaderRowBR As DataRow In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = '" & ActionCode & "' And GeneratedData = ''")
                If String.IsNullOrEmpty(detString.ToString().Trim()) = True Then
                    detString.Append("'" & HeaderRowBR.Item("VersionID").ToString & "'")
                Else
                    detString.Append(",'" & HeaderRowBR.Item("VersionID").ToString & "'")
                End If
            Next HeaderRowBR
            Return trData.Tables("TRANSACTIONMATERIAL").Select("VersionID in (" & detString.ToString & ") and BackReferenceLineNumber ='" & BackReferenceLineNumber & "' and BackReferenceChangeDigit ='" & BackReferenceChangeDigit & "'", "VersionID, LineNumber").Length
        Catch ex As CyviLio.Obj
            ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Dim o As CyviLio.Obj = New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "Backreference DuplicateBackReference Error:  ", ex.Message)
            Throw o
        End Try
    End Function
    '<SUB NAME="ValidBackRecerenceLineNumber" INPUT="trData" OUTPUT="No Output" MODULE="Backreference" VERSION="4.0">
    '<CALL NAME="SetTransferValues" DATE="98/1/26" VERSION="1.0" INPUT="Request.Queries.Query(0).TriggerRow, stData" OUTPUT="stData"></CALL>
    '<FUNCTIONAL_DETAILS>This project is based on the IMWS requirement.  The detailed design is included in the IMWS.
    '</FUNCTIONAL_DETAILS>
    Private Function ValidBackRecerenceLineNumber() As Boolean
        ' Returns True when any material line of the current HeaderRow has the back-reference line
        ' number. It loops with the same MatlRow variable that BackReferenceCheck reads, so
        ' MatlRow is reassigned while it runs. A non-numeric line number makes CInt throw, and
        ' that exception is rethrown wrapped.
        Try
            For Each MatlRow In trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & HeaderRow.Item("VersionID").ToString(), "VersionID, LineNumber")
                If CInt(BackReferenceLineNumber) = MyBase.GetIntValue(MatlRow, "LineNumber") Then Return True
            Next MatlRow
            Return False
        Catch ex As CyviLio.Obj
            ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Dim o As CyviLio.Obj = New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "Backreference ValidBackRecerenceLineNumber Error:  ", ex.Message)
            Throw o
        End Try
    End Function
    '<SUB NAME="ValObligationMaterialsAndTotals" INPUT="" OUTPUT="Table of Dataset ErrorLog gets appended " MODULE="Backref Obligations" VERSION="1.0">
    '<DATA_ELEMENT_LIST>
    '
    '</DATA_ELEMENT_LIST>
    Private Sub TotMaterials(ByVal lProcessid As Integer, ByVal lOblLinenumber As Integer, ByVal ElWt As Decimal, ByVal IsWt As Decimal, ByVal OblElWt As Decimal, ByVal OblIsWt As Decimal)
        Dim strHistorical As String

        ' Historical is stored as the text "T" or "F", which ValObligationMaterialsAndTotals
        ' matches against "F".
        If IsHistorical = True Then
            strHistorical = "T"
        Else
            strHistorical = "F"
        End If

        TotMaterialTable.Rows.Add(New Object() _
                    {VersionID, lProcessid.ToString, lOblLinenumber, GenericMaterialType, strHistorical, ElWt, IsWt, OblElWt, OblIsWt})
    End Sub
    '<SUB NAME="ValObligationMaterialsAndTotals" INPUT="" OUTPUT="Table of Dataset ErrorLog gets appended " MODULE="Backref Obligations" VERSION="1.0">
    '<DATA_ELEMENT_LIST>
    '
    '</DATA_ELEMENT_LIST>
    Private Sub ValObligationMaterialsAndTotals()

        ' Per series, compares summed material weights with summed obligation weights from
        ' TotMaterialTable, first over A and C versions and then over all other versions. When
        ' either material total falls below its obligation total, 624 is logged through
        ' LogHeaderError for each non-historical ProcessID collected in that group. It finds rows
        ' only after BackReference has filled TotMaterialTable.
        Dim VersIDList As New StringBuilder(1330)
        Dim PrevProcIDList As New StringBuilder(1330)
        Dim LogErroProcessID As Integer = 0
        Dim PrevHistricCount As Integer = 0
        Dim PrevElemWt As Decimal = 0
        Dim ElemWt As Decimal = 0
        Dim PrevIsoWt As Decimal = 0
        Dim IsoWt As Decimal = 0

        Dim q As Integer = 0

        Try
            For Each TsRow In trData.Tables("TransferSeries").Rows
                ' VersionIDs are quoted into a list such as '12','15' for the IN filter on
                ' TotMaterialTable.
                For Each HeaderRow In trData.Tables("TransactionHeader").Select("SeriesID = " & TsRow("SeriesID").ToString & " And ActionCode in ('A','C')", "ActionCode")
                    If VersIDList.Length = 0 Then
                        VersIDList.Append("'" & HeaderRow.Item("VersionID").ToString & "'")
                    Else
                        VersIDList.Append(",'" & HeaderRow.Item("VersionID").ToString & "'")
                    End If
                Next
                If VersIDList.Length > 0 Then
                    ' Rows come in ascending ProcessID order, so the collected ProcessID list is
                    ' ascending and repeats an ID that contributed several rows.
                    For Each TotMaterialRow As DataRow In TotMaterialTable.Select("VersionID in (" & VersIDList.ToString & ")", "ProcessID Asc")
                        ' Historical rows add to the weight sums but not to the ProcessID list, so
                        ' they never receive 624 themselves.
                        If TotMaterialRow.Item("Historical").ToString = "F" Then
                            If PrevProcIDList.Length = 0 Then
                                PrevProcIDList.Append(TotMaterialRow("ProcessID").ToString)
                            Else
                                PrevProcIDList.Append("," & TotMaterialRow("ProcessID").ToString)
                            End If
                            PrevHistricCount = PrevHistricCount + 1
                        End If
                        ' Elem and Iso hold material weights, and OblElem and OblIso hold
                        ' obligation weights. Because each row fills one side and zeroes the
                        ' other, the sums stay separate. Example: material Elem 10 and obligation
                        ' OblElem 12 give PrevElemWt 10 < ElemWt 12, so 624 is logged.
                        PrevElemWt = PrevElemWt + CDec(TotMaterialRow("Elem"))
                        ElemWt = ElemWt + CDec(TotMaterialRow("OblElem"))
                        PrevIsoWt = PrevIsoWt + CDec(TotMaterialRow("Iso"))
                        IsoWt = IsoWt + CDec(TotMaterialRow("OblIso"))
                    Next
                    '******************If previous total is not equal to current total, then check previous process.
                    '               Error 624, previous processid and current obligation processid
                    If VersIDList.Length > 0 Then
                        q = 0
                        ' The same totals are tested for every ProcessID in the list, so either
                        ' all listed processes get 624 or none do.
                        For Each procID As String In PrevProcIDList.ToString.Split(","c) ' logerrorprocessid is set for each processid in previous processid list
                            LogErroProcessID = CInt(procID)
                            ' SPLIT log error processid based on COMMA position in the processid list,
                            ' if no comma then logerrorprocessid = all if comma exist, 
                            q = PrevProcIDList.ToString.IndexOf(",")
                            If (PrevElemWt < ElemWt Or PrevIsoWt < IsoWt) Then ' to check compare total elementweight with total obligatedElementweight and total isotopeweight with total obligatedisotopeweight
                                LogHeaderError(trData, ProcessDetailTable, LogErroProcessID, 624)
                            End If
                        Next
                        '******************Error 624
                    End If
                End If
                ' Every accumulator and list is reset before the second group, so A and C totals
                ' never mix with the other action codes; the same reset follows at the end of each
                ' series.
                VersIDList = New StringBuilder(1330)
                PrevProcIDList = New StringBuilder(1330)
                q = 0
                PrevHistricCount = 0
                LogErroProcessID = 0
                PrevElemWt = 0
                PrevIsoWt = 0
                ElemWt = 0
                IsoWt = 0

                ' Second group: versions whose action code is neither A nor C, processed exactly
                ' like the first group.
                For Each HeaderRow In trData.Tables("TransactionHeader").Select("SeriesID = " & TsRow("SeriesID").ToString & " And ActionCode not in ('A','C')", "ActionCode")
                    If VersIDList.Length = 0 Then
                        VersIDList.Append("'" & HeaderRow.Item("VersionID").ToString & "'")
                    Else
                        VersIDList.Append(",'" & HeaderRow.Item("VersionID").ToString & "'")
                    End If
                Next
                If VersIDList.Length > 0 Then
                    For Each TotMaterialRow As DataRow In TotMaterialTable.Select("VersionID in (" & VersIDList.ToString & ")", "ProcessID Asc")
                        If TotMaterialRow.Item("Historical").ToString = "F" Then
                            If PrevProcIDList.Length = 0 Then
                                PrevProcIDList.Append(TotMaterialRow("ProcessID").ToString)
                            Else
                                PrevProcIDList.Append("," & TotMaterialRow("ProcessID").ToString)
                            End If
                            PrevHistricCount = PrevHistricCount + 1
                        End If
                        PrevElemWt = PrevElemWt + CDec(TotMaterialRow("Elem"))
                        ElemWt = ElemWt + CDec(TotMaterialRow("OblElem"))
                        PrevIsoWt = PrevIsoWt + CDec(TotMaterialRow("Iso"))
                        IsoWt = IsoWt + CDec(TotMaterialRow("OblIso"))
                    Next
                    If VersIDList.Length > 0 Then
                        q = 0
                        For Each procID As String In PrevProcIDList.ToString.Split(","c)
                            LogErroProcessID = CInt(procID)
                            q = PrevProcIDList.ToString.IndexOf(",")
                            If (PrevElemWt < ElemWt Or PrevIsoWt < IsoWt) Then
                                LogHeaderError(trData, ProcessDetailTable, LogErroProcessID, 624)
                            End If
                        Next
                    End If
                End If
                VersIDList = New StringBuilder(1330)
                PrevProcIDList = New StringBuilder(1330)
                LogErroProcessID = 0
                PrevElemWt = 0
                PrevIsoWt = 0
                ElemWt = 0
                IsoWt = 0
            Next
        Catch ex As CyviLio.Obj
            ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Dim o As CyviLio.Obj = New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "Backreference ValObligationMaterialsAndTotals Error:  ", ex.Message)
            Throw o
        End Try
    End Sub
#End Region
End Class
