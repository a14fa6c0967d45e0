Public Class TransactionCompatabilityEdit
    Inherits TransactionRulesBase
    ''' <summary>
    ''' Springboard method to call the Private Subs and Functions
    ''' </summary>
    ''' <param name="Data"></param>
    ''' <param name="myProcessPeriod"></param>
    ''' <param name="RunNumber"></param>
    ''' <param name="WorkDate"></param>
    ''' <remarks></remarks>
    Public Sub ValidateCompatability(ByRef Data As DataSet, _
                                     ByVal myProcessPeriod As Integer, _
                                     ByVal RunNumber As Integer, _
                                     ByVal WorkDate As Date, _
                                     ByVal IsActualClosing As Boolean)
        ' The run number, work date, period and closing flag are stored in shared fields rather
        ' than passed on, because LogCompatError, WritePairData and the clone calls read them
        ' directly; they must be set before any pass runs, and a later call overwrites them for
        ' the whole object.
        MyRunNumber = RunNumber
        MyWorkDate = WorkDate

        ' getDBName is called ahead of the samsdb test at the top of the Try block; when samsdb is
        ' True, none of the pairing, cloning or edit passes run.
        getDBName()

        CurrentProcessPeriod = myProcessPeriod
        ActualClosing = IsActualClosing

        ' trData refers to the same DataSet object as Data, so every row the passes add, change or
        ' delete through trData is visible to the caller through the ByRef Data argument.
        trData = Data

        Try
            If Not samsdb Then

                'Z&CD
                GenerateZDData()

                ' GenerateZDData runs once over all series before this loop. For each series,
                ' every later pass depends on the pass before it. Pairing only takes headers the
                ' B/E, S, J and N/T/U passes left with a blank PairCode, plus all C and D headers.
                ' The A pass adds missing B records. CompatibilityEditCheck runs last, so it reads
                ' the final pair codes and clones. Reordering these calls changes which pass
                ' claims a header.
                For Each TsRow In trData.Tables("TRANSFERSERIES").Rows
                    ' Reading fields of a deleted DataRow throws, so deleted series rows are
                    ' skipped before SetTransferValues runs; TsRow is the shared loop variable, so
                    ' it is the current series row for every helper called in this iteration.
                    If RowDeleted(TsRow) Then Continue For
                    SetTransferValues()

                    'This function will find all the Header Records associated with the shipper
                    'and reciever Series.  All records will be set to Incomplete
                    BlankPairCodes()

                    'Pairing Process for BE Action Codes
                    BEActionCodeTransaction()

                    'Pairing Process for S Action Codes
                    SActionCodeTransaction()

                    'Pairing Process for J Action Codes
                    JActionCodeTransaction()

                    'Pairing Process for NTU Action Codes
                    NTUActionCodeTransaction()

                    'Pairing Process for All transaction not BEJSNTUC&D
                    Pairing()

                    'Generate Missing A actions
                    AActionCodeTransaction()

                    ' PairActionCodesCD must follow Pairing: it only acts on non-historical C and
                    ' D headers whose PairCode is "$", the marker Pairing writes when a C or D
                    ' finds no partner, and it may clone a partner and log error 58.
                    PairActionCodesCD()

                    'Begin performing Compatibility edits
                    CompatibilityEditCheck()

                Next
            End If

        Catch LSexcept As CyviLio.CyviLio.Obj
            ' An exception of type CyviLio.CyviLio.Obj raised deeper in the call chain gets this
            ' assembly, type and method appended to its routing and is rethrown, so the route
            ' records each method it passed through; most methods of this class repeat the same
            ' pattern.
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            ' Any other exception is wrapped in a new CyviLio.CyviLio.Obj carrying this method's
            ' location, a fixed message prefix and the original message, so this method only ever
            ' lets that one exception type escape.
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatablility Edit Check Processing Error: ", ex.Message)
            Throw LSEXCEPT

        End Try
    End Sub
    ''' <summary>
    ''' Call LogCompatError, to pass parameters, to log compatability edit errors to the header row.  Select the ProcessPeriod.
    ''' </summary>
    ''' <param name="Data">Transaction DataSet</param>
    ''' <param name="TableName">Transaction Process Detail Table Name</param>
    ''' <param name="ProcessID">Process ID</param>
    ''' <param name="ErrorID">Error ID Number3</param>
    ''' <remarks></remarks>
    Private Sub LogCompatHeaderError(ByRef Data As DataSet, _
                                     ByVal TableName As String, _
                                     ByVal ProcessID As Integer, _
                                     ByVal ErrorID As Integer)
        ' Header errors pass line, material and obligation IDs of 0, so the exclusion key is
        ' "(ErrorID,0)" and the duplicate test in LogCompatError lets each header error ID be
        ' logged once per process row.
        LogCompatError(Data, TableName, ProcessID, ErrorID, 0, 0, 0)
    End Sub

    ''' <summary>
    ''' Call LogCompatError, to pass parameters, to log compatability edit errors to the detail row.
    ''' </summary>
    ''' <param name="Data">Transaction DataSet</param>
    ''' <param name="TableName">Transaction Process Detail Table Name</param>
    ''' <param name="ProcessID">Process ID</param>
    ''' <param name="ErrorID">Error ID Number3</param>
    ''' <param name="LineNumber">Detail Line Number</param>
    ''' <remarks></remarks>
    Private Sub LogCompatDetailError(ByRef Data As DataSet, _
                                     ByVal TableName As String, _
                                     ByVal ProcessID As Integer, _
                                     ByVal ErrorID As Integer, _
                                     ByVal LineNumber As Integer, _
                                     ByVal MaterialID As Integer)
        ' Detail errors pass ObligationID 0. The duplicate test in LogCompatError uses only
        ' process, error and line number, so the same error on two materials sharing a line number
        ' is logged once, with the first MaterialID.
        LogCompatError(Data, TableName, ProcessID, ErrorID, LineNumber, MaterialID, 0)
    End Sub
    ''' <summary>
    ''' Call LogCompatError, to pass parameters, to log compatability edit errors to the detail row for obligation records
    ''' </summary>
    ''' <param name="Data">Transaction DataSet</param>
    ''' <param name="TableName">Transaction Process Detail Table Name</param>
    ''' <param name="ProcessID">Process ID</param>
    ''' <param name="ErrorID">Error ID Number3</param>
    ''' <param name="LineNumber">Detail Obligation Line Number</param>
    ''' <remarks></remarks>
    Private Sub LogCompatObligationDetailError(ByRef Data As DataSet, _
                                     ByVal TableName As String, _
                                     ByVal ProcessID As Integer, _
                                     ByVal ErrorID As Integer, _
                                     ByVal LineNumber As Integer, _
                                     ByVal ObligationID As Integer)
        ' Obligation errors pass MaterialID 0 and put the obligation line number in LineNumber, so
        ' they share the "(ErrorID,LineNumber)" exclusion key and the duplicate test with material
        ' errors of the same line number.
        LogCompatError(Data, TableName, ProcessID, ErrorID, LineNumber, 0, ObligationID)
    End Sub

    ''' <summary>
    ''' Log compat errors.  Select the ProcessPeriod, and its row, or if it isn't present add the transaction process row.  Then pass the row
    ''' to LogError to log the specific errors.
    ''' </summary>
    ''' <param name="Data">Transaction DataSet</param>
    ''' <param name="TableName">Transaction Process Detail Table Name</param>
    ''' <param name="ProcessID">Process ID</param>
    ''' <param name="ErrorID">Error ID Number3</param>
    ''' <param name="LineNumber">Detail Line Number</param>
    ''' <param name="ObligationID">Detail Obligation Line Number</param>
    ''' <remarks></remarks>
    Private Sub LogCompatError(ByRef Data As DataSet, _
                                ByVal TableName As String, _
                                ByVal ProcessID As Integer, _
                                ByVal ErrorID As Integer, _
                                ByVal LineNumber As Integer, _
                                ByVal MaterialID As Integer, _
                                ByVal ObligationID As Integer)
        ' COMPATPROCESSPERIODROW records whether the version already has a process row for this
        ' run and work date; COMPATPROCESSPERIODID is the ProcessID every detail row written here
        ' carries, and stays 0 when no process row is found or created.
        Dim COMPATPROCESSPERIODROW As Boolean = False
        Dim COMPATPROCESSPERIODID As Integer
        Dim ErrorCode As String = "(" + ErrorID.ToString + "," + LineNumber.ToString + ")"
        Dim ExcludeErrors As Boolean = True
        ' When the key occurs in ExcludedErrors the flag becomes False. Going by the code, False
        ' means the error is excluded: no new process row is created for it and the method returns
        ' before writing a detail row.
        If ExcludedErrors.ToString.PadRight(1).Contains(ErrorCode) Then
            ExcludeErrors = False
        End If

        ' Nothing is logged for a deleted or historical header. HeaderRow and IsHistorical are
        ' shared state, so callers must have loaded the header being edited before they log
        ' against it.
        If RowDeleted(HeaderRow) OrElse IsHistorical Then Return

        With trData.Tables("TRANSACTIONPROCESS")

            ' Process rows match on version, run number and a work date from midnight of
            ' MyWorkDate up to one second before the next midnight, i.e. the same calendar day.
            ' The loop only sets the flag; ProRow is a shared field used as loop variable, so
            ' afterwards it holds the last row in ProcessID order, the highest matching ProcessID.
            For Each ProRow In .Select("VersionID = " & VersionID & " and RunNumber = " & MyRunNumber.ToString & " and (Workdate >= '" & MyWorkDate.Date & "' and Workdate <= '" & MyWorkDate.AddDays(1).Date.AddSeconds(-1) & "')", "ProcessID")
                COMPATPROCESSPERIODROW = True
            Next

            If COMPATPROCESSPERIODROW = True Then
                ' The existing process row is reused, so all errors raised for this version in one
                ' run attach to one process record instead of each creating its own.
                COMPATPROCESSPERIODID = Convert.ToInt32(ProRow.Item("ProcessID"))
            Else

                ' A new process row is made only for a non-excluded error; an excluded error with
                ' no existing row leaves COMPATPROCESSPERIODID at 0 and returns at the ErrorID
                ' test further down.
                If ExcludeErrors = True Then
                    Try

                        ' The version's newest process row (ProcessID descending, first row only
                        ' through Exit For) is the template for ProcessCode, RIS and the two line
                        ' counts. If the version has no process row at all, nothing is added and
                        ' COMPATPROCESSPERIODID stays 0.
                        For Each ProRow In trData.Tables("TRANSACTIONPROCESS").Select("VersionID = " & VersionID, "ProcessID DESC")
                            Dim TpRow As DataRow = Data.Tables("TRANSACTIONPROCESS").NewRow
                            ' MaxID supplies the new ProcessID; run number and work date come from
                            ' this run, so the same-day query above finds this row on the next
                            ' call within the same run and no second row is made.
                            COMPATPROCESSPERIODID = MaxID
                            With TpRow
                                .Item("ProcessID") = COMPATPROCESSPERIODID
                                .Item("VersionID") = VersionID
                                .Item("ProcessCode") = GetStringValue(ProRow, "ProcessCode")
                                .Item("RunNumber") = MyRunNumber
                                .Item("WorkDate") = MyWorkDate
                                .Item("RIS") = GetStringValue(ProRow, "RIS")
                                .Item("NumberOfReportedLines") = GetIntValue(ProRow, "NumberOfReportedLines")
                                .Item("NumberOfObligatedLines") = GetIntValue(ProRow, "NumberOfObligatedLines")
                                ' RecordCreatedBy "C" distinguishes process rows added by this
                                ' edit from those loaded with the DataSet.
                                .Item("RecordCreatedBy") = "C"
                            End With
                            Data.Tables("TRANSACTIONPROCESS").Rows.Add(TpRow)
                            ' The lowercase "c" ErrorCode marks the header as carrying a
                            ' compatibility error; Pairing and the B/E pass test for this value
                            ' before writing pair data.
                            HeaderRow.Item("ErrorCode") = "c"
                            Exit For

                        Next

                        ' Only Unchanged rows are read, so the process row just added (state
                        ' Added) is passed over and the newest previously stored process row of
                        ' the version is used; the Exit For below limits the copy to that one row.
                        For Each ProRow In trData.Tables("TRANSACTIONPROCESS").Select("VersionID = " & VersionID.ToString, "ProcessID desc", DataViewRowState.Unchanged)
                            ' Detail rows marked ExcludeError 'T' on that row are copied under the
                            ' new ProcessID with their IDs and comments, so exclusions recorded
                            ' against an earlier process record carry over to the new one.
                            For Each ProdetRow In Data.Tables("TRANSACTIONPROCESSDETAIL").Select("ProcessID = " & ProRow("ProcessID").ToString & " And ExcludeError = 'T'")
                                Dim tpdrow As DataRow = Data.Tables("TRANSACTIONPROCESSDETAIL").NewRow
                                With tpdrow
                                    .Item("ProcessID") = COMPATPROCESSPERIODID
                                    .Item("ErrorID") = ProdetRow.Item("ErrorID")
                                    .Item("LineNumber") = ProdetRow.Item("LineNumber")
                                    .Item("MaterialID") = ProdetRow.Item("MaterialID")
                                    .Item("ObligationID") = ProdetRow.Item("ObligationID")
                                    .Item("ExcludeError") = ProdetRow.Item("ExcludeError")
                                    .Item("ExcludeComments") = ProdetRow.Item("ExcludeComments")

                                End With
                                Data.Tables("TRANSACTIONPROCESSDETAIL").Rows.Add(tpdrow)

                            Next
                            Exit For

                        Next

                    Catch LSexcept As CyviLio.CyviLio.Obj
                        LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
                        Throw LSexcept
                    Catch ex As Exception
                        Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability LOGCOMPATERROR Error 0001: ", ex.Message)
                        Throw LSEXCEPT
                    End Try
                End If
            End If


            ' ErrorID -1 only asks for the process row; it and any excluded error stop here, after
            ' the process row step, without adding a detail row.
            If ErrorID = -1 Or Not ExcludeErrors Then Return
            ' An error is written once per process, error and line number; MaterialID and
            ' ObligationID are not part of the test. The test reads the TransactionProcessDetail
            ' table, while the new row goes into the table named by TableName.
            If trData.Tables("TransactionProcessDetail").Select("ProcessID = " & COMPATPROCESSPERIODID.ToString & " And ErrorID = " & ErrorID.ToString & " and LineNumber = " & LineNumber.ToString).Length = 0 Then
                Try
                    Dim TPDROW As DataRow = Data.Tables(TableName).NewRow
                    With TPDROW
                        .Item("ProcessID") = COMPATPROCESSPERIODID
                        .Item("ErrorID") = ErrorID
                        .Item("LineNumber") = LineNumber
                        .Item("MaterialID") = MaterialID
                        .Item("ObligationID") = ObligationID
                        .Item("ExcludeError") = "F"
                        ' TableIndex is the row count before the Add, i.e. the zero-based position
                        ' the new row takes; rows marked Deleted still count, since they stay in
                        ' the collection until changes are accepted.
                        .Item("TableIndex") = Data.Tables(TableName).Rows.Count
                    End With
                    Data.Tables(TableName).Rows.Add(TPDROW)
                    ' Writing a detail row also sets the header's ErrorCode to "c", the same
                    ' marker set when a new process row is created.
                    HeaderRow.Item("ErrorCode") = "c"
                Catch LSexcept As CyviLio.CyviLio.Obj
                    LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
                    Throw LSexcept
                Catch ex As Exception
                    Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability LOGCOMPATERROR Error 0002: ", ex.Message)
                    Throw LSEXCEPT
                End Try
            End If
        End With

    End Sub
    ''' <summary>
    ''' Checks to see if the version already has error rows in the Transaction Process Detail Table
    ''' </summary>
    ''' <param name="IsRecordHistorical"></param>
    ''' <param name="VersionID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function xGetErrorRows(ByVal IsRecordHistorical As Boolean, ByVal VersionID As Integer) As Integer
        ' Only the version's process row with the highest ProcessID is read, because of Exit For.
        ' Within it, the first detail row whose ErrorID has a TransactionErrorCode entry decides,
        ' since both branches return. The result is 1 when that entry's ShortDescription is not
        ' "COMPATIBILITY" and 0 otherwise. No such row also gives 0, and historical records always
        ' give 0.
        'data errors occur on historical records and can't be deleted.  Errors that occur on incomplete records can be deleted and allow other
        'types of validations to occur
        If IsRecordHistorical Then Return 0

        For Each ProRow In trData.Tables("TRANSACTIONPROCESS").Select("VersionID = " & VersionID.ToString, "ProcessID DESC")
            For Each ProdetRow In trData.Tables("TRANSACTIONPROCESSDETAIL").Select("ProcessID = " & ProRow("ProcessID").ToString & " And ExcludeError = 'F'", "ProcessID")

                For Each ErrRows In trData.Tables("TransactionErrorCode").Select("ErrorID = " & ProdetRow.Item("ErrorID").ToString)
                    If ErrRows.Item("ShortDescription").ToString <> "COMPATIBILITY" Then
                        Return 1
                    Else
                        ' ErrorID -1 makes LogCompatError only ensure a process row for the
                        ' current run and work date (creating one unless "(-1,0)" is excluded) and
                        ' return without a detail row; the table name passed is not read on that
                        ' path.
                        LogCompatHeaderError(trData, "TRANSTACTIONPROCESSDETAIL", -1, -1)
                        Return 0
                    End If

                Next

            Next
            Exit For

        Next

        Return 0

    End Function
    ''' <summary>
    ''' Set all non-historical header records of the series to Incomplete unless they already carry errors
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BlankPairCodes()
        'loop through all transaction history records associated with this ris's
        'set all records to Incomplete

        For Each HeaderRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString, "SeriesID, VersionID")
            ' Headers of the current series are read in VersionID order; the shared SeriesID is
            ' the one loaded from the current transfer series row.
            SetheaderValues()
            If RowDeleted(HeaderRow) Then Continue For
            If IsHistorical Then Continue For
            ' A header whose version's newest process row carries a non-compatibility error
            ' (xGetErrorRows returns 1) keeps its ErrorCode untouched.
            If xGetErrorRows(IsHistorical, VersionID) > 0 Then Continue For
            Select Case GetStringValue(HeaderRow, "ErrorCode")
                Case "W", "I", "w"
                    ' don't change it
                Case Else
                    HeaderRow.Item("ErrorCode") = "Z"
            End Select

        Next

    End Sub
    ''' <summary>
    ''' Delete GeneratedData from previously generated header records 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DeleteGeneratedRecords()
        Try

            ' This walks every live transfer series itself and calls SetTransferValues for each,
            ' so it does not depend on the caller's current series.
            For Each TsRow In trData.Tables("TRANSFERSERIES").Rows
                If RowDeleted(TsRow) Then Continue For
                SetTransferValues()
                For Each HeaderRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString, "SeriesID, VersionID")
                    SetheaderValues()
                    If RowDeleted(HeaderRow) Then Continue For
                    ' Historical headers are never touched: their pair fields, error code and
                    ' detail rows are kept as they are.
                    If IsHistorical Then Continue For

                    ' Pair data is cleared on every non-historical header, so any later pairing
                    ' starts from blank codes.
                    HeaderRow("PairCode") = ""
                    HeaderRow("PairKey") = ""
                    If xGetErrorRows(IsHistorical, VersionID) > 0 Then HeaderRow.Item("ErrorCode") = "E" Else HeaderRow.Item("ErrorCode") = ""

                    ' A header with any GeneratedData is a clone; its material and obligation rows
                    ' are deleted before the header itself, because those rows are found through
                    ' the VersionID.
                    If HeaderRow("GeneratedData").ToString <> "" Then

                        Try
                            ' DeleteDetailLines leaves material rows in place when a historical
                            ' header shares the VersionID, while DeleteObligationDetailLines has
                            ' no such test.
                            DeleteDetailLines(VersionID)
                            DeleteObligationDetailLines(VersionID)
                            HeaderRow.Delete()

                        Catch LSexcept As CyviLio.CyviLio.Obj
                            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
                            Throw LSexcept
                        Catch ex As Exception
                            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability DeleteGeneratedRecords Error 0001: ", ex.Message)
                            Throw LSEXCEPT
                        End Try
                    End If

                    'Headers whose detail lines were generated have those detail lines removed
                    If Not RowDeleted(HeaderRow) AndAlso ActionCode.IndexOfAny(New Char() {"B"c, "N"c, "T"c, "U"c, "D"c}) <> -1 AndAlso GeneratedDetailLines.Trim <> "" Then
                        'delete detail lines
                        With HeaderRow
                            ' A surviving B, N, T, U or D header with non-blank
                            ' GeneratedDetailLines has its line count and marker reset and its
                            ' material and obligation rows removed, while the header stays.
                            ' RowDeleted is tested first because the header may have been deleted
                            ' just above.
                            .Item("NumberofLines") = 0
                            .Item("GeneratedDetailLines") = ""

                            DeleteDetailLines(VersionID)
                            DeleteObligationDetailLines(VersionID)
                        End With


                    End If
                Next
            Next
        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability DeleteGeneratedRecords Error 0002: ", ex.Message)
            Throw LSEXCEPT
        End Try
    End Sub
    ''' <summary>
    ''' Clone Header Records For B,N,T,U with 0 lines and pair them with the A record if the record is not historical
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Generate0LineData()
        Try
            Dim ExcludedErrorsList(0) As String
            ' Only original B, N, T and U headers of the current series, those whose GeneratedData
            ' matches the empty flag, are considered, in VersionID order.
            For Each HeaderRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & " and (ActionCode = 'B' or ActionCode = 'N' or ActionCode = 'T' or ActionCode = 'U') and GeneratedData = ''", "SeriesID, VersionID")
                SetheaderValues()
                If RowDeleted(HeaderRow) Then Continue For
                If IsHistorical Then Continue For

                ' A header qualifies when it has no detail lines and its PairCode differs from its
                ' own ActionCode; the IndexOfAny test repeats the query's action code filter.
                If ActionCode <> PairCode AndAlso ActionCode.IndexOfAny(New Char() {"B"c, "N"c, "T"c, "U"c}) <> -1 AndAlso NumberofLines = 0 Then
                    ' Only the first A header of the series in VersionID order is cloned, with the
                    ' zero-line header's action code, "A" as pair code argument and the current
                    ' period; Exit For limits this to one clone per header.
                    For Each Arow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & HeaderRow("SeriesID").ToString & " And ActionCode = 'A'", "SeriesID, VersionID")
                        CloneHeader(Arow, ActionCode, "", "A", CurrentProcessPeriod, True, False, False)
                        Exit For
                    Next
                End If
            Next
        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability Generate0LineData Error: ", ex.Message)
            Throw LSEXCEPT
        End Try
    End Sub
    ''' <summary>
    ''' Z&amp;CD - For each D action code find all C records with the same correction Number and ZX them.  Pair them.  Copy the material line to
    ''' the Z.  Last for D records without a C provide a ZX.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GenerateZDData()
        Try
            Dim intIndex As Integer
            Dim Crow As DataRow = Nothing

            ' This query has no series filter: every non-historical D header of the DataSet is
            ' visited, which is why this method is called once before the per-series loop.
            For Each HeaderRow In trData.Tables("TRANSACTIONHEADER").Select("ActionCode = 'D' and Historical = 'F'")
                ' The deleted test precedes SetheaderValues here, so a deleted row is never read.
                If RowDeleted(HeaderRow) Then Continue For
                SetheaderValues()
                ' Work is done only for versions of the D header that have a TRANSACTIONPROCESS
                ' row with ProcessCode 'Z'; the body repeats for each such row.
                For Each ProRow In trData.Tables("TRANSACTIONPROCESS").Select("ProcessCode = 'Z' And VersionID = " & VersionID.ToString)
                    ' Crow is reset before the C search; as it is also the loop variable, after
                    ' the search it holds the last C row found, or Nothing when none matched, and
                    ' that decides the G clone below.
                    Crow = Nothing

                    ' C headers match on the D header's series and correction number, in VersionID
                    ' order.
                    For Each Crow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & HeaderRow.Item("SeriesID").ToString & " and CorrectionNumber = '" & CorrectionNumber & "' and ActionCode = 'C'", "SeriesID, VersionID")
                        ' The D header's transfer series row is loaded into the shared transfer
                        ' fields before cloning, because this runs outside the per-series loop
                        ' that normally loads them; only the first matching series row is used.
                        For Each TsRow In trData.Tables("TRANSFERSERIES").Select("SeriesID = " & HeaderRow.Item("SeriesID").ToString)
                            SetTransferValues()
                            Exit For
                        Next

                        ' For a live C header, its material and obligation lines are cloned into
                        ' the D version, the material clone with a "Z" argument.
                        If Crow.RowState <> DataRowState.Deleted Then
                            CloneMaterial(Crow, VersionID, True, False, "Z")
                            CloneObligationMaterial(Crow, VersionID, False)
                            ' The first header row carrying the D header's VersionID is located by
                            ' position in the header table, then marked with GeneratedDetailLines
                            ' "Z" and given the C header's line count.
                            intIndex = trData.Tables("TRANSACTIONHEADER").Rows.IndexOf(trData.Tables("TRANSACTIONHEADER").Select("VersionID = " & VersionID.ToString, "SeriesID,VersionID")(0))
                            With trData.Tables("TRANSACTIONHEADER").Rows(intIndex)
                                .Item("GeneratedDetailLines") = "Z"
                                .Item("NumberOfLines") = GetIntValue(Crow, "NumberOfLines")
                            End With
                        End If

                    Next
                    ' If the D record has no corresponding C record, create a generated record for it
                    If Crow Is Nothing AndAlso HeaderRow.RowState <> DataRowState.Deleted Then CloneHeader(HeaderRow, ConvertActionCode(ActionCode), "G", "Z", CurrentProcessPeriod, True, IsHistorical, IsHistorical)
                Next
            Next

        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability GenerateZDData Error: ", ex.Message)
            Throw LSEXCEPT
        End Try
    End Sub
    ''' <summary>
    ''' This procedure then pairs records and based on the Action Code and Pair Code Generates additional transactions
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Pairing()

        Try
            Dim PairHeaderRow As DataRow
            Dim GRow As DataRow
            Dim GHeaderRow As DataRow
            Dim XRow As DataRow

            ' These single-element arrays let the array overload of FindPair match only an A or
            ' only a J partner where a case needs that restriction.
            Dim ActionCodes() As String = {"A"}
            Dim JActionCodes() As String = {"J"}

            Dim sPaircode As String = ""

            ' Headers are taken in SeriesID, CorrectionNumber, ActionCode order. Select returns a
            ' fixed array, so clones created while pairing are not visited in this loop; later
            ' FindPair queries do see them.
            For Each HeaderRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString, "SeriesID,CorrectionNumber,ActionCode ")
                ' The deleted test precedes SetheaderValues, so no deleted row is read.
                If RowDeleted(HeaderRow) Then Continue For
                SetheaderValues()

                ' Only headers still without a PairCode are paired here, plus every C and D header
                ' whatever its code, so records already linked by the B/E, S, J and N/T/U passes
                ' are left alone.
                If String.IsNullOrEmpty(PairCode.Trim) OrElse "CD".Contains(ActionCode) Then

                    ' A header whose loaded HasErrors flag is set gets no pairing in this pass.
                    If Not HasErrors Then
                        Select Case ActionCode
                            Case "A"

                                'An A record normally pairs with a second A record that has a D paircode
                                PairHeaderRow = FindPair(ActionCode, mvarAActionCodes, CorrectionNumber, " ")
                                ' The search just before, over mvarAActionCodes with a blank flag,
                                ' also loaded the Paired… fields. When a partner exists, the two
                                ' process periods differ and neither record is historical, the
                                ' record with the later period is cloned twice. It gets a G clone
                                ' in the earlier period and an X clone in its own period, each
                                ' keyed to the other.
                                If Not PairHeaderRow Is Nothing AndAlso Not (ProcessPeriod = PairedProcessPeriod) And Not IsHistorical And Not IsPairHistorical Then
                                    'need to generate G and X clones with the same process periods
                                    Dim QGRow As DataRow = Nothing
                                    Dim QXRow As DataRow = Nothing
                                    ' Example: header period 200401, partner period 200403,
                                    ' partner action A and correction number "1": the partner is
                                    ' cloned as G at 200401 and X at 200403, with PairKey "1AX" on
                                    ' the G and "1AG" on the X.
                                    If ProcessPeriod < PairedProcessPeriod Then

                                        QGRow = CloneHeader(PairHeaderRow, PairedActionCode, "G", "", ProcessPeriod, True, False, False)
                                        QXRow = CloneHeader(PairHeaderRow, PairedActionCode, "X", "", PairedProcessPeriod, True, False, True)
                                        WritePairData(QGRow, PairedActionCode, PairedCorrectionNumber & PairedActionCode & "X", False)
                                        WritePairData(QXRow, PairedActionCode, PairedCorrectionNumber & PairedActionCode & "G", False)

                                    Else

                                        QGRow = CloneHeader(HeaderRow, ActionCode, "G", "", PairedProcessPeriod, True, False, False)
                                        QXRow = CloneHeader(HeaderRow, ActionCode, "X", "", ProcessPeriod, True, False, True)
                                        WritePairData(QGRow, ActionCode, CorrectionNumber & ActionCode & "X", False)
                                        WritePairData(QXRow, ActionCode, CorrectionNumber & ActionCode & "G", False)
                                    End If

                                End If

                                ' The G and X clones do not replace PairHeaderRow, so a found
                                ' partner still goes to the Else branch. Only with no live blank
                                ' partner does the search move to G-generated partners, and that
                                ' FindPair call reloads the Paired… fields.
                                If PairHeaderRow Is Nothing OrElse PairHeaderRow.RowState = DataRowState.Deleted Then
                                    PairHeaderRow = FindPair(ActionCode, mvarAActionCodes, CorrectionNumber, "G")

                                    'If there is no pair then pair the "G" matching record
                                    If Not PairHeaderRow Is Nothing AndAlso PairHeaderRow.RowState <> DataRowState.Deleted Then
                                        ' A G partner with no detail lines is replaced by a new
                                        ' clone of this header under the partner's action code, so
                                        ' the keys below go on the clone rather than on the empty
                                        ' G record.
                                        If CInt(PairHeaderRow.Item("NumberOfLines")) = 0 Then
                                            PairHeaderRow = CloneHeader(HeaderRow, PairedActionCode, "", ActionCode, CurrentProcessPeriod, True, False, False)
                                        End If
                                        ' The header's key ends in "G" because its partner is
                                        ' generated, e.g. partner action B and correction "1" give
                                        ' "1BG"; the partner's key ends in a blank, e.g. "1A ".
                                        ' Both writes may close the period.
                                        WritePairData(HeaderRow, PairedActionCode, PairedCorrectionNumber & PairedActionCode & "G", True)
                                        WritePairData(PairHeaderRow, ActionCode, CorrectionNumber & ActionCode & " ", True)
                                    End If

                                Else

                                    ' PairHeaderRow and the Paired… fields still come from the
                                    ' blank search, since the G search did not run on this branch.
                                    If CInt(PairHeaderRow.Item("NumberOfLines")) = 0 Then
                                        PairHeaderRow = CloneHeader(HeaderRow, PairedActionCode, "", ActionCode, CurrentProcessPeriod, True, False, False)
                                    End If

                                    ' A header already marked "c" by LogCompatError keeps its pair
                                    ' fields unchanged in this pass.
                                    If HeaderRow.Item("ErrorCode").ToString <> "c" Then

                                        ' When StrIndexOf places the paired action code in "BE",
                                        ' both writes use close flag True, otherwise False. The
                                        ' partner's key ends with this header's GeneratedData, so
                                        ' an original header gives a two-character key such as
                                        ' "1A".
                                        If StrIndexOf(PairedActionCode, "BE") <> -1 Then
                                            WritePairData(HeaderRow, PairedActionCode, PairedCorrectionNumber & PairedActionCode & " ", True)
                                            WritePairData(PairHeaderRow, ActionCode, CorrectionNumber & ActionCode & HeaderRow("GeneratedData").ToString, True)

                                        Else
                                            WritePairData(HeaderRow, PairedActionCode, PairedCorrectionNumber & PairedActionCode & " ", False)
                                            WritePairData(PairHeaderRow, ActionCode, CorrectionNumber & ActionCode & HeaderRow("GeneratedData").ToString, False)

                                        End If
                                    End If

                                End If

                            ' A historical J first looks only at J partners with an "X" flag, then
                            ' at mvarJActionCodes with a blank flag; a non-historical J goes
                            ' straight to the blank search.
                            Case "J"
                                'Historical J records look for an X pair first
                                If IsHistorical Then
                                    PairHeaderRow = FindPair(ActionCode, JActionCodes, CorrectionNumber, "X")
                                    If PairHeaderRow Is Nothing Then PairHeaderRow = FindPair(ActionCode, mvarJActionCodes, CorrectionNumber, " ")
                                Else
                                    PairHeaderRow = FindPair(ActionCode, mvarJActionCodes, CorrectionNumber, " ")
                                End If

                                ' A J partner is linked with a key ending in "X" on this header
                                ' and a blank on the partner, e.g. "1JX" and "1J "; neither write
                                ' closes the period.
                                If Not PairHeaderRow Is Nothing AndAlso PairedActionCode = "J" AndAlso PairHeaderRow.RowState <> DataRowState.Deleted Then
                                    'The following sets the pair codes.
                                    WritePairData(HeaderRow, PairedActionCode, PairedCorrectionNumber & PairedActionCode & "X", False)
                                    WritePairData(PairHeaderRow, ActionCode, CorrectionNumber & ActionCode & " ", False)
                                ElseIf Not PairHeaderRow Is Nothing AndAlso PairedActionCode <> "B" AndAlso PairedActionCode <> "E" AndAlso PairHeaderRow.RowState <> DataRowState.Deleted Then
                                    ' Any other live partner that is not B or E is linked with
                                    ' blank-suffixed keys on both sides, without closing.
                                    WritePairData(HeaderRow, PairedActionCode, PairedCorrectionNumber & PairedActionCode & " ", False)
                                    WritePairData(PairHeaderRow, ActionCode, CorrectionNumber & ActionCode & " ", False)
                                Else
                                    ' With no usable blank partner, a G-generated partner from
                                    ' mvarJActionCodes is tried; this search reloads the Paired…
                                    ' fields.
                                    PairHeaderRow = FindPair(ActionCode, mvarJActionCodes, CorrectionNumber, "G")
                                    If Not PairHeaderRow Is Nothing AndAlso PairHeaderRow.RowState <> DataRowState.Deleted Then
                                        WritePairData(HeaderRow, PairedActionCode, PairedCorrectionNumber & PairedActionCode & "G", False)
                                        WritePairData(PairHeaderRow, ActionCode, CorrectionNumber & ActionCode & " ", False)
                                    Else
                                        ' Last resort: an A partner whose PairKey is exactly " B "
                                        ' or " E " (blank correction number, B or E, blank
                                        ' suffix). Then the J is backed out by an X clone at the
                                        ' current period; the header is keyed number-"JX", e.g.
                                        ' "1JX", and the clone "1J ".
                                        PairHeaderRow = FindPair(ActionCode, ActionCodes, CorrectionNumber, "")
                                        If Not PairHeaderRow Is Nothing AndAlso PairHeaderRow.RowState <> DataRowState.Deleted AndAlso (PairHeaderRow.Item("PairKey").ToString = " B " OrElse PairHeaderRow.Item("PairKey").ToString = " E ") Then
                                            GRow = CloneHeader(HeaderRow, "J", "X", "", CurrentProcessPeriod, True, True, True)
                                            WritePairData(HeaderRow, "J", CorrectionNumber & "JX", False)
                                            WritePairData(GRow, "J", CorrectionNumber & ActionCode & " ", False)
                                        End If
                                    End If
                                End If


                            ' S headers only look for an A partner with a blank flag; the link is
                            ' written when PairedActionCode, as loaded by that search, is blank.
                            Case "S"

                                'code for the case when there is no "J" record that exists and you must generate the X record
                                PairHeaderRow = FindPair(ActionCode, ActionCodes, CorrectionNumber, " ")
                                If Not PairHeaderRow Is Nothing AndAlso PairedActionCode.Trim = "" AndAlso PairHeaderRow.RowState <> DataRowState.Deleted Then
                                    WritePairData(HeaderRow, PairedActionCode, PairedCorrectionNumber & PairedActionCode & " ", False)
                                    WritePairData(PairHeaderRow, ActionCode, CorrectionNumber & ActionCode & " ", False)
                                ElseIf Not PairHeaderRow Is Nothing AndAlso PairedActionCode.Trim = "" Then

                                    ' A partner that exists but fails the live-row test leads to
                                    ' an X clone of the S: the header is keyed " SX" and the clone
                                    ' " S ", whatever the correction number; " SX" is one of the
                                    ' keys JBCompatibilityCheck skips.
                                    XRow = CloneHeader(HeaderRow, HeaderRow.Item("ActionCode").ToString, "X", "", CurrentProcessPeriod, True, True, True)
                                    sPaircode = " " + HeaderRow.Item("ActionCode").ToString + "X"
                                    WritePairData(HeaderRow, XRow.Item("ActionCode").ToString, sPaircode, True)
                                    sPaircode = " " + HeaderRow.Item("ActionCode").ToString + " "
                                    WritePairData(XRow, HeaderRow.Item("ActionCode").ToString, sPaircode, True)
                                Else
                                    Dim ARRow() As DataRow = Nothing
                                    ' With no partner, the series' A headers are read; when the
                                    ' first one's PairCode is not "S", the S is backed out with an
                                    ' X clone keyed " SX" and " S ". A series without any A gets
                                    ' nothing here.
                                    ARRow = trData.Tables("TransactionHeader").Select("SeriesId = " & "'" & SeriesID.ToString & "' and ActionCode = 'A'")
                                    If ARRow.Length > 0 Then
                                        If ARRow(0).Item("PairCode").ToString <> "S" Then
                                            XRow = CloneHeader(HeaderRow, HeaderRow.Item("ActionCode").ToString, "X", "", CurrentProcessPeriod, True, True, True)
                                            sPaircode = " " + HeaderRow.Item("ActionCode").ToString + "X"
                                            WritePairData(HeaderRow, XRow.Item("ActionCode").ToString, sPaircode, True)
                                            sPaircode = " " + HeaderRow.Item("ActionCode").ToString + " "
                                            WritePairData(XRow, HeaderRow.Item("ActionCode").ToString, sPaircode, True)

                                        End If
                                    End If

                                End If


                            ' C headers take their blank partner from mvarCActionCodes, which also
                            ' loads the Paired… fields used in the writes below.
                            Case "C"
                                'only in this series find the D w/ the correct correction number
                                ' and a space in the generated data
                                PairHeaderRow = FindPair(ActionCode, mvarCActionCodes, CorrectionNumber, " ")
                                If Not PairHeaderRow Is Nothing AndAlso PairHeaderRow.RowState <> DataRowState.Deleted Then
                                    'workroutine for G/X amount
                                    GHeaderRow = FindPair(ActionCode, CorrectionNumber.PadRight(1), "G")
                                    ' GHeaderRow is a G-generated C with the same correction
                                    ' number; PadRight(1) turns an empty number into one blank.
                                    ' This overload leaves the Paired… fields untouched, so the
                                    ' later writes still describe the partner found above. When
                                    ' CheckHistorical returns True for the G's period, the G gets
                                    ' an X clone and each is keyed to the other.
                                    If Not GHeaderRow Is Nothing AndAlso CheckHistorical(GetIntValue(GHeaderRow, "ProcessPeriod")) Then
                                        XRow = CloneHeader(GHeaderRow, ActionCode, "X", "", CurrentProcessPeriod, True, True, True)
                                        WritePairData(GHeaderRow, ActionCode, XRow.Item("CorrectionNumber").ToString & ActionCode & "X", True)
                                        WritePairData(XRow, ActionCode, GHeaderRow.Item("CorrectionNumber").ToString & ActionCode & "G", True)
                                    End If
                                    ' Both keys end in a blank and may close the period, e.g. "1D
                                    ' " on the C and "1C " on the D.
                                    WritePairData(HeaderRow, PairedActionCode, PairedCorrectionNumber & PairedActionCode & " ", True)
                                    WritePairData(PairHeaderRow, ActionCode, CorrectionNumber & ActionCode & " ", True)

                                Else
                                    ' Without a partner, only a historical G-generated C is
                                    ' rebuilt: against a live D whose period CheckHistorical
                                    ' rejects, it gets X and G clones at the current period and is
                                    ' keyed to the G. Every other unpaired C gets PairCode "$" and
                                    ' a key such as "1$ ", which PairActionCodesCD picks up.
                                    If HeaderRow.Item("Historical").ToString = "T" AndAlso GeneratedData = "G" Then
                                        PairHeaderRow = FindPair(ActionCode, mvarDActionCodes, CorrectionNumber, " ")
                                        'check to see if the process period is marked historical on the pair
                                        If Not PairHeaderRow Is Nothing AndAlso Not PairHeaderRow.RowState = DataRowState.Deleted AndAlso Not CheckHistorical(GetIntValue(PairHeaderRow, "processPeriod")) Then

                                            CloneHeader(HeaderRow, ActionCode, "X", "", CurrentProcessPeriod, True, False, False)
                                            GRow = CloneHeader(HeaderRow, ActionCode, "G", "", CurrentProcessPeriod, True, True, True)

                                            WritePairData(HeaderRow, ActionCode, CorrectionNumber & ActionCode & "G", True)
                                            WritePairData(GRow, ActionCode, CorrectionNumber & ActionCode & "X", True)
                                        End If

                                    Else
                                        'no pair: write a $ in the source paircode
                                        WritePairData(HeaderRow, "$", CorrectionNumber & "$ ", True)

                                    End If

                                End If
                            ' D headers mirror the C case with the roles swapped: the partner
                            ' comes from mvarDActionCodes, a historical G-generated D is rebuilt
                            ' against a live C, and any other unpaired D gets PairCode "$".
                            Case "D"

                                PairHeaderRow = FindPair(ActionCode, mvarDActionCodes, CorrectionNumber, " ")
                                If Not PairHeaderRow Is Nothing AndAlso PairHeaderRow.RowState <> DataRowState.Deleted Then

                                    GHeaderRow = FindPair(ActionCode, CorrectionNumber.PadRight(1), "G")
                                    If Not GHeaderRow Is Nothing AndAlso CheckHistorical(GetIntValue(GHeaderRow, "ProcessPeriod")) Then

                                        XRow = CloneHeader(GHeaderRow, ActionCode, "X", "", CurrentProcessPeriod, True, True, True)
                                        WritePairData(GHeaderRow, ActionCode, XRow.Item("CorrectionNumber").ToString & ActionCode & "X", True)
                                        WritePairData(XRow, ActionCode, GHeaderRow.Item("CorrectionNumber").ToString & ActionCode & "G", True)
                                    End If
                                    WritePairData(HeaderRow, PairedActionCode, PairedCorrectionNumber & PairedActionCode & " ", True)
                                    WritePairData(PairHeaderRow, ActionCode, CorrectionNumber & ActionCode & " ", True)

                                Else

                                    ' Unlike the C case, this rebuild also requires that no
                                    ' partner row came back at all; a partner row that exists but
                                    ' is deleted leads straight to the "$" write.
                                    If PairHeaderRow Is Nothing AndAlso HeaderRow.Item("Historical").ToString = "T" AndAlso GeneratedData = "G" Then
                                        PairHeaderRow = FindPair(ActionCode, mvarCActionCodes, CorrectionNumber, " ")

                                        If Not PairHeaderRow Is Nothing AndAlso PairHeaderRow.RowState <> DataRowState.Deleted AndAlso Not CheckHistorical(GetIntValue(PairHeaderRow, "processPeriod")) Then
                                            CloneHeader(HeaderRow, ActionCode, "X", "", CurrentProcessPeriod, True, False, False)
                                            GRow = CloneHeader(HeaderRow, ActionCode, "G", "", CurrentProcessPeriod, True, True, True)
                                            WritePairData(HeaderRow, ActionCode, CorrectionNumber & ActionCode & "G", True)
                                            WritePairData(GRow, ActionCode, CorrectionNumber & ActionCode & "X", True)
                                        End If
                                    Else
                                        'no pair: write a $ in the D source paircode
                                        WritePairData(HeaderRow, "$", CorrectionNumber & "$ ", True)

                                    End If

                                End If
                            ' P headers pair with a live partner from mvarPActionCodes using
                            ' blank-suffixed keys that may close the period; without one they are
                            ' marked "$" like an unpaired C.
                            Case "P"
                                PairHeaderRow = FindPair(ActionCode, mvarPActionCodes, CorrectionNumber, " ")
                                If Not PairHeaderRow Is Nothing AndAlso PairHeaderRow.RowState <> DataRowState.Deleted Then
                                    WritePairData(HeaderRow, PairedActionCode, PairedCorrectionNumber & PairedActionCode & " ", True)
                                    WritePairData(PairHeaderRow, ActionCode, CorrectionNumber & ActionCode & " ", True)
                                Else
                                    WritePairData(HeaderRow, "$", CorrectionNumber & "$ ", True)
                                End If

                            ' Q headers follow the P rule with mvarQActionCodes.
                            Case "Q"
                                PairHeaderRow = FindPair(ActionCode, mvarQActionCodes, CorrectionNumber, " ")
                                If Not PairHeaderRow Is Nothing AndAlso PairHeaderRow.RowState <> DataRowState.Deleted Then
                                    WritePairData(HeaderRow, PairedActionCode, PairedCorrectionNumber & PairedActionCode & " ", True)
                                    WritePairData(PairHeaderRow, ActionCode, CorrectionNumber & ActionCode & " ", True)
                                Else
                                    WritePairData(HeaderRow, "$", CorrectionNumber & "$ ", True)
                                End If

                            Case "M", "I", "R"
                                'no action is taken on these; pair the record with itself
                                WritePairData(HeaderRow, "$", CorrectionNumber & "$ ", True)

                            Case "N", "T", "U"
                                'A pair is found based on the current correction number; if the VersionIDs differ
                                'but the ActionCode is the same, that is the pair.
                                PairHeaderRow = FindPair(ActionCode, mvarNTUActionCodes, CorrectionNumber, " ")

                                ' The search just above used mvarNTUActionCodes with a blank flag
                                ' and loaded the Paired… fields.
                                If Not PairHeaderRow Is Nothing AndAlso PairHeaderRow.RowState <> DataRowState.Deleted Then

                                    ' The partner counts as an N/T/U pair only with the same
                                    ' action code, a different VersionID and an empty PairKey. It
                                    ' is then keyed with PairedCorrectionNumber followed by "X ",
                                    ' e.g. "1X "; otherwise this header falls back to "$".
                                    If ActionCode = PairHeaderRow.Item("ActionCode").ToString AndAlso VersionID <> CInt(PairHeaderRow.Item("VersionID")) AndAlso PairHeaderRow.Item("PairKey").ToString = "" Then
                                        WritePairData(HeaderRow, PairedActionCode, PairedCorrectionNumber & PairedActionCode & " ", True)
                                        WritePairData(PairHeaderRow, ActionCode, PairedCorrectionNumber & "X ", True)
                                    Else
                                        WritePairData(HeaderRow, "$", CorrectionNumber & "$ ", True)
                                    End If
                                    ' Whatever the pairing outcome, this header's line count and
                                    ' GeneratedDetailLines are reset.
                                    With HeaderRow
                                        .Item("NumberofLines") = 0
                                        .Item("GeneratedDetailLines") = ""
                                    End With

                                    ' A historical N/T/U gets an X clone and a G clone at the
                                    ' current period, the header keyed to the G and the G keyed
                                    ' back with "X"; a non-historical one loses its material and
                                    ' obligation rows instead.
                                    If HeaderRow.Item("Historical").ToString = "T" Then
                                        CloneHeader(HeaderRow, ActionCode, "X", "", CurrentProcessPeriod, True, False, False)
                                        GRow = CloneHeader(HeaderRow, ActionCode, "G", "", CurrentProcessPeriod, True, True, True)
                                        WritePairData(HeaderRow, ActionCode, CorrectionNumber & ActionCode & "G", True)
                                        WritePairData(GRow, ActionCode, CorrectionNumber & ActionCode & "X", True)
                                    Else
                                        'Delete Detail Lines on the NTU record even if it is in the same process period as the pair
                                        DeleteDetailLines(Convert.ToInt32(HeaderRow.Item("VersionID")))
                                        ' DeleteDetailLines itself keeps the material rows when
                                        ' the version has a historical header; the obligation
                                        ' delete has no such test.
                                        DeleteObligationDetailLines(Convert.ToInt32(HeaderRow.Item("VersionID")))
                                    End If

                                Else
                                    'This is not a special pairing condition

                                    PairHeaderRow = FindPair(ActionCode, mvarNTUBEJActionCodes, CorrectionNumber, " ")

                                    ' The fallback search uses mvarNTUBEJActionCodes; on a hit the
                                    ' header gets "$" with the partner's correction number, e.g.
                                    ' "3$ ", and its lines are cleared and deleted. Without any
                                    ' partner the header is left as it was.
                                    If Not PairHeaderRow Is Nothing AndAlso PairHeaderRow.RowState <> DataRowState.Deleted Then
                                        'set source $
                                        WritePairData(HeaderRow, "$", PairedCorrectionNumber & "$ ", True)
                                        With HeaderRow
                                            .Item("NumberofLines") = 0
                                            .Item("GeneratedDetailLines") = ""
                                        End With

                                        DeleteDetailLines(Convert.ToInt32(HeaderRow.Item("VersionID")))
                                        DeleteObligationDetailLines(Convert.ToInt32(HeaderRow.Item("VersionID")))
                                    End If
                                End If

                            ' X headers link to a live partner from mvarXActionCodes with
                            ' blank-suffixed keys and close flag True; an X without a partner
                            ' keeps its current pair fields.
                            Case "X"
                                PairHeaderRow = FindPair(ActionCode, mvarXActionCodes, CorrectionNumber, " ")
                                If Not PairHeaderRow Is Nothing AndAlso PairHeaderRow.RowState <> DataRowState.Deleted Then
                                    WritePairData(HeaderRow, PairedActionCode, PairedCorrectionNumber & PairedActionCode & " ", True)
                                    WritePairData(PairHeaderRow, ActionCode, CorrectionNumber & ActionCode & " ", True)
                                End If

                        End Select

                    End If

                End If
            Next



        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability Pairing Error: ", ex.Message)
            Throw LSEXCEPT
        End Try

    End Sub
    ''' <summary>
    ''' Write pair data
    ''' </summary>
    ''' <param name="row"></param>
    ''' <param name="PairCode"></param>
    ''' <param name="PairKey"></param>
    ''' <param name="CloseProcessPeriod"></param>
    ''' <remarks></remarks>
    Private Sub WritePairData(ByRef row As DataRow, ByVal PairCode As String, ByVal PairKey As String, ByVal CloseProcessPeriod As Boolean)
        ' PairCode and PairKey are overwritten on every call; the row is changed in place, so
        ' clones and loaded headers are updated the same way.
        Try
            With row
                .Item("PairCode") = PairCode
                .Item("PairKey") = PairKey
                ' TransactionClosed gets CurrentProcessPeriod only on an actual closing with close
                ' flag True. GeneratedData and PairedGeneratedData must both be something other
                ' than "X" or "G", and ActionCode and PairedActionCode must each give index 0 in
                ' "JNTU". These are the shared values of the header being processed and its last
                ' found partner, not fields of row. Example: "J" and "J" give 0 and 0 and close;
                ' "N" gives 1 and does not.
                If CloseProcessPeriod AndAlso ActualClosing _
                        AndAlso GeneratedData <> "X" _
                        AndAlso GeneratedData <> "G" _
                        AndAlso PairedGeneratedData <> "X" _
                        AndAlso PairedGeneratedData <> "G" _
                        AndAlso "JNTU".IndexOf(ActionCode) = 0 AndAlso "JNTU".IndexOf(PairedActionCode) = 0 Then
                    .Item("TransactionClosed") = CurrentProcessPeriod
                End If
            End With
        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability WritePairData Error: ", ex.Message)
            Throw LSEXCEPT
        End Try
    End Sub

    ''' <summary>
    ''' Delete Detail Lines
    ''' </summary>
    ''' <param name="delVersionID"></param>
    ''' <remarks></remarks>
    Private Sub DeleteDetailLines(ByVal delVersionID As Integer)

        Try
            Dim HistRow As DataRow

            ' Any header of this VersionID flagged historical ends the whole method through Exit
            ' Sub, so historical detail lines are never removed here.
            For Each HistRow In trData.Tables("TRANSACTIONHEADER").Select("VersionID = " & delVersionID.ToString & " And Historical = 'T'", "SeriesID, VersionID")
                ' Don't delete the detail lines.
                Exit Sub
            Next
            ' Isotopes are deleted before their element and elements before their material.
            ' DataRow.Delete marks loaded rows as Deleted, which keeps them in the tables until
            ' changes are accepted, and removes rows added in this session at once.
            For Each MatlRow In trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & delVersionID.ToString, "VersionID, LineNumber")
                For Each ElemRow In trData.Tables("TRANSACTIONELEMENT").Select("MaterialID = " & MatlRow.Item("MaterialID").ToString, "MaterialID, ElementID")
                    For Each IsoRow In trData.Tables("TRANSACTIONISOTOPE").Select("ElementID = " & ElemRow.Item("ElementID").ToString, "ElementID, IsotopeID")
                        IsoRow.Delete()
                    Next
                    ElemRow.Delete()
                Next
                MatlRow.Delete()
            Next
        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability DeleteDetailLines Error: ", ex.Message)
            Throw LSEXCEPT
        End Try

    End Sub
    ''' <summary>
    ''' Delete Obligation Detail Lines
    ''' </summary>
    ''' <param name="delVersionID"></param>
    ''' <remarks></remarks>
    Private Sub DeleteObligationDetailLines(ByVal delVersionID As Integer)

        Try
            ' The element query filters on the shared ObligationID and the isotope query on the
            ' shared ElementID rather than on oblMatlRow and oblElemRow, so each Set… call must
            ' run before the query nested under it.
            For Each oblMatlRow In trData.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & delVersionID.ToString, "VersionID, LineNumber")
                SetOblMatlValues()
                For Each oblElemRow In trData.Tables("TRANSACTIONOBLIGATIONELEMENT").Select("ObligationID = " & ObligationID.ToString, "ObligationID, ElementID")
                    SetOblElemValues()
                    For Each oblIsoRow In trData.Tables("TRANSACTIONOBLIGATIONISOTOPE").Select("ElementID = " & ElementID.ToString, "ElementID, IsotopeID")
                        SetOblIsoValues()
                        oblIsoRow.Delete()
                    Next
                    oblElemRow.Delete()
                Next
                oblMatlRow.Delete()
            Next

        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability DeleteObligationDetailLines Error: ", ex.Message)
            Throw LSEXCEPT
        End Try

    End Sub
    ''' <summary>
    ''' Delete Concise Notes
    ''' </summary>
    ''' <param name="delVersionID"></param>
    ''' <remarks></remarks>
    Private Sub DeleteConciseNotes(ByVal delVersionID As Integer)

        Try
            ' Concise notes of the version are deleted with no historical test, unlike
            ' DeleteDetailLines.
            For Each cnRow In trData.Tables("TRANSACTIONCONCISENOTES").Select("VersionID = " & delVersionID.ToString, "VersionID, LineNumber")
                cnRow.Delete()
            Next
        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability DeleteConciseNotes Error: ", ex.Message)
            Throw LSEXCEPT
        End Try

    End Sub
    ''' <summary>
    ''' Find and return a specific pair.
    ''' </summary>
    ''' <param name="PairActionCode">Pair Action Code</param>
    ''' <param name="CorrectionNumber">Correction Number</param>
    ''' <param name="GeneratedDataFlag">Generated Data Flag</param>
    ''' <returns>Data Row</returns>
    ''' <remarks></remarks>
    Private Function FindPair(ByVal PairActionCode As String, ByVal CorrectionNumber As String, ByVal GeneratedDataFlag As String) As DataRow

        Try
            ' This overload searches one action code in the current series, excluding the current
            ' VersionID, with an exact CorrectionNumber and GeneratedData flag and an ErrorCode
            ' other than W or I. It returns the first live row, or Nothing, and neither loads nor
            ' clears the Paired… fields, so callers such as CompatibilityEditCheck load them
            ' themselves.
            For Each HeaderPairRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & " and VersionID <> " & VersionID.ToString & " and ActionCode = '" & PairActionCode & "' " _
                 & " and CorrectionNumber = '" & CorrectionNumber & "' and GeneratedData = '" & GeneratedDataFlag & "' " _
                  & " And ErrorCode <> 'W' and ErrorCode <> 'I' ")
                ' Rows Select returns may include deleted ones in the search; the first live one
                ' is returned.
                If Not RowDeleted(HeaderPairRow) Then Return HeaderPairRow
            Next

            Return Nothing

        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability FindPair Error1: ", ex.Message)
            Throw LSEXCEPT
        End Try

    End Function
    ''' <summary>
    ''' Find Pair, This version of FindPair finds a specific pair from a string array of pair action codes.
    ''' </summary>
    ''' <param name="ActionCode">Action Code</param>
    ''' <param name="ActionCodes">Pair Action Codes</param>
    ''' <param name="CorrectionNumber">Correction Number</param>
    ''' <param name="GeneratedDataFlag">Generated Data Flag</param>
    ''' <returns>DataRow</returns>
    ''' <remarks></remarks>
    Private Function FindPair(ByVal ActionCode As String, ByVal ActionCodes() As String, ByVal CorrectionNumber As String, ByVal GeneratedDataFlag As String) As DataRow
        Try
            Dim HeaderPairRow As DataRow
            Dim ArrIndex As Integer
            ' Codes are tried in array order and the first live match wins, so array order sets
            ' priority, e.g. {"J", "S"} prefers a J over an S. The ActionCode argument is not used
            ' in the query; only the array decides which action codes match.
            For ArrIndex = 0 To ActionCodes.Length - 1

                For Each HeaderPairRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & " and VersionID <> " & VersionID.ToString & " and ActionCode = '" & ActionCodes(ArrIndex) & "' " _
                     & " And CorrectionNumber = '" & CorrectionNumber & "' " _
                     & " And GeneratedData = '" & GeneratedDataFlag & "' " _
                     & " And ErrorCode <> 'W' and ErrorCode <> 'I' ")

                    If RowDeleted(HeaderPairRow) Then Continue For

                    'Set those values common to all pairing situations (i.e., PairedTarget..., etc.)
                    SetPairedHeaderValues(HeaderPairRow)

                    ' The Paired… fields are loaded from the row being returned, so they stay
                    ' valid until the next call of this overload, which either reloads or zeroes
                    ' them.
                    Return HeaderPairRow

                Next

            Next

            'None found, so zero out paired header values :
            ZeroPairedHeaderValues()

            ' With no match, ZeroPairedHeaderValues runs first, so a caller reading
            ' PairedActionCode or PairedProcessPeriod after a failed search gets the values it
            ' leaves rather than those of an earlier partner.
            Return Nothing

        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability FindPair Error2: ", ex.Message)
            Throw LSEXCEPT
        End Try

    End Function
    ''' <summary>
    ''' Check to see if has already been backed out
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AlreadyBackedOut() As Boolean

        'Check to see if there is a generated X record for the paired action code in this Series
        If trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And VersionID <> " & PairedVersionID.ToString & " And ActionCode = '" & PairedActionCode & "' And GeneratedData = 'X'").Length > 0 Then
            ' True when another version of the series already has an X-generated header with the
            ' current PairedActionCode; PairedVersionID and PairedActionCode come from the last
            ' array FindPair call, so the result depends on which search ran just before.
            Return True
        End If

        Return False

    End Function
    ''' <summary>
    ''' Returns True at the first material line of the version whose OwnerCode is G and whose
    ''' Project is anything but QGD04LEASE; a version with no material lines gives False.
    ''' </summary>
    Private Function DetailRowsHaveDOEMAterial(ByVal VersionID As Integer) As Boolean
        For Each MatlRow In trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & VersionID.ToString, "VersionID, LineNumber")
            If GetStringValue(MatlRow, "OwnerCode") = "G" AndAlso Not GetStringValue(MatlRow, "Project") = "QGD04LEASE" Then Return True
        Next
        Return False
    End Function
#Region " Procedure ActionCodeTransactions "
    ''' <summary>
    ''' Transactions with an A action code.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AActionCodeTransaction()

        Try
            Dim ARow As DataRow
            Dim BRow As DataRow
            ' An A header accepts a B, E, J, S, N, T or U partner, tried in that order.
            Dim ActionCodes() As String = {"B", "E", "J", "S", "N", "T", "U"}
            Dim sPaircode As String

            ' Only original A headers of the current series are handled; clones made in this loop
            ' are not revisited.
            For Each HeaderRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & " and (ActionCode = 'A') and GeneratedData = ''", "SeriesID, VersionID")
                If RowDeleted(HeaderRow) Then Continue For
                SetheaderValues()
                If HasErrors Then Continue For
                If IsHistorical Then Continue For
                ' Correction numbers that begin with a letter are skipped; PadRight(1) lets an
                ' empty number pass as a single blank, which is not a letter.
                If Char.IsLetter(Char.Parse(CorrectionNumber.PadRight(1))) Then Continue For
                ' This search also loads the Paired… fields used in the ElseIf test below.
                BRow = FindPair(ActionCode, ActionCodes, CorrectionNumber, " ")

                ' With no partner, nothing is generated when the TI code is G. Nothing is
                ' generated either when the TI code is blank, neither RIS starts with R, V or Q,
                ' and DetailRowsHaveDOEMAterial finds a G line outside QGD04LEASE. In every other
                ' case a G-generated B is cloned and the two rows are keyed to each other.
                If BRow Is Nothing Then
                    'Final Activity is Transfer Initiated (a blank final activity can be considered a T)
                    If TiCode.Trim = "G" OrElse (TiCode.Trim = "" AndAlso InStr(1, "RVQ", ShipperRIS.Substring(0, 1)) < 1 AndAlso InStr(1, "RVQ", ReceiverRIS.Substring(0, 1)) < 1 AndAlso DetailRowsHaveDOEMAterial(VersionID)) Then
                        'no B and G records are generated here

                    Else
                        ' Generate a B record with a generated data of G
                        ' and BG records with correct pair codes required for validations
                        ARow = CloneHeader(HeaderRow, "B", "G", "", CurrentProcessPeriod, True, False, False)
                        ' Example: correction number "" gives the A the key " BG" and the B clone
                        ' the key " A ".
                        sPaircode = CorrectionNumber.PadRight(1) & "BG"
                        WritePairData(HeaderRow, "B", sPaircode, True)
                        sPaircode = CorrectionNumber.PadRight(1) & ActionCode & " "
                        WritePairData(ARow, ActionCode, sPaircode, True)
                    End If
                ElseIf PairedActionCode = "B" And ((trData.Tables("TransactionMaterial").Select("VersionID = " & PairedVersionID.ToString).Length = 0) And (trData.Tables("TransactionObligationMaterial").Select("VersionID = " & PairedVersionID.ToString).Length = 0)) Then
                    'GENERATE "B" from the A record when the paired B has no detail lines
                    ARow = CloneHeader(HeaderRow, "B", "", ActionCode, CurrentProcessPeriod, True, False, False)

                    ' When the B partner has neither material nor obligation lines, a B clone of
                    ' this A with pair code argument "A" is generated; the A's key is just number
                    ' and B, e.g. "1B", with no trailing flag.
                    sPaircode = CorrectionNumber.PadRight(1) & "B"
                    WritePairData(HeaderRow, "B", sPaircode, True)
                    sPaircode = CorrectionNumber.PadRight(1) & ActionCode & " "
                    WritePairData(ARow, ActionCode, sPaircode, True)

                End If

            Next

        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability AActionCodeTransaction Error: ", ex.Message)
            Throw LSEXCEPT
        End Try
    End Sub
    ''' <summary>
    ''' Transactions with a B or E action code.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BEActionCodeTransaction()
        Try
            Dim ARow As DataRow
            Dim GRow As DataRow
            Dim YRow As DataRow
            Dim XRow As DataRow
            Dim sPaircode As String = ""
            Dim ActionCodesA() As String = {"A"}
            Dim ActionCodesB() As String = {"B"}
            ' ActionCodesEJSY holds N, T and U, and ActionCodesJSY holds J and S.
            Dim ActionCodesEJSY() As String = {"N", "T", "U"}
            Dim ActionCodesJSY() As String = {"J", "S"}
            Dim ActionCodesJ() As String = {"J"}
            Dim ActionCodesS() As String = {"S"}
            Dim backedout As Boolean = False

            ' Transfers whose shipper and receiver RIS are equal are not handled by this pass; the
            ' J, S, N/T/U and C-D passes skip them the same way.
            If ShipperRIS = ReceiverRIS Then Exit Sub

            ' Only original B and E headers of the current series are visited, in VersionID order;
            ' backedout is reset for each so that at most one X clone is made per header.
            For Each HeaderRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & " and (ActionCode = 'B' or ActionCode = 'E') and GeneratedData = ''", "SeriesID, VersionID")
                backedout = False
                If RowDeleted(HeaderRow) Then Continue For
                SetheaderValues()
                If HasErrors Then Continue For
                If IsHistorical Then Continue For
                ' Correction numbers beginning with a letter are skipped, an empty one passing as
                ' a blank.
                If Char.IsLetter(Char.Parse(CorrectionNumber.PadRight(1))) Then Continue For

                ' YRow is the blank A partner; the Paired… fields now describe it.
                YRow = FindPair(ActionCode, ActionCodesA, CorrectionNumber, " ")

                ' When CheckHistorical returns True for the A partner's period, at most one
                ' earlier partner is backed out first, tried as G-generated B, then J or S, then
                ' N/T/U, before the B/E and A are keyed to each other.
                If YRow IsNot Nothing AndAlso CheckHistorical(GetIntValue(YRow, "ProcessPeriod")) Then
                    ' A zero-line B/E gets a clone of the A partner with the B/E's action code, a
                    ' blank flag, "A" as pair code argument and its own period. The array overload
                    ' ignores its first argument, so Arow2 comes from the same query as YRow.
                    If NumberofLines = 0 Then
                        Dim Arow2 As DataRow = Nothing
                        Arow2 = FindPair("B", ActionCodesA, CorrectionNumber, " ")
                        If Arow2 IsNot Nothing Then
                            CloneHeader(Arow2, ActionCode, " ", "A", ProcessPeriod, True, False, False)
                        End If
                    End If
                    ' A G-generated B with the same correction number, whose period
                    ' CheckHistorical accepts, gets an X clone unless an X-flagged B already
                    ' exists in the series.
                    XRow = FindPair(ActionCode, ActionCodesB, CorrectionNumber.PadRight(1), "G")

                    If XRow IsNot Nothing AndAlso CheckHistorical(GetIntValue(XRow, "ProcessPeriod")) Then
                        'test for a B>X that is unmatched in this series
                        GRow = FindPair(ActionCode, ActionCodesB, CorrectionNumber.PadRight(1), "X")
                        If GRow Is Nothing Then
                            GRow = CloneHeader(XRow, XRow.Item("ActionCode").ToString, "X", "", CurrentProcessPeriod, True, True, True)
                            ' The keys " BX" and " BG" always begin with a blank, whatever the
                            ' correction number.
                            WritePairData(XRow, GRow.Item("ActionCode").ToString, " BX", True)
                            WritePairData(GRow, XRow.Item("ActionCode").ToString, " BG", True)
                            backedout = True
                        End If
                    End If

                    If Not backedout Then
                        'code for making X's on the J or S record and setting the paircodes to match
                        XRow = FindPair(ActionCode, ActionCodesJ, CorrectionNumber.PadRight(1), " ")
                        ' A J partner is preferred; the S list is used when no J is found or
                        ' AlreadyBackedOut reports an existing X for the found action code. Or
                        ' evaluates AlreadyBackedOut even when XRow is Nothing, reading whatever
                        ' Paired… values that failed search left.
                        If XRow Is Nothing Or AlreadyBackedOut() Then XRow = FindPair(ActionCode, ActionCodesS, CorrectionNumber.PadRight(1), " ")

                        If XRow IsNot Nothing AndAlso CheckHistorical(GetIntValue(XRow, "ProcessPeriod")) Then
                            'test for a J>X/S>X that is unmatched in this series
                            GRow = FindPair(ActionCode, ActionCodesJ, CorrectionNumber.PadRight(1), "X")
                            ' When the series has any S header, the X search is repeated over S
                            ' only and its result replaces the J result.
                            If trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = 'S'").Length > 0 Then GRow = FindPair(ActionCode, ActionCodesS, CorrectionNumber.PadRight(1), "X")
                            If GRow Is Nothing Then
                                GRow = CloneHeader(XRow, XRow.Item("ActionCode").ToString, "X", "", CurrentProcessPeriod, True, True, True)
                                sPaircode = " " + XRow.Item("ActionCode").ToString + "X"
                                WritePairData(XRow, GRow.Item("ActionCode").ToString, sPaircode, True)
                                sPaircode = " " + XRow.Item("ActionCode").ToString + " "
                                WritePairData(GRow, XRow.Item("ActionCode").ToString, sPaircode, True)
                                backedout = True
                            End If
                        End If
                    End If

                    ' Only when neither a B nor a J or S was backed out are N, T and U partners
                    ' tried, with the same X-clone and key rules.
                    If Not backedout Then
                        XRow = FindPair(ActionCode, ActionCodesEJSY, CorrectionNumber.PadRight(1), " ")
                        If XRow IsNot Nothing AndAlso CheckHistorical(GetIntValue(XRow, "ProcessPeriod")) Then
                            'test for an N-T-U>X that is unmatched in this series
                            GRow = FindPair(ActionCode, ActionCodesEJSY, CorrectionNumber.PadRight(1), "X")
                            If GRow Is Nothing Then
                                GRow = CloneHeader(XRow, XRow.Item("ActionCode").ToString, "X", "", CurrentProcessPeriod, True, True, True)
                                sPaircode = " " + XRow.Item("ActionCode").ToString + "X"
                                WritePairData(XRow, GRow.Item("ActionCode").ToString, sPaircode, True)
                                sPaircode = " " + XRow.Item("ActionCode").ToString + " "
                                WritePairData(GRow, XRow.Item("ActionCode").ToString, sPaircode, True)
                                backedout = True
                            End If
                        End If
                    End If

                    ' The B/E's key is built from the A partner's own correction number and action
                    ' code, e.g. "1A ".
                    sPaircode = YRow.Item("CorrectionNumber").ToString.PadRight(1) & (YRow.Item("ActionCode").ToString & " ")
                    ' When the A partner carries the "c" marker and lies in a different period
                    ' than this header, the B/E is left unkeyed and the loop moves on; any X clone
                    ' made above remains.
                    If YRow.Item("ErrorCode").ToString = "c" And Not ProcessPeriod = Convert.ToInt32(YRow.Item("ProcessPeriod")) Then Continue For
                    WritePairData(HeaderRow, GetStringValue(YRow, "ActionCode"), sPaircode, True)
                    sPaircode = CorrectionNumber.PadRight(1) & ActionCode & " "
                    WritePairData(YRow, ActionCode, sPaircode, True)

                ElseIf ShipperRIS <> ReceiverRIS AndAlso NumberofLines <> 0 AndAlso YRow Is Nothing AndAlso _
                        ((ShipperRIS.Substring(0, 1) = "Q" AndAlso "BESJ".IndexOf(ActionCode) <> -1) OrElse _
                        ("BE".IndexOf(ActionCode) <> -1 AndAlso _
                        ProcessPeriod > 198309 AndAlso _
                        ShipperRIS.Substring(0, 1) = "V" AndAlso _
                        ShipperRIS.Substring(2, 1) < "L" AndAlso _
                        Not (ShipperRIS.Substring(0, 1) = "V" And ReceiverRIS.Substring(0, 1) = "V"))) Then
                    'Special A transactions: when there is no A record in the series, generate one;
                    'otherwise back out an unmatched J or S record of a prior period.
                    If trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = 'A'").Length = 0 Then
                        ' In the special case, a B/E with lines but no A partner qualifies when
                        ' the shipper RIS starts with Q, or is a V shipper after period 198309
                        ' whose third character sorts below "L" shipping to a non-V receiver. A
                        ' series without any A then gets a G-generated A clone; the B/E is keyed "
                        ' AG" and the clone e.g. "1B ".
                        ARow = CloneHeader(HeaderRow, "A", "G", "G", CurrentProcessPeriod, True, False, False)
                        sPaircode = CorrectionNumber.PadRight(1) & ActionCode & " "
                        WritePairData(HeaderRow, "A", " AG", True)
                        WritePairData(ARow, GetStringValue(HeaderRow, "ActionCode"), sPaircode, True)
                    Else
                        ' When the series does have an A, an unpaired J or S matching the empty
                        ' flag is sought instead; if CheckHistorical returns True for its period
                        ' and no X-flagged J or S exists, it gets an X clone.
                        XRow = FindPair(ActionCode, ActionCodesJSY, CorrectionNumber.PadRight(1), "")
                        If XRow IsNot Nothing AndAlso CheckHistorical(GetIntValue(XRow, "ProcessPeriod")) Then
                            'test for a J>X/S>X that is unmatched in this series
                            GRow = FindPair(ActionCode, ActionCodesJSY, CorrectionNumber.PadRight(1), "X")
                            If GRow Is Nothing Then
                                GRow = CloneHeader(XRow, XRow.Item("ActionCode").ToString, "X", "", CurrentProcessPeriod, True, True, True)
                                sPaircode = " " + XRow.Item("ActionCode").ToString + "X"
                                WritePairData(XRow, GRow.Item("ActionCode").ToString, sPaircode, True)
                                ' The clone's key here is a blank and the action code without a
                                ' trailing blank, e.g. " J", and the B/E is keyed " AG" as though
                                ' paired with a generated A.
                                sPaircode = " " + XRow.Item("ActionCode").ToString
                                WritePairData(GRow, XRow.Item("ActionCode").ToString, sPaircode, True)
                                'Keep the action code to A pair due to compatibility issues with the A and X after prompt selection.
                                WritePairData(HeaderRow, "A", " AG", True)
                                backedout = True
                            End If
                        End If
                    End If

                End If

            Next

        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability BEActionCodeTransaction Error: ", ex.Message)
            Throw LSEXCEPT
        End Try

    End Sub
    ''' <summary>
    ''' Transactions with a J action code.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub JActionCodeTransaction()
        Try
            Dim GRow As DataRow
            Dim ARow As DataRow
            Dim XRow As DataRow
            Dim SRow As DataRow
            Dim sPaircode As String = ""
            Dim ActionCodesA() As String = {"A"}
            Dim ActionCodesB() As String = {"B"}
            Dim ActionCodesNTU() As String = {"N", "T", "U"}
            Dim ActionCodesS() As String = {"S"}
            Dim ActionCodesE() As String = {"E"}
            Dim ActionCodesJ() As String = {"J"}
            Dim backedout As Boolean = False

            ' Transfers within one RIS are left to Pairing.
            If ShipperRIS = ReceiverRIS Then Exit Sub

            For Each HeaderRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & " and (ActionCode = 'J') and GeneratedData = ''", "SeriesID, VersionID")
                backedout = False
                If RowDeleted(HeaderRow) Then Continue For
                SetheaderValues()
                If HasErrors Then Continue For
                If IsHistorical Then Continue For
                If Char.IsLetter(Char.Parse(CorrectionNumber.PadRight(1))) Then Continue For

                ' XRow is the blank A partner and GRow the G-generated A partner. The second
                ' search runs last, so the Paired… fields describe GRow, or are zeroed when there
                ' is none, until the next FindPair call.
                XRow = FindPair(ActionCode, ActionCodesA, CorrectionNumber, " ")
                GRow = FindPair(ActionCode, ActionCodesA, CorrectionNumber, "G")

                ' With a blank A partner whose period CheckHistorical accepts, at most one earlier
                ' partner is backed out, tried as G-generated B, then S, then N/T/U, and the J and
                ' A are then keyed to each other.
                If Not XRow Is Nothing AndAlso CheckHistorical(GetIntValue(XRow, "ProcessPeriod")) Then
                    SRow = FindPair(ActionCode, ActionCodesB, CorrectionNumber.PadRight(1), "G")
                    If Not SRow Is Nothing AndAlso CheckHistorical(GetIntValue(SRow, "ProcessPeriod")) Then
                        'test for a B>X that is unmatched in this series
                        ARow = FindPair(ActionCode, ActionCodesB, CorrectionNumber.PadRight(1), "X")
                        If ARow Is Nothing Then
                            ARow = CloneHeader(SRow, SRow.Item("ActionCode").ToString, "X", "", CurrentProcessPeriod, True, True, True)
                            ' The B backout keys are " BX" on the original and " BG" on the X
                            ' clone.
                            WritePairData(SRow, ARow.Item("ActionCode").ToString, " BX", True)
                            WritePairData(ARow, SRow.Item("ActionCode").ToString, " BG", True)
                            backedout = True
                        End If
                    End If

                    If Not backedout Then
                        'code for making X's on the S record and setting the paircodes to match
                        SRow = FindPair(ActionCode, ActionCodesS, CorrectionNumber.PadRight(1), " ")
                        If Not SRow Is Nothing AndAlso CheckHistorical(GetIntValue(SRow, "ProcessPeriod")) Then
                            'test for an S>X that is unmatched in this series
                            ARow = FindPair(ActionCode, ActionCodesS, CorrectionNumber.PadRight(1), "X")
                            If ARow Is Nothing Then
                                ARow = CloneHeader(SRow, SRow.Item("ActionCode").ToString, "X", "", CurrentProcessPeriod, True, True, True)
                                sPaircode = " " + SRow.Item("ActionCode").ToString + "X"
                                WritePairData(SRow, ARow.Item("ActionCode").ToString, sPaircode, True)
                                sPaircode = " " + SRow.Item("ActionCode").ToString + " "
                                WritePairData(ARow, SRow.Item("ActionCode").ToString, sPaircode, True)
                                backedout = True
                            End If
                        End If
                    End If

                    If Not backedout Then
                        SRow = FindPair(ActionCode, ActionCodesNTU, CorrectionNumber.PadRight(1), " ")
                        If Not SRow Is Nothing AndAlso CheckHistorical(GetIntValue(SRow, "ProcessPeriod")) Then
                            'test for a NTU>X that is unmatched in this series
                            ARow = FindPair(ActionCode, ActionCodesNTU, CorrectionNumber.PadRight(1), "X")
                            If ARow Is Nothing Then
                                ARow = CloneHeader(SRow, SRow.Item("ActionCode").ToString, "X", "", CurrentProcessPeriod, True, True, True)
                                sPaircode = " " + SRow.Item("ActionCode").ToString + "X"
                                WritePairData(SRow, ARow.Item("ActionCode").ToString, sPaircode, True)
                                sPaircode = " " + SRow.Item("ActionCode").ToString + " "
                                WritePairData(ARow, SRow.Item("ActionCode").ToString, sPaircode, True)
                                backedout = True
                            End If
                        End If
                    End If

                    ' The J takes the A partner's number and action, e.g. "1A ", and the A takes
                    ' the J's own CorrectionNumber and ActionCode read from HeaderRow, e.g. "1J ".
                    sPaircode = XRow.Item("CorrectionNumber").ToString.PadRight(1) & (XRow.Item("ActionCode").ToString & " ")
                    WritePairData(HeaderRow, GetStringValue(XRow, "ActionCode"), sPaircode, True)
                    sPaircode = GetStringValue(HeaderRow, "CorrectionNumber").PadRight(1) & GetStringValue(HeaderRow, "ActionCode") & " "
                    WritePairData(XRow, ActionCode, sPaircode, True)

                ElseIf Not GRow Is Nothing Then
                    'J transactions paired with a generated A record
                    If Not FindPair(ActionCode, ActionCodesE, CorrectionNumber.PadRight(1), " ") Is Nothing Then
                        ' A J paired with a G-generated A is backed out with an X clone only when
                        ' a blank E partner exists; the J gets " JX", a key JBCompatibilityCheck
                        ' skips, and the clone e.g. "1J ".
                        ARow = CloneHeader(HeaderRow, HeaderRow.Item("ActionCode").ToString, "X", "", CurrentProcessPeriod, True, True, True)
                        sPaircode = " " + HeaderRow.Item("ActionCode").ToString + "X"
                        WritePairData(HeaderRow, "J", sPaircode, True)
                        sPaircode = CorrectionNumber.PadRight(1) & ActionCode & " "
                        WritePairData(ARow, GetStringValue(HeaderRow, "ActionCode"), sPaircode, True)
                    End If

                ElseIf "DM9".IndexOf(ShipperCategory) > -1 Then
                    ' Otherwise, when ShipperCategory is found in "DM9", a G-generated A is cloned
                    ' from the J; the J is keyed " A " and the clone number-J-blank.
                    GRow = CloneHeader(HeaderRow, "A", "G", "G", CurrentProcessPeriod, True, False, False)

                    'g pairs with x
                    sPaircode = CorrectionNumber.PadRight(1) & ActionCode & " "
                    WritePairData(HeaderRow, "A", " A ", True)
                    WritePairData(GRow, ActionCode, sPaircode, True)
                End If

            Next

        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability JActionCodeTransaction Error: ", ex.Message)
            Throw LSEXCEPT
        End Try
    End Sub
    ''' <summary>
    ''' Transactions with an S action code.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SActionCodeTransaction()
        Try
            Dim ARow As DataRow
            Dim XRow As DataRow
            Dim GRow As DataRow
            Dim YRow As DataRow
            Dim sPaircode As String = ""
            Dim ActionCodesA() As String = {"A"}
            Dim ActionCodesB() As String = {"B"}
            Dim ActionCodesNTU() As String = {"N", "T", "U"}
            Dim ActionCodesJ() As String = {"J"}
            Dim backedout As Boolean = False

            If ShipperRIS = ReceiverRIS Then Exit Sub
            ' The transfer values are loaded again from the current TsRow after the same-RIS test;
            ' the caller has already loaded them for this series.
            SetTransferValues()

            For Each HeaderRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & " and (ActionCode = 'S') and GeneratedData = ''", "SeriesID, VersionID")
                backedout = False
                If RowDeleted(HeaderRow) Then Continue For
                SetheaderValues()
                If HasErrors Then Continue For

                If IsHistorical Then Continue For
                If Char.IsLetter(Char.Parse(CorrectionNumber.PadRight(1))) Then Continue For
                ' GRow here is the blank A partner, not a G record; the backout steps try a
                ' G-generated B, then J, then N/T/U, and stop after the first X clone.
                GRow = FindPair(ActionCode, ActionCodesA, CorrectionNumber, " ")
                If Not GRow Is Nothing AndAlso CheckHistorical(GetIntValue(GRow, "ProcessPeriod")) Then
                    YRow = FindPair(ActionCode, ActionCodesB, CorrectionNumber.PadRight(1), "G")
                    If Not YRow Is Nothing AndAlso CheckHistorical(GetIntValue(YRow, "ProcessPeriod")) Then
                        'test for a B>X that is unmatched in this series
                        XRow = FindPair(ActionCode, ActionCodesB, CorrectionNumber.PadRight(1), "X")
                        If XRow Is Nothing Then
                            XRow = CloneHeader(YRow, YRow.Item("ActionCode").ToString, "X", "", CurrentProcessPeriod, True, True, True)
                            WritePairData(YRow, XRow.Item("ActionCode").ToString, " BX", True)
                            WritePairData(XRow, YRow.Item("ActionCode").ToString, " BG", True)
                            backedout = True
                        End If
                    End If

                    If Not backedout Then
                        'code for making X's on the J record and setting the paircodes to match
                        YRow = FindPair(ActionCode, ActionCodesJ, CorrectionNumber.PadRight(1), " ")
                        If Not YRow Is Nothing AndAlso CheckHistorical(GetIntValue(YRow, "ProcessPeriod")) Then
                            'test for a J>X that is unmatched in this series
                            XRow = FindPair(ActionCode, ActionCodesJ, CorrectionNumber.PadRight(1), "X")
                            If XRow Is Nothing Then
                                XRow = CloneHeader(YRow, YRow.Item("ActionCode").ToString, "X", "", CurrentProcessPeriod, True, True, True)
                                sPaircode = " " + YRow.Item("ActionCode").ToString + "X"
                                WritePairData(YRow, XRow.Item("ActionCode").ToString, sPaircode, True)
                                sPaircode = " " + YRow.Item("ActionCode").ToString + " "
                                WritePairData(XRow, YRow.Item("ActionCode").ToString, sPaircode, True)
                                backedout = True
                            End If
                        End If
                    End If

                    If Not backedout Then
                        'no J or B pairs: search for N-T-Us and make X's
                        YRow = FindPair(ActionCode, ActionCodesNTU, CorrectionNumber.PadRight(1), " ")
                        If Not YRow Is Nothing AndAlso CheckHistorical(GetIntValue(YRow, "ProcessPeriod")) Then
                            'test for a N-T-U that is unmatched in this series
                            XRow = FindPair(ActionCode, ActionCodesNTU, CorrectionNumber.PadRight(1), "X")
                            If XRow Is Nothing Then
                                XRow = CloneHeader(YRow, YRow.Item("ActionCode").ToString, "X", "", CurrentProcessPeriod, True, True, True)
                                sPaircode = " " + YRow.Item("ActionCode").ToString + "X"
                                WritePairData(YRow, XRow.Item("ActionCode").ToString, sPaircode, True)
                                sPaircode = " " + YRow.Item("ActionCode").ToString + " "
                                WritePairData(XRow, YRow.Item("ActionCode").ToString, sPaircode, True)
                                backedout = True
                            End If
                        End If
                    End If

                    ' The S takes the A partner's number and action, e.g. "1A ", and the A takes
                    ' the S header's own values, e.g. "1S ".
                    sPaircode = GRow.Item("CorrectionNumber").ToString.PadRight(1) & (GRow.Item("ActionCode").ToString & " ")
                    WritePairData(HeaderRow, GetStringValue(GRow, "ActionCode"), sPaircode, True)
                    sPaircode = GetStringValue(HeaderRow, "CorrectionNumber").PadRight(1) & GetStringValue(HeaderRow, "ActionCode") & " "
                    WritePairData(GRow, ActionCode, sPaircode, True)
                ElseIf "DM9".IndexOf(ShipperCategory) > -1 Then
                    ' With no qualifying A partner, a shipper category found in "DM9" gets a
                    ' G-generated A clone keyed as in the J case, " A " on the S.
                    ARow = CloneHeader(HeaderRow, "A", "G", "G", CurrentProcessPeriod, True, False, False)

                    'g pairs with x
                    sPaircode = CorrectionNumber.PadRight(1) & ActionCode & " "
                    WritePairData(HeaderRow, "A", " A ", True)
                    WritePairData(ARow, ActionCode, sPaircode, True)
                End If

            Next

        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability SActionCodeTransaction Error: ", ex.Message)
            Throw LSEXCEPT
        End Try

    End Sub

    ''' <summary>
    ''' Transactions with an N, T, or U action code.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub NTUActionCodeTransaction()
        Try

            Dim XRow As DataRow
            Dim SRow As DataRow
            Dim GRow As DataRow
            Dim sPaircode As String = ""
            Dim ActionCodesA() As String = {"A"}
            Dim ActionCodesB() As String = {"B"}

            If ShipperRIS = ReceiverRIS Then Exit Sub
            ' Only original N, T and U headers of transfers between different RIS are read; this
            ' pass never writes keys on the N/T/U header itself, which Pairing does later.
            For Each HeaderRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & " and (ActionCode = 'N' or ActionCode = 'T' or ActionCode = 'U') and GeneratedData = ''", "SeriesID, VersionID")
                If RowDeleted(HeaderRow) Then Continue For
                SetheaderValues()

                If HasErrors Then Continue For

                If IsHistorical Then Continue For

                If Char.IsLetter(Char.Parse(CorrectionNumber.PadRight(1))) Then Continue For

                SRow = FindPair(ActionCode, ActionCodesA, CorrectionNumber, " ")
                ' Backout happens only when CheckHistorical returns True for both the blank A
                ' partner's period and the G-generated B's period.
                If Not SRow Is Nothing AndAlso CheckHistorical(GetIntValue(SRow, "ProcessPeriod")) Then
                    GRow = FindPair(ActionCode, ActionCodesB, CorrectionNumber.PadRight(1), "G")
                    If Not GRow Is Nothing AndAlso CheckHistorical(GetIntValue(GRow, "ProcessPeriod")) Then
                        'test for a B>X that is unmatched in this series
                        XRow = FindPair(ActionCode, ActionCodesB, CorrectionNumber.PadRight(1), "X")

                        ' The B gets an X clone only when no X-flagged B exists; the pair is keyed
                        ' " BX" and " BG".
                        If XRow Is Nothing Then
                            XRow = CloneHeader(GRow, GRow.Item("ActionCode").ToString, "X", "", CurrentProcessPeriod, True, True, True)
                            WritePairData(GRow, XRow.Item("ActionCode").ToString, " BX", True)
                            WritePairData(XRow, GRow.Item("ActionCode").ToString, " BG", True)
                        End If
                    End If
                End If
            Next

        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability NTUActionCodeTransaction Error: ", ex.Message)
            Throw LSEXCEPT
        End Try

    End Sub
#End Region
    ''' <summary>
    ''' procedure to pair C-D action codes.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PairActionCodesCD()
        Try

            Dim GHeaderRow As DataRow
            Dim PairHeaderRow As DataRow
            Dim ActionCodesC() As String = {"C"}
            Dim ActionCodesD() As String = {"D"}

            If ShipperRIS = ReceiverRIS Then Exit Sub
            ' Only non-historical C and D headers of the current series are read, in VersionID
            ' order.
            For Each HeaderRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & " and (ActionCode = 'C' or ActionCode = 'D') and Historical = 'F' ", "SeriesID, VersionID")

                If RowDeleted(HeaderRow) Then Continue For
                SetheaderValues()

                ' Headers with errors are skipped entirely, including the error 58 test below.
                If Not HasErrors Then

                    ' A header qualifies when it is C or D with PairCode "$" and a correction
                    ' number not starting with a letter. The RIS test passes when the shipper and
                    ' receiver differ with lines present and a shipper rule holds: Q or R shipper,
                    ' same-site C to a receiver whose fourth character is in HILGAR, same-site D
                    ' from such a shipper, or a post-198309 V shipper. It also passes when the
                    ' receiver starts with Q or R, or is a V receiver after 198309 whose third
                    ' character sorts below "L".
                    If StrIndexOf(ActionCode, "CD") <> -1 AndAlso PairCode = "$" AndAlso Not Char.IsLetter(CorrectionNumber) AndAlso _
                            ((Not String.Equals(ShipperRIS, ReceiverRIS) AndAlso NumberofLines <> 0 AndAlso _
                                (Not StrIndexOf(ShipperRIS.Substring(0, 1), "QR") = -1 Or _
                                (ActionCode = "C" AndAlso ShipperRIS.Substring(0, 3) = ReceiverRIS.Substring(0, 3) AndAlso StrIndexOf(ReceiverRIS.PadRight(4).Substring(3, 1), "HILGAR") <> -1 AndAlso ReceiverRIS.Substring(0, 1) <> "R") Or _
                                ((ActionCode = "D" AndAlso ShipperRIS.Substring(0, 3) = ReceiverRIS.Substring(0, 3)) And Not StrIndexOf(ShipperRIS.PadRight(4).Substring(3, 1), "HILGAR") = -1 AndAlso ShipperRIS.Substring(0, 1) <> "R") Or _
                                (ProcessPeriod > 198309 AndAlso ShipperRIS.Substring(0, 1) = "V" AndAlso ShipperRIS.Substring(2, 1) < "L" AndAlso Not (ShipperRIS.Substring(0, 1) = "V" AndAlso ReceiverRIS.Substring(0, 1) = "V")))) Or _
                            (StrIndexOf(ReceiverRIS.Substring(0, 1), "QR") <> -1 OrElse _
                            ProcessPeriod > 198309 AndAlso ReceiverRIS.Substring(0, 1) = "V" AndAlso ReceiverRIS.Substring(2, 1) < "L")) Then

                        ' A C looks for a blank D partner and a D for a blank C partner; the array
                        ' overload also loads the Paired… fields.
                        If ActionCode = "C" Then
                            PairHeaderRow = FindPair(ActionCode, ActionCodesD, CorrectionNumber, " ")
                        Else
                            PairHeaderRow = FindPair(ActionCode, ActionCodesC, CorrectionNumber, " ")
                        End If

                        If Not PairHeaderRow Is Nothing Then
                            ' Both keys end in a blank and may close the period, e.g. the C gets
                            ' "1D " and the D "1C "; the partner's own fields are read here, not
                            ' the Paired… copies.
                            WritePairData(HeaderRow, GetStringValue(PairHeaderRow, "ActionCode"), GetStringValue(PairHeaderRow, "CorrectionNumber") & GetStringValue(PairHeaderRow, "ActionCode") & " ", True)
                            WritePairData(PairHeaderRow, ActionCode, CorrectionNumber & ActionCode & " ", True)
                        Else
                            'Must generate G record if one is not found.
                            'Only if vendor to vendor do we consider leaving out the G record.
                            If Not ("VQ".IndexOf(ShipperRIS.Substring(1, 1)) = -1 OrElse (ShipperRIS.Substring(1, 1) = "V" AndAlso ReceiverRIS.Substring(1, 1) = "V")) OrElse _
                                    Not (ShipperRIS.Substring(1, 1) = "R" OrElse ShipperRIS.Length <> 4) OrElse _
                                    (ReceiverRIS.Substring(1, 1) <> "R" AndAlso ReceiverRIS.Length = 4) Then
                                ' Without a partner, a G-generated partner is cloned with the
                                ' converted action code when the shipper's second RIS character is
                                ' V or Q (but not V to V). The clone is also made when the shipper
                                ' RIS has four characters and its second is not R, or the receiver
                                ' RIS has four characters and its second is not R.
                                GHeaderRow = CloneHeader(HeaderRow, ConvertActionCode(ActionCode), "G", ActionCode, CurrentProcessPeriod, True, False, True)
                                ' The header is keyed to the clone with suffix "G", e.g. "1DG",
                                ' and the clone back with a blank; SetCDCloneFields then rewrites
                                ' the material rows under the clone's VersionID.
                                WritePairData(HeaderRow, GetStringValue(GHeaderRow, "ActionCode"), GetStringValue(GHeaderRow, "CorrectionNumber") & GetStringValue(GHeaderRow, "ActionCode") & "G", True)
                                WritePairData(GHeaderRow, ActionCode, CorrectionNumber & ActionCode & " ", True)
                                'Set the fields of the generated record
                                SetCDCloneFields(GHeaderRow)
                            End If

                        End If

                    End If
                    'looking for a pair failure
                    If ActionCode = "C" Then
                        ' Every error-free C header is tested here, paired or not: a series with
                        ' no A header logs error 58 against the current process.
                        If trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = 'A'").Length = 0 Then
                            LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 58)
                        End If
                    End If

                End If

            Next

        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability PairActionCodesCD Error: ", ex.Message)
            Throw LSEXCEPT
        End Try
    End Sub
    ''' <summary>
    ''' Set Generate CD Fields
    ''' </summary>
    ''' <param name="HeaderRow"></param>
    ''' <remarks></remarks>
    Private Sub SetCDCloneFields(ByRef HeaderRow As DataRow)

        Try
            ' Works on the material rows of the VersionID of the row passed in; TiCode,
            ' ProcessPeriod and ShipperRIS are the shared values of the header being processed,
            ' not of that row.
            For Each MatlRow In trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & HeaderRow.Item("VersionID").ToString, "VersionID, LineNumber")
                ' The TI code decides how OwnerCode and Project are rewritten; a TI code without a
                ' Case keeps owner and project, and only the vendor rule at the end applies.
                Select Case TiCode
                    ' TI A: a G line on QGD04LEASE keeps owner G with a blank project.
                    Case "A"
                        If MatlRow.Item("OwnerCode").ToString = "G" AndAlso MatlRow.Item("Project").ToString = "QGD04LEASE" Then
                            MatlRow.Item("Project") = ""
                        End If

                    ' TI D: a G line on QGD04LEASE before period 200310 becomes owner S with blank
                    ' project when the shipper's second RIS character is R, else owner A; from
                    ' 200310 on it keeps G and QGD04LEASE.
                    Case "D"
                        If MatlRow.Item("OwnerCode").ToString = "G" AndAlso MatlRow.Item("Project").ToString = "QGD04LEASE" Then
                            If ProcessPeriod < 200310 Then
                                If ShipperRIS.Substring(1, 1) = "R" Then
                                    MatlRow.Item("OwnerCode") = "S"
                                    MatlRow.Item("Project") = ""
                                Else
                                    MatlRow.Item("OwnerCode") = "A"
                                    MatlRow.Item("Project") = ""
                                End If
                            Else
                                MatlRow.Item("OwnerCode") = "G"
                                MatlRow.Item("Project") = "QGD04LEASE"
                            End If
                        End If
                    ' TI E or R: a line for which StrIndexOf(OwnerCode, "JHR") is not -1 gets the
                    ' same period and shipper rule, S or A with blank project before 200310, G on
                    ' QGD04LEASE from then on.
                    Case "E", "R"
                        If Not StrIndexOf(MatlRow.Item("OwnerCode").ToString, "JHR") = -1 Then
                            If ProcessPeriod < 200310 Then
                                If ShipperRIS.Substring(1, 1) = "R" Then
                                    MatlRow.Item("OwnerCode") = "S"
                                    MatlRow.Item("Project") = ""
                                Else
                                    MatlRow.Item("OwnerCode") = "A"
                                    MatlRow.Item("Project") = ""
                                End If
                            Else
                                MatlRow.Item("OwnerCode") = "G"
                                MatlRow.Item("Project") = "QGD04LEASE"
                            End If
                        End If

                    ' TI F: a line for which StrIndexOf(OwnerCode, "JR") is not -1 becomes owner J
                    ' with blank project, except an R shipper before period 200310, which gives
                    ' owner R.
                    Case "F"
                        If Not StrIndexOf(MatlRow.Item("OwnerCode").ToString, "JR") = -1 Then
                            If ShipperRIS.Substring(1, 1) = "R" Then
                                If ProcessPeriod < 200310 Then
                                    MatlRow.Item("OwnerCode") = "R"
                                    MatlRow.Item("Project") = ""
                                Else
                                    MatlRow.Item("OwnerCode") = "J"
                                    MatlRow.Item("Project") = ""

                                End If
                            Else
                                MatlRow.Item("OwnerCode") = "J"
                                MatlRow.Item("Project") = ""

                            End If
                        End If

                    ' TI G or S: a G line on QGD04LEASE becomes owner J from period 200310 on;
                    ' before that an R shipper gives R, a Q shipper H and any other J, always with
                    ' a blank project.
                    Case "G", "S"
                        If MatlRow.Item("OwnerCode").ToString = "G" AndAlso MatlRow.Item("Project").ToString = "QGD04LEASE" Then
                            Select Case ShipperRIS.Substring(1, 1)
                                Case "R"
                                    If ProcessPeriod < 200310 Then
                                        MatlRow.Item("OwnerCode") = "R"
                                        MatlRow.Item("Project") = ""
                                    Else
                                        MatlRow.Item("OwnerCode") = "J"
                                        MatlRow.Item("Project") = ""
                                    End If
                                Case Else
                                    If ShipperRIS.Substring(1, 1) = "Q" Then
                                        If ProcessPeriod < 200310 Then
                                            MatlRow.Item("OwnerCode") = "H"
                                            MatlRow.Item("Project") = ""
                                        Else
                                            MatlRow.Item("OwnerCode") = "J"
                                            MatlRow.Item("Project") = ""
                                        End If
                                    Else
                                        MatlRow.Item("OwnerCode") = "J"
                                        MatlRow.Item("Project") = ""
                                    End If
                            End Select
                        End If
                End Select

                'Physical form should not be transferred between vendors
                If ShipperRIS.Substring(1, 1) = "V" Then
                    ' For a shipper whose second RIS character is V, NRCCode and UseCode are
                    ' cleared on every line, whatever the TI code.
                    MatlRow.Item("NRCCode") = ""
                    MatlRow.Item("UseCode") = ""
                End If
            Next

        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability SetCDCloneFields Error: ", ex.Message)
            Throw LSEXCEPT
        End Try

    End Sub
    ''' <summary>
    ''' Open project backout
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub OpenProjectBackout()
    End Sub
    ''' <summary>
    ''' Main Compatability Routine
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CompatibilityEditCheck()

        Dim HeaderPairExists As Boolean
        Dim DPROW As DataRow = Nothing
        Try
            Dim LetterClass As String

            ' Every live header of the series is edited, originals and clones alike, in VersionID
            ' order; the Select array fixes the set before any error is logged.
            For Each HeaderRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString, "SeriesID, VersionID")
                If RowDeleted(HeaderRow) Then Continue For

                SetheaderValues()
                'get the processPeriod Values
                For Each ProRow In trData.Tables("TRANSACTIONPROCESS").Select("VersionID = " & VersionID.ToString, "VersionID")
                    ' Only the first process row returned for the version is loaded (ordered by
                    ' VersionID alone); the ProcessCode tested below is read after this call.
                    SetProcessValues()
                    Exit For

                Next

                ' Headers with errors get neither compatibility edits nor the obligation excess
                ' check.
                If Not HasErrors Then

                    ' The edit depends on the trimmed PairCode: "$" for records marked unpaired,
                    ' "*", blank for no partner, or a partner's action letter.
                    Select Case Trim(PairCode)
                        ' A C or D marked "$" with no detail lines is an error: 592 when the
                        ' process code is Z, 55 otherwise; other "$" headers pass.
                        Case "$"
                            ' this check should only apply to a final activity C and D 
                            If "CD".IndexOf(ActionCode) <> -1 AndAlso NumberofLines = 0 Then
                                If ProcessCode = "Z" Then
                                    LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 592)
                                Else
                                    LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 55)
                                End If
                            End If
                        ' PairCode "*" is accepted without any edit.
                        Case "*"

                        ' A blank PairCode means no partner was assigned; the error follows from
                        ' the action code, and codes not listed pass.
                        Case ""
                            Select Case Trim(ActionCode)

                                Case "A"
                                    ' An unpaired A within one RIS logs 52; between RIS it logs
                                    ' 1845 unless the receiver RIS starts with Q or V.
                                    If ShipperRIS = ReceiverRIS Then
                                        LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 52)
                                    Else
                                        If Left(Trim(ReceiverRIS), 1) <> "Q" And Left(Trim(ReceiverRIS), 1) <> "V" Then
                                            LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 1845)
                                        End If
                                    End If
                                Case "B", "E"
                                    ' An unpaired B or E logs 54 when neither category is D, M or
                                    ' 9. After activity year 1992 it also logs 54 when the
                                    ' receiver category is outside DM9 or the shipper's inside it,
                                    ' unless it is a V receiver with a DM9 shipper. PadRight(1)
                                    ' keeps a blank category from matching at index 0.
                                    If Not ("DM9".IndexOf(ReceiverCategory.PadRight(1)) <> -1 OrElse "DM9".IndexOf(ShipperCategory.PadRight(1)) <> -1) OrElse _
                                            (ActivityDate.Year > 1992 AndAlso ("DM9".IndexOf(ReceiverCategory.PadRight(1)) = -1 OrElse "DM9".IndexOf(ShipperCategory.PadRight(1)) <> -1) AndAlso _
                                            (Not String.Equals(ReceiverCategory, "V") OrElse "DM9".IndexOf(ShipperCategory.PadRight(1)) = -1)) Then
                                        LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 54)
                                    End If
                                    ' A second 54 is logged when both the current process period
                                    ' and PairedProcessPeriod precede the header's own period. No
                                    ' search runs for a blank PairCode, so PairedProcessPeriod
                                    ' holds what the last lookup left; a repeat 54 is dropped by
                                    ' the duplicate test in LogCompatError.
                                    If CurrentProcessPeriod < ProcessPeriod And PairedProcessPeriod < ProcessPeriod Then
                                        LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 54)
                                    End If
                                Case "J", "S", "N", "T", "U"
                                    ' Unpaired J, S, N, T and U headers need an A somewhere in the
                                    ' series, otherwise 58.
                                    If trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = 'A'").Length = 0 Then
                                        LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 58)
                                    End If
                                ' An unpaired Y logs 629 and an unpaired X 630.
                                Case "Y"
                                    LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 629)
                                Case "X"
                                    LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 630)
                                Case Else
                            End Select

                        ' A letter PairCode names the partner's action; the partner is searched
                        ' with a blank flag, then G, then X, using the overload that leaves the
                        ' Paired… fields alone.
                        Case "A", "B", "C", "D", "E", "J", "N", "S", "T", "U", "X"
                            HeaderPairExists = True
                            ' PairedHeaderRow is a shared field; the parameterless
                            ' SetPairedHeaderValues below is called only after one of these
                            ' searches set it.
                            PairedHeaderRow = FindPair(PairCode, CorrectionNumber, " ")
                            If Not PairedHeaderRow Is Nothing Then
                                LetterClass = " "
                            Else
                                PairedHeaderRow = FindPair(PairCode, CorrectionNumber, "G")
                                If Not PairedHeaderRow Is Nothing Then
                                    LetterClass = "G"
                                Else
                                    PairedHeaderRow = FindPair(PairCode, CorrectionNumber, "X")
                                    LetterClass = "X"
                                    ' HeaderPairExists stays True when any of the three searches
                                    ' found a row; LetterClass records which flag matched.
                                    If PairedHeaderRow Is Nothing Then
                                        HeaderPairExists = False
                                    End If
                                End If
                            End If

                            If HeaderPairExists Then
                                SetPairedHeaderValues()

                                Select Case ActionCode

                                    Case "A", "X"
                                        ' A and X headers whose PairCode StrIndexOf finds in
                                        ' "BEJSY" get the material and obligation comparisons.
                                        If Not StrIndexOf(PairCode, "BEJSY") = -1 Then
                                            ABCompatibilityCheck()
                                            ObligationCompatibilityCheck()
                                        End If

                                        'SPECIFIC DATE COMPARISON FOR PAIR DEPENDING ON ACTION AND PAIR CODE
                                        If String.Equals(ActionCode, "A") Then

                                            Select Case PairCode
                                                ' A paired with N: the N record (blank, then G, then
                                                ' X flag) must not be dated before the A, else 48;
                                                ' PairCheck(599) then applies when the series has no
                                                ' blank B, E or J with this correction number.
                                                Case "N"
                                                    'REQUIRES THAT ALL A-N TRANSACTIONS HAVE PAIRS WITH THE DATE NOT EARLIER THAN THAT OF THE A TRANSACTION.
                                                    DPROW = FindPair(PairCode, CorrectionNumber, " ")

                                                    'CHECK FOR G PAIR.
                                                    If DPROW Is Nothing Then
                                                        DPROW = FindPair(PairCode, CorrectionNumber, "G")
                                                        If DPROW Is Nothing Then DPROW = FindPair(PairCode, CorrectionNumber, "X")
                                                    End If

                                                    ' The N record's ActivityDate is compared with the
                                                    ' A's.
                                                    If GetDateValue(DPROW, "ActivityDate") < ActivityDate Then
                                                        LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 48)
                                                    End If

                                                    ' PairCheck may add error 599 from the A's own
                                                    ' material lines.
                                                    PairCheck(599)

                                                ' A paired with T: the same date rule gives 49, with
                                                ' no PairCheck.
                                                Case "T"
                                                    DPROW = FindPair(PairCode, CorrectionNumber, " ")

                                                    'CHECK FOR G PAIR.
                                                    If DPROW Is Nothing Then
                                                        DPROW = FindPair(PairCode, CorrectionNumber, "G")
                                                        If DPROW Is Nothing Then DPROW = FindPair(PairCode, CorrectionNumber, "X")
                                                    End If

                                                    If GetDateValue(DPROW, "ActivityDate") < ActivityDate Then
                                                        LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 49)
                                                    End If


                                                ' A paired with U: the same date rule gives 51,
                                                ' followed by PairCheck(598).
                                                Case "U"
                                                    DPROW = FindPair(PairCode, CorrectionNumber, " ")

                                                    'CHECK FOR G PAIR.
                                                    If DPROW Is Nothing Then
                                                        DPROW = FindPair(PairCode, CorrectionNumber, "G")
                                                        If DPROW Is Nothing Then DPROW = FindPair(PairCode, CorrectionNumber, "X")
                                                    End If

                                                    If GetDateValue(DPROW, "ActivityDate") < ActivityDate Then
                                                        LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 51)
                                                    End If
                                                    PairCheck(598)
                                            End Select
                                        ElseIf String.Equals(ActionCode, "X") Then

                                            'HERE IS THE CHECK FOR BACKOUTS
                                            Select Case PairCode
                                                ' An X paired with Y must carry exactly the same
                                                ' ActivityDate as the blank Y record, otherwise
                                                ' 1846.
                                                Case "Y"

                                                    DPROW = FindPair(PairCode, CorrectionNumber, " ")

                                                    If GetDateValue(DPROW, "ActivityDate") <> ActivityDate Then
                                                        LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 1846)
                                                    End If

                                            End Select


                                        End If


                                    Case "B", "E", "J", "S", "Y"

                                        ' B, E, J, S and Y headers paired with A or X get the A-B
                                        ' comparisons; with an X partner the activity dates must
                                        ' also match exactly (1846).
                                        If Not StrIndexOf(PairCode, "AX") = -1 Then
                                            If PairCode = "X" Then
                                                DPROW = FindPair(PairCode, CorrectionNumber, " ")
                                                If GetDateValue(DPROW, "ActivityDate") <> ActivityDate Then
                                                    LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 1846)
                                                End If
                                            End If

                                            ABCompatibilityCheck()
                                            ObligationCompatibilityCheck()
                                        ElseIf StrIndexOf(ActionCode, "JS") <> -1 AndAlso ActionCode = PairCode Then
                                            JBCompatibilityCheck()
                                            ObligationCompatibilityCheck()
                                        End If


                                    Case "C", "D"
                                        'IF THE PAIR CODE IS C OR D THEN WE GO AND LOOK FOR A PAIR
                                        If Not StrIndexOf(PairCode, "CD") = -1 AndAlso ActionCode <> PairCode Then
                                            CDCompatibilityCheck()

                                            ' A C-D pair with differing action codes goes through
                                            ' CDCompatibilityCheck; obligations are compared only
                                            ' when both sides have detail lines.
                                            If NumberofLines <> 0 And PairedNumberofLines <> 0 Then
                                                ObligationCompatibilityCheck()
                                            End If
                                        End If


                                    ' A U paired with U compares its ActivityDate with a blank B
                                    ' partner (error 51) or, with no B, a blank E partner (49); a
                                    ' U dated earlier than that partner fails.
                                    Case "U"
                                        'COMPARE AGAINST THE ACTIVITY DATE OF A B OR E PAIR
                                        If PairCode = "U" Then

                                            'TEST FOR B PAIRS
                                            DPROW = FindPair("B", CorrectionNumber, " ")

                                            If Not DPROW Is Nothing Then
                                                ' Example: a U dated one day before its blank B
                                                ' partner logs 51.
                                                If ActivityDate < GetDateValue(DPROW, "ActivityDate") Then
                                                    LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 51)
                                                End If
                                            Else
                                                'check for E pairs
                                                DPROW = FindPair("E", CorrectionNumber, " ")
                                                If Not DPROW Is Nothing Then
                                                    If ActivityDate < GetDateValue(DPROW, "ActivityDate") Then
                                                        LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 49)
                                                    End If
                                                End If
                                            End If
                                        End If

                                End Select
                            End If

                    End Select

                    'Obligation Exceed Check
                    If "ABCDE".IndexOf(ActionCode) <> -1 AndAlso GeneratedData.Trim = "" AndAlso NumberofLines > 0 Then
                        ' Original A, B, C, D and E headers with detail lines get the obligation
                        ' excess check, paired or not, as long as they have no errors.
                        ObligationExceedCheck()
                    End If

                End If

            Next

        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability CompatibilityEditCheck Error: ", ex.Message)
            Throw LSEXCEPT
        End Try

    End Sub

    ''' <summary>
    ''' Compatibility edit checking for A-B pairs.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ABCompatibilityCheck()

        Try

            Dim SlashLocc As Integer
            Dim SlashLocP As Integer
            Dim PairedBackedOut As Boolean = False
            Dim ActionBackedOut As Boolean = False

            ' A generated record on either side ends the check at once, so clones are never
            ' compared here.
            If GetStringValue(PairedHeaderRow, "GeneratedData") <> "" OrElse GeneratedData.Trim <> "" Then

                Exit Sub

            End If

            ' Error 1: a B or E header dated earlier than its partner.
            If ActivityDate < GetDateValue(PairedHeaderRow, "ActivityDate") AndAlso Not "BE".IndexOf(ActionCode) = -1 Then
                LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 1)
            End If

            ' Error 3: the TI codes of the pair differ.
            If TiCode <> PairedTICode Then
                LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 3)
            End If

            ' Error 4: either the for-account or the to-account differs.
            If GetStringValue(PairedHeaderRow, "ForAccount") <> ForAccount OrElse GetStringValue(PairedHeaderRow, "ToAccount") <> ToAccount Then
                LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 4)
            End If

            ' The transfer authority checks run only when either TI code is F.
            If PairedTICode = "F" OrElse TiCode = "F" Then
                SlashLocc = StrIndexOf("-", TransferAuthority)
                SlashLocP = StrIndexOf("-", PairedTransferAuthority)

                ' These authority tests apply when the partner has an authority and StrIndexOf
                ' finds its action code in "BDE", or this header has an authority and is B, D or
                ' E.
                If Not (PairedTransferAuthority.Trim = "" OrElse StrIndexOf(PairedActionCode, "BDE") = -1) OrElse (TransferAuthority.Trim <> "" AndAlso Not "BDE".IndexOf(ActionCode) = -1) Then

                    ' Error 5: when either authority is not numeric and either StrIndexOf result
                    ' is 8, the first eight characters must agree; short values are padded with
                    ' blanks, so "AB12" is compared as "AB12    ".
                    If Not IsNumeric(PairedTransferAuthority) OrElse Not IsNumeric(TransferAuthority) Then
                        'perform a comparison on the first 8 elements of the transfer authority
                        If SlashLocP = 8 OrElse SlashLocc = 8 Then
                            If TransferAuthority.PadRight(8).Substring(0, 8) <> PairedTransferAuthority.PadRight(8).Substring(0, 8) Then
                                LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 5)
                            End If
                        End If
                    End If
                End If

                If Not (PairedTransferAuthority.Trim = "" OrElse StrIndexOf(PairedActionCode, "BDE") = -1) OrElse (TransferAuthority.Trim <> "" AndAlso Not "BDE".IndexOf(ActionCode) = -1) Then

                    ' Error 6: a numeric partner authority with StrIndexOf result 7 must agree
                    ' with this one in its first seven characters.
                    If IsNumeric(PairedTransferAuthority) AndAlso SlashLocP = 7 AndAlso TransferAuthority.PadRight(7).Substring(0, 7) <> PairedTransferAuthority.PadRight(7).Substring(0, 7) Then
                        LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 6)
                    End If
                End If

                ' Error 7 for receiver category T with any authority present: raised only when
                ' both the eight-character and the seven-character prefixes differ.
                If ReceiverCategory = "T" AndAlso (Not String.IsNullOrEmpty(TransferAuthority.Trim) OrElse Not String.IsNullOrEmpty(PairedTransferAuthority.Trim)) Then
                    If TransferAuthority.PadRight(8).Substring(0, 8) <> PairedTransferAuthority.PadRight(8).Substring(0, 8) Then
                        'now check the number and the year
                        If TransferAuthority.PadRight(7).Substring(0, 7) <> PairedTransferAuthority.PadRight(9).Substring(0, 7) Then

                            ' The partner is padded to nine before its first seven are taken,
                            ' which gives the same seven characters as padding to seven.
                            LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 7)
                        End If
                    End If
                End If

                If Not (PairedTransferAuthority.Trim = "" OrElse StrIndexOf(PairedActionCode, "BDE") = -1) OrElse (TransferAuthority.Trim <> "" AndAlso Not "BDE".IndexOf(ActionCode) = -1) Then

                    ' Error 8 for shipper category T with a non-blank partner authority prefix:
                    ' both prefixes differ, or, failing that, both values have non-blank
                    ' characters 10 to 17 that differ.
                    If ShipperCategory = "T" AndAlso PairedTransferAuthority.PadRight(8).Substring(0, 8).Trim <> "" Then
                        If (TransferAuthority.PadRight(8).Substring(0, 8) <> PairedTransferAuthority.PadRight(8).Substring(0, 8)) AndAlso (TransferAuthority.PadRight(7).Substring(0, 7) <> PairedTransferAuthority.PadRight(7).Substring(0, 7)) Then
                            LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 8)
                        ElseIf (TransferAuthority.PadRight(17).Substring(9, 8).Trim <> "" AndAlso PairedTransferAuthority.PadRight(17).Substring(9, 8).Trim <> "" AndAlso TransferAuthority.PadRight(17).Substring(9, 8) <> PairedTransferAuthority.PadRight(17).Substring(9, 8)) Then
                            ' Example: "12345678 AAAAAAAA" against "12345678 BBBBBBBB" agrees in
                            ' the prefix but differs in characters 10 to 17, so 8 is logged.
                            LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 8)
                        End If
                    End If
                End If
            End If

            ' Detail comparison needs lines on both sides; with a zero-line side, only the J test
            ' at the end runs.
            If PairedNumberofLines <> 0 AndAlso NumberofLines <> 0 Then

                ' PairedBackedOut is True for an A or C header, so the owner rules below test this
                ' header's owner against the partner's; otherwise the roles are swapped.
                If Not "AC".IndexOf(ActionCode) = -1 Then
                    'C and A detail comes from detail lines of another process period so it has the other sign
                    PairedBackedOut = True
                Else
                    PairedBackedOut = False
                End If

                ' ActionBackedOut is True only when the line counts match, and the material loop
                ' below runs only in that case, so inside the loop it is always True.
                If NumberofLines = PairedNumberofLines Then
                    ActionBackedOut = True
                Else
                    ActionBackedOut = False
                End If

                ' Both counts are non-zero inside this block, so a count mismatch logs error 10
                ' for every action code, C and D included.
                If PairedNumberofLines <> NumberofLines Then
                    If "CD".IndexOf(ActionCode) = -1 Then
                        LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 10)
                    ElseIf PairedNumberofLines <> 0 AndAlso NumberofLines <> 0 Then
                        LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 10)
                    End If

                ElseIf PairedNumberofLines = NumberofLines Then

                    ' Material lines are walked in LineNumber order; SetMatlValues loads
                    ' LineNumber, MaterialID and the owner values used below.
                    For Each MatlRow In trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & VersionID.ToString, "VersionID, LineNumber")
                        'look for the paired material line based on material line number
                        SetMatlValues()
                        ' The paired material line is found by LineNumber in the partner's
                        ' version.
                        If trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & PairedVersionID.ToString & " and LineNumber = " & LineNumber, "VersionID, LineNumber").Length > 0 Then
                            If trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & PairedVersionID.ToString & " and LineNumber = " & LineNumber, "VersionID, LineNumber").Length > 0 Then
                                PairedMatlRow = trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & PairedVersionID.ToString & " and LineNumber = " & LineNumber, "VersionID, LineNumber")(0)
                            Else
                                PairedMatlRow = Nothing
                            End If
                        Else
                            ' A missing paired line logs error 11 (not for C or D) and ends the
                            ' comparison of all further lines through Exit For.
                            If "CD".IndexOf(ActionCode) = -1 Then
                                LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 11, LineNumber, MaterialID)
                            End If
                            Exit For
                        End If

                        SetPairedMatlValues()

                        ' Error 11 is also logged, outside C and D, when the loaded paired line
                        ' number differs from this line's.
                        If LineNumber <> PairedLineNumber AndAlso "CD".IndexOf(ActionCode) = -1 Then
                            LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 11, LineNumber, MaterialID)
                        End If

                        'make sure elements and Isotopes match between the A/B
                        For Each ElemRow In trData.Tables("TRANSACTIONELEMENT").Select("MaterialID = " & MaterialID.ToString, "MaterialID, ElementID")
                            ' Each element of this line is loaded before the paired lookup below.
                            SetElemValues()
                            ' Each element of this line is compared with the first element of the
                            ' paired line, and each isotope with the first isotope of that
                            ' element. A paired line without element rows is not compared; one
                            ' without isotope rows raises an exception here, which the handler wraps.
                            Dim PairedElemRows() As DataRow = trData.Tables("TRANSACTIONELEMENT").Select("MaterialID = " & PairedMaterialID.ToString, "MaterialID, ElementID")
                            If PairedElemRows.Length = 0 Then Exit For
                            PairedElemRow = PairedElemRows(0)
                            SetPairedElemValues()

                            For Each IsoRow In trData.Tables("TRANSACTIONISOTOPE").Select("ElementID = " & ElementID.ToString, "ElementID, IsotopeID")
                                SetIsoValues()
                                PairedIsoRow = trData.Tables("TRANSACTIONISOTOPE").Select("ElementID = " & PairedElementID.ToString, "ElementID, IsotopeID")(0)
                                SetPairedIsoValues()

                                ' Weights are compared (error 12) only when neither side is E or
                                ' D; the line counts are equal throughout this loop. Example:
                                ' element weights 10.5 and 10.4 log 12.
                                If PairedNumberofLines = NumberofLines AndAlso "ED".IndexOf(ActionCode) = -1 AndAlso StrIndexOf(PairedActionCode, "ED") = -1 Then
                                    If ElementWeight <> PairedElementWeight OrElse IsotopeWeight <> PairedIsotopeWeight Then
                                        LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 12, LineNumber, MaterialID)
                                    End If
                                End If

                                ' TI A rule, error 13, with PairedBackedOut choosing which side's
                                ' owner is tested. When either period precedes 200310, a G owner
                                ' needs an owner in ABS on the other side. Otherwise a G owner
                                ' needs G on QGD04LEASE on the other side.
                                If (ActionBackedOut AndAlso PairedTICode = "A") OrElse TiCode = "A" Then
                                    If PairedProcessPeriod < 200310 OrElse ProcessPeriod < 200310 Then
                                        If PairedBackedOut Then
                                            If OwnerCode = "G" AndAlso StrIndexOf(PairedOwnerCode, "ABS") = -1 Then LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 13, LineNumber, MaterialID)
                                        Else
                                            If PairedOwnerCode = "G" AndAlso StrIndexOf(OwnerCode, "ABS") = -1 Then LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 13, LineNumber, MaterialID)
                                        End If
                                    Else
                                        If PairedBackedOut Then
                                            If OwnerCode = "G" AndAlso (PairedProject <> "QGD04LEASE" OrElse PairedOwnerCode <> "G") Then
                                                LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 13, LineNumber, MaterialID)
                                            End If
                                        Else
                                            If PairedOwnerCode = "G" AndAlso (Project <> "QGD04LEASE" OrElse OwnerCode <> "G") Then
                                                LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 13, LineNumber, MaterialID)
                                            End If
                                        End If
                                    End If
                                End If

                                ' TI B rule, error 14: before 200310 on either side, an owner in
                                ' ABS must be matched by one in ABS; from then on, G on QGD04LEASE
                                ' facing a non-G owner on QGD04LEASE fails.
                                If (ActionBackedOut AndAlso PairedTICode = "B") OrElse TiCode = "B" Then
                                    If PairedProcessPeriod < 200310 OrElse ProcessPeriod < 200310 Then
                                        If PairedBackedOut Then
                                            If StrIndexOf(OwnerCode, "ABS") <> -1 AndAlso StrIndexOf(PairedOwnerCode, "ABS") = -1 Then LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 14, LineNumber, MaterialID)
                                        Else
                                            If StrIndexOf(PairedOwnerCode, "ABS") <> -1 AndAlso StrIndexOf(OwnerCode, "ABS") = -1 Then LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 14, LineNumber, MaterialID)
                                        End If
                                    Else
                                        If PairedBackedOut Then
                                            If OwnerCode = "G" AndAlso Project = "QGD04LEASE" AndAlso PairedOwnerCode <> "G" AndAlso PairedProject = "QGD04LEASE" Then
                                                LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 14, LineNumber, MaterialID)
                                            End If
                                        Else
                                            If PairedOwnerCode = "G" AndAlso PairedProject = "QGD04LEASE" AndAlso OwnerCode <> "G" AndAlso Project = "QGD04LEASE" Then
                                                LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 14, LineNumber, MaterialID)
                                            End If
                                        End If
                                    End If
                                End If

                                ' TI C rule, error 15: the older form (owners in AB) applies only
                                ' when both periods precede 200310, unlike the A and B rules where
                                ' one side suffices.
                                If (ActionBackedOut AndAlso PairedTICode = "C") OrElse TiCode = "C" Then
                                    If PairedProcessPeriod < 200310 AndAlso ProcessPeriod < 200310 Then
                                        If PairedBackedOut Then
                                            If StrIndexOf(OwnerCode, "AB") <> -1 AndAlso StrIndexOf(PairedOwnerCode, "AB") = -1 Then LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 15, LineNumber, MaterialID)
                                        Else
                                            If StrIndexOf(PairedOwnerCode, "AB") <> -1 AndAlso StrIndexOf(OwnerCode, "AB") = -1 Then LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 15, LineNumber, MaterialID)
                                        End If
                                    Else
                                        If PairedBackedOut Then
                                            If OwnerCode = "G" AndAlso Project = "QGD04LEASE" AndAlso PairedOwnerCode <> "G" AndAlso PairedProject = "QGD04LEASE" Then
                                                LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 15, LineNumber, MaterialID)
                                            End If
                                        Else
                                            If PairedOwnerCode = "G" AndAlso PairedProject = "QGD04LEASE" AndAlso OwnerCode <> "G" AndAlso Project = "QGD04LEASE" Then
                                                LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 15, LineNumber, MaterialID)
                                            End If
                                        End If
                                    End If
                                End If

                                ' TI D rule, error 16: with both periods before 200310, an owner
                                ' in ABS facing an owner that sorts below "G" fails, e.g. "A"
                                ' sorts below "G" but "J" does not; later periods use the
                                ' QGD04LEASE form.
                                If (ActionBackedOut AndAlso PairedTICode = "D") OrElse TiCode = "D" Then
                                    If PairedProcessPeriod < 200310 AndAlso ProcessPeriod < 200310 Then
                                        If PairedBackedOut Then
                                            If StrIndexOf(OwnerCode, "ABS") <> -1 AndAlso PairedOwnerCode < "G" Then LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 16, LineNumber, MaterialID)
                                        Else
                                            If StrIndexOf(PairedOwnerCode, "ABS") <> -1 AndAlso OwnerCode < "G" Then LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 16, LineNumber, MaterialID)
                                        End If
                                    Else
                                        If PairedBackedOut Then
                                            If OwnerCode = "G" AndAlso Project = "QGD04LEASE" AndAlso PairedOwnerCode <> "G" AndAlso PairedProject = "QGD04LEASE" Then
                                                LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 16, LineNumber, MaterialID)
                                            End If
                                        Else
                                            If PairedOwnerCode = "G" AndAlso PairedProject = "QGD04LEASE" AndAlso OwnerCode <> "G" AndAlso Project = "QGD04LEASE" Then
                                                LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 16, LineNumber, MaterialID)
                                            End If
                                        End If
                                    End If

                                    ' For TI D in any period, a J or H owner facing neither when
                                    ' either comp code is 773, or an R owner facing a non-R owner,
                                    ' also logs 16.
                                    If PairedBackedOut Then
                                        If StrIndexOf(OwnerCode, "JH") <> -1 AndAlso StrIndexOf(PairedOwnerCode, "JH") = -1 AndAlso (CompCode = "773" OrElse PairedCompCode = "773") Then
                                            LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 16, LineNumber, MaterialID)
                                        End If
                                        If OwnerCode = "R" AndAlso PairedOwnerCode <> "R" Then LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 16, LineNumber, MaterialID)
                                    Else
                                        If StrIndexOf(PairedOwnerCode, "JH") <> -1 AndAlso StrIndexOf(OwnerCode, "JH") = -1 AndAlso (CompCode = "773" OrElse PairedCompCode = "773") Then
                                            LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 16, LineNumber, MaterialID)
                                        End If
                                        If PairedOwnerCode = "R" AndAlso OwnerCode <> "R" Then LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 16, LineNumber, MaterialID)
                                    End If

                                End If

                                ' Error 17 applies only when both sides are original records,
                                ' either TI code is E or R, and PairedBackedOut is set: an owner
                                ' in GABS facing an owner outside JHRU.
                                If String.IsNullOrEmpty(PairedGeneratedData.Trim) AndAlso String.IsNullOrEmpty(GeneratedData.Trim) Then
                                    If ActionBackedOut AndAlso (StrIndexOf(PairedTICode, "ER") <> -1 OrElse Not StrIndexOf(TiCode, "ER") = -1) Then
                                        If PairedBackedOut Then
                                            If StrIndexOf(OwnerCode, "GABS") <> -1 AndAlso StrIndexOf(PairedOwnerCode, "JHRU") = -1 Then
                                                LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 17, LineNumber, MaterialID)
                                            End If
                                        End If
                                    End If
                                End If

                                ' The remaining per-isotope rules apply only when neither side is
                                ' C or D.
                                If StrIndexOf(PairedActionCode, "CD") = -1 AndAlso "CD".IndexOf(ActionCode) = -1 Then

                                    ' Error 19 applies when the partner's TI code is G or S or
                                    ' this header's is G or S. Before 200310 on both sides, a J, H
                                    ' or R owner must face G. Otherwise a J owner must face G
                                    ' outside QGD04LEASE.
                                    If ActionBackedOut AndAlso (Not (PairedTICode <> "G" AndAlso PairedTICode <> "S" AndAlso TiCode <> "G") OrElse TiCode = "S") Then

                                        If PairedProcessPeriod < 200310 AndAlso ProcessPeriod < 200310 Then
                                            If PairedBackedOut Then
                                                If (OwnerCode = "J" OrElse OwnerCode = "H" OrElse OwnerCode = "R") AndAlso PairedOwnerCode <> "G" Then LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 19, LineNumber, MaterialID)
                                            Else
                                                If (PairedOwnerCode = "J" OrElse PairedOwnerCode = "H" OrElse PairedOwnerCode = "R") AndAlso OwnerCode <> "G" Then LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 19, LineNumber, MaterialID)
                                            End If
                                        Else
                                            'Condition to support movement records that move material off site
                                            If PairedBackedOut Then
                                                If OwnerCode = "J" AndAlso (PairedOwnerCode <> "G" OrElse PairedProject = "QGD04LEASE") Then
                                                    LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 19, LineNumber, MaterialID)
                                                End If
                                            ElseIf PairedOwnerCode = "J" AndAlso (OwnerCode <> "G" OrElse Project = "QGD04LEASE") Then
                                                LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 19, LineNumber, MaterialID)
                                            End If
                                        End If
                                    End If

                                    ' Error 20 for a blank TI code on either side applies only if
                                    ' the receiver's fourth RIS character is not in AGRHIL and
                                    ' neither RIS begins with QZ or V. The final clause must also
                                    ' hold: the shipper is R, the shipper's fourth character is
                                    ' outside HILAGR, the receiver is not V, or the receiver's
                                    ' third character does not sort after "K".
                                    If ActionBackedOut AndAlso (PairedTICode.Trim.Length = 0 OrElse TiCode.Trim.Length = 0) AndAlso _
                                            StrIndexOf(ReceiverRIS.PadRight(4).Substring(3, 1), "AGRHIL") = -1 AndAlso ReceiverRIS.PadRight(4).Substring(3, 1) <> "R" AndAlso _
                                            Not ShipperRIS.Substring(0, 2) = "QZ" AndAlso Not ReceiverRIS.Substring(0, 2) = "QZ" AndAlso Not ReceiverRIS.Substring(0, 1) = "V" AndAlso Not ShipperRIS.Substring(0, 1) = "V" AndAlso _
                                            (Not (Not ShipperRIS.Substring(0, 1) = "R" AndAlso Not StrIndexOf(ShipperRIS.PadRight(4).Substring(3, 1), "HILAGR") = -1 AndAlso ReceiverRIS.Substring(0, 1) = "V") OrElse Not ReceiverRIS.Substring(2, 1) > "K") Then

                                        If PairedBackedOut Then
                                            If StrIndexOf(OwnerCode, "JHRU") <> -1 AndAlso StrIndexOf(PairedOwnerCode, "JHRU") = -1 Then
                                                LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 20, LineNumber, MaterialID)
                                            End If
                                        Else
                                            If StrIndexOf(PairedOwnerCode, "JHRU") <> -1 AndAlso StrIndexOf(OwnerCode, "JHRU") = -1 Then
                                                LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 20, LineNumber, MaterialID)
                                            End If
                                        End If

                                        ' With both periods before 200310, G on one side only is
                                        ' error 20; later periods compare G with project
                                        ' QGD04LEASE instead.
                                        If ProcessPeriod < 200310 AndAlso PairedProcessPeriod < 200310 Then
                                            If (OwnerCode = "G" AndAlso PairedOwnerCode <> "G") OrElse (OwnerCode <> "G" AndAlso PairedOwnerCode = "G") Then
                                                LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 20, LineNumber, MaterialID)
                                            End If
                                        Else
                                            If Not (OwnerCode <> "G" OrElse Project = "QGD04LEASE" OrElse PairedOwnerCode = "G" AndAlso PairedProject <> "QGD04LEASE") OrElse PairedOwnerCode = "G" AndAlso PairedProject <> "QGD04LEASE" AndAlso (OwnerCode <> "G" OrElse Project = "QGD04LEASE") Then
                                                LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 20, LineNumber, MaterialID)
                                            End If
                                        End If
                                    End If

                                    'pairs with a generated G record
                                    If ActionBackedOut AndAlso PairedGeneratedData = "G" AndAlso _
                                            ((Not (StrIndexOf(PairedTICode, "DGSF") = -1 AndAlso StrIndexOf(TiCode, "DGSF") = -1) OrElse PairedTICode.Trim = "") Or TiCode = "") AndAlso _
                                            StrIndexOf(ReceiverRIS.PadRight(4).Substring(3, 1), "AGHRIL") = -1 AndAlso ReceiverRIS.PadRight(4).Substring(3, 1) <> "R" AndAlso _
                                            Not ShipperRIS.Substring(0, 2) = "QZ" AndAlso Not ReceiverRIS.Substring(0, 2) = "QZ" AndAlso Not ReceiverRIS.Substring(0, 1) = "V" AndAlso Not ShipperRIS.Substring(0, 1) = "V" AndAlso _
                                            (Not (Not ShipperRIS.Substring(0, 1) = "R" AndAlso Not StrIndexOf(ShipperRIS.PadRight(4).Substring(3, 1), "HILGAR") = -1 AndAlso ReceiverRIS.Substring(0, 1) = "V") OrElse Not ReceiverRIS.Substring(2, 1) > "K") Then

                                        ' Partner generated as G under the same RIS limits: with a
                                        ' blank TI code, a G owner shipped from category C, T or S
                                        ' to category L or W logs 20, excluding QGD04LEASE lines
                                        ' from 200310 on.
                                        If PairedTICode.Trim = "" OrElse TiCode.Trim = "" Then

                                            If PairedProcessPeriod < 200310 AndAlso ProcessPeriod < 200310 Then
                                                If PairedBackedOut Then
                                                    If OwnerCode = "G" AndAlso "CTS".IndexOf(ShipperCategory) <> -1 AndAlso Not "LW".IndexOf(ReceiverCategory) = -1 Then
                                                        LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 20, LineNumber, MaterialID)
                                                    End If
                                                ElseIf OwnerCode = "G" AndAlso "CTS".IndexOf(ShipperCategory) <> -1 AndAlso Not "LW".IndexOf(ReceiverCategory) = -1 Then
                                                    LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 20, LineNumber, MaterialID)
                                                End If
                                            Else
                                                If PairedBackedOut Then
                                                    If OwnerCode = "G" AndAlso Project <> "QGD04LEASE" AndAlso "CTS".IndexOf(ShipperCategory) <> -1 AndAlso Not "LW".IndexOf(ReceiverCategory) = -1 Then
                                                        LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 20, LineNumber, MaterialID)
                                                    End If
                                                Else
                                                    If PairedOwnerCode = "G" AndAlso PairedProject <> "QGD04LEASE" AndAlso "CTS".IndexOf(ShipperCategory) <> -1 AndAlso Not "LW".IndexOf(ReceiverCategory) = -1 Then
                                                        LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 20, LineNumber, MaterialID)
                                                    End If
                                                End If
                                            End If

                                        End If

                                        ' With both periods before 200310, a G owner facing a
                                        ' non-G owner when neither to-account is blank and a TI
                                        ' code is F logs 20, as does a non-G owner facing G; later
                                        ' periods add the QGD04LEASE project to both tests.
                                        If PairedProcessPeriod < 200310 AndAlso ProcessPeriod < 200310 Then

                                            If Not ((PairedToAccount.Trim <> "" AndAlso ToAccount.Trim <> "") OrElse (PairedTICode <> "F" AndAlso TiCode <> "F") OrElse (OwnerCode <> "G" OrElse PairedOwnerCode = "G")) OrElse (OwnerCode <> "G" AndAlso PairedOwnerCode = "G") Then
                                                LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 20, LineNumber, MaterialID)
                                            End If
                                        Else

                                            If Not ((PairedToAccount.Trim <> "" AndAlso ToAccount.Trim <> "") OrElse (PairedTICode <> "F" AndAlso TiCode <> "F") OrElse (OwnerCode <> "G" OrElse Project = "QGD04LEASE" OrElse (PairedOwnerCode = "G" AndAlso PairedProject <> "QGD04LEASE"))) OrElse (OwnerCode <> "G" AndAlso Project = "QGD04LEASE" AndAlso (PairedOwnerCode = "G" OrElse PairedProject <> "QGD04LEASE")) Then
                                                LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 20, LineNumber, MaterialID)
                                            End If
                                        End If

                                        ' Any partner or header TI code that StrIndexOf finds in
                                        ' "DGS" logs 20 whenever this generated-G block is
                                        ' entered.
                                        If StrIndexOf(PairedTICode, "DGS") <> -1 OrElse Not StrIndexOf(TiCode, "DGS") = -1 Then
                                            LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 20, LineNumber, MaterialID)
                                        End If
                                    End If

                                    '     LOOK FOR ERROR 21 NOW
                                    If (ActionBackedOut AndAlso StrIndexOf(PairedTICode, "ER") <> -1) OrElse _
                                            (StrIndexOf(TiCode, "ER") <> -1 AndAlso Not "AC".IndexOf(ActionCode) = -1) Then

                                        ' Error 21 for TI E or R: a comp code 773 line with an
                                        ' owner in HJRS must face a comp code 773 line with an
                                        ' owner in HJRS, checked from whichever side
                                        ' PairedBackedOut selects.
                                        If PairedBackedOut Then
                                            If CompCode = "773" AndAlso StrIndexOf(OwnerCode, "HJRS") <> -1 AndAlso (PairedCompCode <> "773" OrElse StrIndexOf(PairedOwnerCode, "HJRS") = -1) Then LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 21, LineNumber, MaterialID)
                                        Else
                                            If PairedCompCode = "773" AndAlso StrIndexOf(PairedOwnerCode, "HJRS") <> -1 AndAlso (CompCode <> "773" OrElse StrIndexOf(OwnerCode, "HJRS") = -1) Then LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 21, LineNumber, MaterialID)
                                        End If
                                    End If

                                    ' Error 22: the material types differ; ActionBackedOut is
                                    ' always True here.
                                    If ActionBackedOut Then
                                        If MaterialType <> PairedMaterialType Then LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 22, LineNumber, MaterialID)
                                    End If

                                End If

                                'INTRA-RIS Compat Error: Material Owner Code must be changed from G - only to G - Other Project.
                                If ActionBackedOut AndAlso ShipperRIS = ReceiverRIS AndAlso (PairedTICode.Trim = "" OrElse TiCode.Trim = "") Then
                                    ' Example within one RIS with a blank TI code: owner G with
                                    ' project P1 against project P2 logs 23.
                                    If (OwnerCode = "G" OrElse PairedOwnerCode = "G") AndAlso Project <> PairedProject Then
                                        LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 23, LineNumber, MaterialID)
                                    End If
                                End If

                            Next
                        Next

                    Next
                End If
            End If

            ' Error 27: a J pair with no lines on either side; the line number and material ID are
            ' whatever the last material lookup left, or the shared values from before when no
            ' line was read.
            If (PairedNumberofLines = 0 OrElse NumberofLines = 0) AndAlso PairCode = "J" Then
                LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 27, LineNumber, MaterialID)
            End If

        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability ABCompatibilityCheck Error: ", ex.Message)
            Throw LSEXCEPT
        End Try

    End Sub
    ''' <summary>
    ''' Compatibility edit checking for obliations.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ObligationCompatibilityCheck()
        ' The two counters are declared per call and so start at 0 each time.
        Dim OneVersionObligationCount As Integer
        Dim TwoVersionObligationCount As Integer
        Try
            Dim ObligationsExist As Boolean = False

            ' The obligation lines of each side are counted; only equal counts lead to the
            ' line-by-line comparison.
            For Each oblMatlRow In trData.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & VersionID.ToString, "VersionID, LineNumber")
                OneVersionObligationCount += 1
            Next

            For Each oblMatlRow In trData.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & PairedVersionID.ToString, "VersionID, LineNumber")
                TwoVersionObligationCount += 1
            Next

            'TRIGGER SECOND LEVEL OBLIGATION COMPATIBILITY EDITS. 
            'SECOND LEVEL COMPATIBILITY EDITS INCLUDE CHECKING FOR ELEMENT AND ISOTOPE DETAIL MATCHES.

            If OneVersionObligationCount = 0 AndAlso TwoVersionObligationCount = 0 Then
                ' With no obligation lines on either side there is nothing to compare.
                Exit Sub
            End If

            'IF THERE IS ANY DATA IN ONE END OR THE OTHER THEN IT COMPARES THE NUMBER OF DETAIL RECORDS
            If OneVersionObligationCount <> TwoVersionObligationCount Then
                ObligationsExist = False
            Else
                ObligationsExist = True
            End If

            ' Error 604: the counts differ and neither side has generated detail lines.
            If Not ObligationsExist _
                And (GeneratedDetailLines = "" _
                And PairedGeneratedDetailLines = "") _
                Then
                LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 604)
            End If

            ' From here on ObligationsExist is True throughout, so the repeated ObligationsExist
            ' tests below depend only on their other conditions.
            If ObligationsExist Then

                For Each oblMatlRow In trData.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & VersionID.ToString, "VersionID, LineNumber")
                    SetOblMatlValues()
                    ' The paired obligation line is looked up by this line's OblLineNumber in the
                    ' partner's version.
                    Dim obRows() As DataRow = trData.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & PairedVersionID.ToString & " AND LineNumber = " & OblLineNumber, "VersionID, LineNumber")

                    If obRows Is Nothing OrElse obRows.Length = 0 Then
                        PairedOblMatlRow = Nothing
                    Else
                        PairedOblMatlRow = obRows(0)
                        SetPairedOblMatlValues()
                    End If

                    For Each oblElemRow In trData.Tables("TRANSACTIONOBLIGATIONELEMENT").Select("OBLIGATIONID = " & ObligationID.ToString, "OBLIGATIONID, ElementID")
                        SetOblElemValues()
                        ' Every element of this line is compared with the first element of the
                        ' paired obligation line, not with a matching element.
                        obRows = trData.Tables("TRANSACTIONOBLIGATIONELEMENT").Select("OBLIGATIONID = " & PairedObligationID.ToString, "OBLIGATIONID, ElementID")

                        If obRows Is Nothing OrElse obRows.Length = 0 Then
                            PairedOblElemRow = Nothing
                        Else
                            PairedOblElemRow = obRows(0)
                            SetPairedOblElemValues()
                        End If

                        For Each oblIsoRow In trData.Tables("TRANSACTIONOBLIGATIONISOTOPE").Select("ElementID = " & oblElemRow.Item("ElementID").ToString, "ElementID, IsotopeID")
                            SetOblIsoValues()
                            ' Each isotope is compared with the first isotope of the paired
                            ' element.
                            obRows = trData.Tables("TRANSACTIONOBLIGATIONISOTOPE").Select("ElementID = " & PairedElementID.ToString, "ElementID, IsotopeID")
                            If obRows Is Nothing OrElse obRows.Length = 0 Then
                                PairedOblIsoRow = Nothing
                            Else
                                PairedOblIsoRow = obRows(0)
                                SetPairedOblIsoValues()
                            End If

                            ' Error 605: material types differ; Exit For skips the remaining
                            ' isotopes of this element only, and later elements and lines are
                            ' still compared.
                            If OblMaterialType <> PairedOblMaterialType Then
                                LogCompatObligationDetailError(trData, ProcessDetailTable, ProcessID, 605, OblLineNumber, ObligationID)
                                Exit For
                            End If

                            If ObligationsExist Then
                                If CountryOfObligation <> PairedCountryOfObligation Then
                                    LogCompatObligationDetailError(trData, ProcessDetailTable, ProcessID, 606, OblLineNumber, ObligationID)
                                End If
                            End If

                            ' Error 626 on weight differences applies only when either side is B,
                            ' J, S or X and both are original records.
                            If ObligationsExist AndAlso ("BJSX".IndexOf(ActionCode) <> -1 OrElse "BJSX".IndexOf(PairedActionCode) <> -1) AndAlso GeneratedData.Trim = "" AndAlso PairedGeneratedData = "" Then
                                If OblElementWeight <> PairedOblElementWeight OrElse OblIsotopeWeight <> PairedOblIsotopeWeight Then
                                    LogCompatObligationDetailError(trData, ProcessDetailTable, ProcessID, 626, OblLineNumber, ObligationID)
                                End If
                            End If

                            ' Error 627: the loaded paired line number differs from this line's.
                            If ObligationsExist AndAlso OblLineNumber <> PairedOblLineNumber Then
                                LogCompatObligationDetailError(trData, ProcessDetailTable, ProcessID, 627, OblLineNumber, ObligationID)
                            End If
                        Next

                    Next
                Next
            End If

        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability ObligationCompatibilityCheck Error: " & " OblID " & ObligationID & " VersionID: " & VersionID.ToString, ex.Message)
            ' Unlike the other handlers, this one calls ShowError(True) before rethrowing, and its
            ' message names the ObligationID and VersionID in use.
            LSEXCEPT.ShowError(True)
            Throw LSEXCEPT
        End Try
    End Sub


    ''' <summary>
    ''' Compatibility edit checking for J-B pairs.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub JBCompatibilityCheck()

        Try
            Dim JBVersionpaired As Boolean = False
            Dim JBPaircheck As Boolean = True
            Dim JBDetailPaired As Boolean = False

            ' Backed-out records keyed " JX" or " SX" are not compared.
            If HeaderRow.Item("PairKey").ToString = " JX" OrElse HeaderRow.Item("PairKey").ToString = " SX" Then Exit Sub
            ' Generated J and S records are not compared either.
            If (String.Equals(ActionCode, "J") OrElse (String.Equals(ActionCode, "S"))) AndAlso GeneratedData.Trim.Length > 0 Then
                Exit Sub
            End If

            'Look for the E or B Record paired with the J or S
            Dim PairHeaderRow As DataRow = FindPair("E", CorrectionNumber, " ")

            ' An E partner is preferred over a B; both are searched with a blank flag and without
            ' loading the Paired… fields, and with neither the check ends.
            If Not PairHeaderRow Is Nothing Then
                JBVersionpaired = True
            Else
                PairHeaderRow = FindPair("B", CorrectionNumber, " ")
                If Not PairHeaderRow Is Nothing Then
                    JBVersionpaired = True
                Else
                    Exit Sub
                End If
            End If

            ' Error 3: the TI codes differ.
            If PairHeaderRow("TiCode").ToString <> TiCode Then LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 3)

            ' Error 4: either account differs.
            If PairHeaderRow("ForAccount").ToString <> ForAccount OrElse PairHeaderRow("ToAccount").ToString <> ToAccount Then LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 4)

            'CHECK CAPTURE DATE OF THE TRANSACTION AGAINST THE CAPTURE DATE OF THE JB PAIR.
            If (PairHeaderRow("ActionCode").ToString = "J" AndAlso CDate(PairHeaderRow("Capturedate")) > Capturedate) OrElse _
                ("BE".IndexOf(PairHeaderRow("ActionCode").ToString) <> -1 AndAlso ActionCode = "J" AndAlso CDate(PairHeaderRow("Capturedate")) < Capturedate) Then
                ' Error 29 fails a J whose J partner was captured later, or whose B or E partner
                ' was captured earlier, than the J itself.
                LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 29)
            End If

            If (PairHeaderRow("ActionCode").ToString = "S" AndAlso CDate(PairHeaderRow("Capturedate")) > Capturedate) OrElse _
                ("BE".IndexOf(PairHeaderRow("ActionCode").ToString) <> -1 AndAlso ActionCode = "S" AndAlso CDate(PairHeaderRow("Capturedate")) < Capturedate) Then
                ' Error 589 applies the same capture order rule to S.
                LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 589)
            End If

            'CHECK NUMBER OF LINES AGAINST THE NUMBER OF LINES IN THE JB PAIR.
            If CInt(PairHeaderRow("NumberofLines")) <> NumberofLines Then
                ' Error 31: the line counts differ.
                LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 31)
            End If

            If CInt(PairHeaderRow("NumberofLines")) <> NumberofLines Then
                JBDetailPaired = False
            Else
                JBDetailPaired = True
            End If

            'zero lines between the J and the B record: no match up is required
            If Not (NumberofLines = 0 AndAlso CInt(PairHeaderRow("NumberofLines")) = 0) OrElse (CInt(PairHeaderRow("NumberofLines")) = 0 And NumberofLines <> 0) Then
                ' Detail is compared only when both sides have the same non-zero line count.
                If JBDetailPaired = True Then

                    For Each MatlRow In trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & VersionID.ToString, "VersionID, LineNumber")
                        SetMatlValues()

                        'look for the paired material line by line number
                        If trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & PairHeaderRow("VersionID").ToString & " and LineNumber = " & LineNumber.ToString, "VersionID, LineNumber").Length > 0 Then
                            ' The paired material line is found by LineNumber in the partner's
                            ' version; a missing one is passed over without error.
                            PairedMatlRow = trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & PairHeaderRow("VersionID").ToString & " and LineNumber = " & LineNumber.ToString, "VersionID, LineNumber")(0)
                        Else
                            PairedMatlRow = Nothing
                        End If

                        If Not PairedMatlRow Is Nothing Then
                            SetPairedMatlValues()

                            'make sure elements and Isotopes match between the J/B
                            For Each ElemRow In trData.Tables("TRANSACTIONELEMENT").Select("MaterialID = " & MaterialID.ToString, "MaterialID, ElementID")
                                SetElemValues()
                                Dim PairedElemRows() As DataRow = trData.Tables("TRANSACTIONELEMENT").Select("MaterialID = " & PairedMaterialID.ToString, "MaterialID, ElementID")
                                ' Each element is compared with the first element of the paired
                                ' line; a paired line without elements is passed over.
                                If PairedElemRows.Length > 0 Then PairedElemRow = PairedElemRows(0) Else PairedElemRow = Nothing

                                If Not PairedElemRow Is Nothing Then
                                    SetPairedElemValues()

                                    For Each IsoRow In trData.Tables("TRANSACTIONISOTOPE").Select("ElementID = " & ElementID.ToString, "ElementID, IsotopeID")
                                        SetIsoValues()
                                        ' Each isotope is compared with the first isotope of the
                                        ' paired element.
                                        PairedIsoRow = trData.Tables("TRANSACTIONISOTOPE").Select("ElementID = " & PairedElementID.ToString, "ElementID, IsotopeID")(0)
                                        SetPairedIsoValues()

                                        If LineNumber <> PairedLineNumber Then
                                            LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 32, LineNumber, MaterialID)
                                            ' Error 32: the line numbers differ; Exit For skips
                                            ' the remaining isotopes of this element.
                                            Exit For
                                        End If

                                        ' Errors 33 to 36 cover weights, material type, project
                                        ' and use code, each checked per isotope, so repeats are
                                        ' dropped by the duplicate test in LogCompatError.
                                        If ElementWeight <> PairedElementWeight OrElse IsotopeWeight <> PairedIsotopeWeight Then
                                            LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 33, LineNumber, MaterialID)
                                        End If

                                        If MaterialType <> PairedMaterialType Then
                                            LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 34, LineNumber, MaterialID)
                                        End If

                                        If Project <> PairedProject Then
                                            LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 35, LineNumber, MaterialID)
                                        End If

                                        If UseCode <> PairedUseCode Then
                                            LogCompatDetailError(trData, ProcessDetailTable, ProcessID, 36, LineNumber, MaterialID)
                                        End If

                                    Next
                                End If
                            Next
                        End If
                    Next
                End If
            End If

        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability JBCompatibilityCheck Error: ", ex.Message)
            Throw LSEXCEPT
        End Try


    End Sub
    ''' <summary>
    ''' Compatibility edit checking for C-D pairs.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CDCompatibilityCheck()

        Try
            'a C-D pair without detail lines is an error
            If PairedNumberofLines = 0 AndAlso NumberofLines = 0 Then
                ' Error 39: neither side of the C-D pair has detail lines.
                LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 39)
            End If

            ' Error 40: the TI codes differ.
            If PairedTICode <> TiCode Then
                LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 40)
            End If

            ' Error 41: either account differs.
            If ForAccount <> PairedForAccount OrElse PairedToAccount <> ToAccount Then
                LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 41)
            End If

            ' Within one RIS, error 42 requires equal capture dates on both sides.
            If ShipperRIS = ReceiverRIS Then
                'THE C-D PAIR IS WITHIN A RIS.
                If PairedCapturedate <> Capturedate Then
                    LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 42)
                End If
            End If

            'PERFORM THE REMAINING C-D COMPATIBILITY CHECKS IF EITHER TI CODE IS F OR IF THE C-D RECORD HAS ONE OR MORE DETAIL LINES.
            If (PairedTICode = "F" OrElse TiCode = "F") OrElse (PairedNumberofLines <> 0 OrElse NumberofLines <> 0) Then

                ' ABCompatibilityCheck runs when either TI code is F or either side has lines; it
                ' returns at once when either side is generated.
                ABCompatibilityCheck()

            End If

        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability CDCompatibilityCheck Error: ", ex.Message)
            Throw LSEXCEPT
        End Try

    End Sub
    ''' <summary>
    ''' Pair Check.
    ''' </summary>
    ''' <param name="ErrorID"></param>
    ''' <remarks></remarks>
    Private Sub PairCheck(ByVal ErrorID As Integer)
        Try
            Dim CorrRow As DataRow
            Dim PairExists As Boolean = False

            'LOOK FOR A B, E OR J RECORD
            CorrRow = FindPair("B", CorrectionNumber, " ")
            ' PairCheck acts only when the series has no blank B, E or J with this correction
            ' number other than this version.
            If CorrRow Is Nothing Then
                CorrRow = FindPair("E", CorrectionNumber, " ")
                If CorrRow Is Nothing Then
                    CorrRow = FindPair("J", CorrectionNumber, " ")
                    If CorrRow Is Nothing Then
                        ' The A's own material lines are scanned in LineNumber order and the first
                        ' line matching a rule sets PairExists.
                        For Each MatlRow In trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & VersionID.ToString, "VersionID, LineNumber")
                            SetMatlValues()

                            ' A blank TI code with owner G outside QGD04LEASE sets PairExists
                            ' through the Else branch.
                            If TiCode.Trim <> "" OrElse (OwnerCode <> "G" OrElse Project = "QGD04LEASE") Then
                                ' TI D with an owner in ABS, or G on QGD04LEASE, sets PairExists.
                                If TiCode = "D" AndAlso (StrIndexOf(OwnerCode, "ABS") <> -1 OrElse (OwnerCode = "G" AndAlso Project = "QGD04LEASE")) Then
                                    PairExists = True
                                    Exit For
                                ElseIf TiCode = "F" AndAlso OwnerCode = "G" AndAlso Project <> "QGD04LEASE" Then
                                    ' TI F with owner G outside QGD04LEASE also sets it.
                                    PairExists = True
                                    Exit For
                                End If
                            Else
                                PairExists = True
                                Exit For

                            End If
                        Next

                        ' Example: no B, E or J partner, TI D and a line owned A logs the ErrorID
                        ' passed in, 599 or 598.
                        If PairExists = True Then
                            LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, ErrorID)
                        End If

                    End If
                End If
            End If

        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability PairCheck Error: ", ex.Message)
            Throw LSEXCEPT
        End Try
    End Sub
    ''' <summary>
    ''' Obligation Exceed Check
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ObligationExceedCheck()

        Try
            Dim AHRow As DataRow
            Dim ActionCodeSelectString As String
            ' Each array holds sums per material type index 0 to 99, row 0 for element weight and
            ' row 1 for isotope weight; a GenericMaterialType outside 0 to 99 throws and is
            ' wrapped by the handler.
            Dim MaterialCodeArr(1, 99) As Double                            'element/isotope weight by material type
            Dim AObligationBalanceArr(1, 99) As Double                      'element/isotope obligation weight by material type, other countries of obligation
            Dim AObArr(1, 99) As Double                                     'element/isotope weight by material type, action code C
            Dim CObligationBalanceArr(1, 99) As Double                      'obligation weight, action code C, other countries of obligation
            Dim DObArr(1, 99) As Double                                     'element/isotope weight by material type, action code D
            Dim DObligationBalanceArr(1, 99) As Double                      'obligation weight, action code D, other countries of obligation
            Dim MObArr(1, 99) As Double                                     'element/isotope weight by material type, action code M
            Dim MObligationBalanceArr(1, 99) As Double                      'obligation weight, action code M, other countries of obligation
            Dim ObArr(1, 99) As Double                                      'element/isotope weight by material type, other action codes
            Dim ABNTUObligationBalanceArr(1, 99) As Double                  'obligation weight, other action codes, other countries of obligation
            ' The Balance2 arrays take obligation lines whose country of obligation is WR; the
            ' plain Balance arrays take all other countries.
            Dim AObligationBalance2Arr(1, 99) As Double                     'element/isotope obligation weight by material type, country of obligation WR
            Dim CObligationBalance2Arr(1, 99) As Double                     'obligation weight, action code C, country of obligation WR
            Dim DObligationBalance2Arr(1, 99) As Double                     'obligation weight, action code D, country of obligation WR
            Dim MObligationBalance2Arr(1, 99) As Double                     'obligation weight, action code M, country of obligation WR
            Dim ABNTUObligationBalance2Arr(1, 99) As Double                 'obligation weight, other action codes, country of obligation WR
            Dim I As Integer
            Dim MaterialTypeIter As Integer
            ' ObligationLineExceedsLimit ends True only when some material type fails a test,
            ' because the loop stops at that type and otherwise resets the flag.
            Dim ObligationLineExceedsLimit As Boolean
            Dim ObligationRecordExists As Boolean = False

            ' The headers summed depend on the action code: C reads A and C headers, M only M, D
            ' reads B, E and D, and any other reads every header except A, C, D and M.
            If ActionCode = "C" Then
                ActionCodeSelectString = " And ActionCode in ('A','C')"
            ElseIf ActionCode = "M" Then
                ActionCodeSelectString = " And ActionCode in ('M')"
            ElseIf ActionCode = "D" Then
                ActionCodeSelectString = " And ActionCode in ('B','E','D')"
            Else
                ActionCodeSelectString = " And ActionCode not in ('A','C','D','M')"
            End If

            ' Every selected header of the series contributes, including the header being checked,
            ' in VersionID order.
            For Each AHRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & ActionCodeSelectString, "SeriesID, VersionID")

                For Each MatlRow In trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & AHRow.Item("VersionID").ToString, "VersionID, LineNumber")
                    SetMatlValues()

                    For Each ElemRow In trData.Tables("TRANSACTIONELEMENT").Select("MaterialID = " & MaterialID.ToString, "MaterialID, ElementID")
                        SetElemValues()

                        For Each IsoRow In trData.Tables("TRANSACTIONISOTOPE").Select("ElementID = " & ElementID.ToString, "ElementID, IsotopeID")
                            SetIsoValues()
                            ' The material type index comes from GenericMaterialType as loaded by
                            ' the Set… calls above.
                            MaterialTypeIter = CInt(GenericMaterialType)

                            'Sum Element and Isotope Weight By MaterialType
                            MaterialCodeArr(0, MaterialTypeIter) = MaterialCodeArr(0, MaterialTypeIter) + Convert.ToDouble(ElementWeight)
                            ' All material weights go into MaterialCodeArr, whatever the action
                            ' code, and are also added to one action-code bucket.
                            MaterialCodeArr(1, MaterialTypeIter) = MaterialCodeArr(1, MaterialTypeIter) + Convert.ToDouble(IsotopeWeight)

                            ' The bucket is chosen by ActionCode: C, D, M or the rest.
                            If ActionCode = "C" Then
                                AObArr(0, MaterialTypeIter) = AObArr(0, MaterialTypeIter) + Convert.ToDouble(ElementWeight)
                                AObArr(1, MaterialTypeIter) = AObArr(1, MaterialTypeIter) + Convert.ToDouble(IsotopeWeight)
                            ElseIf ActionCode = "D" Then
                                DObArr(0, MaterialTypeIter) = DObArr(0, MaterialTypeIter) + Convert.ToDouble(ElementWeight)
                                DObArr(1, MaterialTypeIter) = DObArr(1, MaterialTypeIter) + Convert.ToDouble(IsotopeWeight)
                            ElseIf ActionCode = "M" Then
                                MObArr(0, MaterialTypeIter) = MObArr(0, MaterialTypeIter) + Convert.ToDouble(ElementWeight)
                                MObArr(1, MaterialTypeIter) = MObArr(1, MaterialTypeIter) + Convert.ToDouble(IsotopeWeight)
                            Else
                                ObArr(0, MaterialTypeIter) = ObArr(0, MaterialTypeIter) + Convert.ToDouble(ElementWeight)
                                ObArr(1, MaterialTypeIter) = ObArr(1, MaterialTypeIter) + Convert.ToDouble(IsotopeWeight)
                            End If
                        Next
                    Next
                Next

                ' Obligation lines are summed the same way, split by WR country and by action
                ' code.
                For Each oblMatlRow In trData.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & AHRow.Item("VersionID").ToString, "VersionID, LineNumber")
                    SetOblMatlValues()

                    For Each oblElemRow In trData.Tables("TRANSACTIONOBLIGATIONELEMENT").Select("ObligationID = " & ObligationID.ToString, "ObligationID, ElementID")
                        SetOblElemValues()
                        For Each oblIsoRow In trData.Tables("TRANSACTIONOBLIGATIONISOTOPE").Select("ElementID = " & ElementID.ToString, "ElementID, IsotopeID")
                            SetOblIsoValues()
                            ' The obligation index is taken from OblMaterialType through
                            ' GenericMaterialType.
                            MaterialTypeIter = CInt(GenericMaterialType(OblMaterialType))

                            'Sum obligation Element and Isotope Weight By MaterialType
                            If CountryOfObligation = "WR" Then
                                ' WR obligations go into AObligationBalance2Arr, all others into
                                ' AObligationBalanceArr.
                                AObligationBalance2Arr(0, MaterialTypeIter) = AObligationBalance2Arr(0, MaterialTypeIter) + Convert.ToDouble(OblElementWeight)
                                AObligationBalance2Arr(1, MaterialTypeIter) = AObligationBalance2Arr(1, MaterialTypeIter) + Convert.ToDouble(OblIsotopeWeight)
                            Else
                                AObligationBalanceArr(0, MaterialTypeIter) = AObligationBalanceArr(0, MaterialTypeIter) + Convert.ToDouble(OblElementWeight)
                                AObligationBalanceArr(1, MaterialTypeIter) = AObligationBalanceArr(1, MaterialTypeIter) + Convert.ToDouble(OblIsotopeWeight)
                            End If

                            ' The action-code obligation buckets are split by WR country the same
                            ' way.
                            If ActionCode = "C" Then

                                If CountryOfObligation = "WR" Then
                                    CObligationBalance2Arr(0, MaterialTypeIter) = CObligationBalance2Arr(0, MaterialTypeIter) + Convert.ToDouble(OblElementWeight)
                                    CObligationBalance2Arr(1, MaterialTypeIter) = CObligationBalance2Arr(1, MaterialTypeIter) + Convert.ToDouble(OblIsotopeWeight)
                                Else
                                    CObligationBalanceArr(0, MaterialTypeIter) = CObligationBalanceArr(0, MaterialTypeIter) + Convert.ToDouble(OblElementWeight)
                                    CObligationBalanceArr(1, MaterialTypeIter) = CObligationBalanceArr(1, MaterialTypeIter) + Convert.ToDouble(OblIsotopeWeight)
                                End If

                            ElseIf ActionCode = "D" Then
                                If CountryOfObligation = "WR" Then
                                    DObligationBalance2Arr(0, MaterialTypeIter) = DObligationBalance2Arr(0, MaterialTypeIter) + Convert.ToDouble(OblElementWeight)
                                    DObligationBalance2Arr(1, MaterialTypeIter) = DObligationBalance2Arr(1, MaterialTypeIter) + Convert.ToDouble(OblIsotopeWeight)
                                Else
                                    DObligationBalanceArr(0, MaterialTypeIter) = DObligationBalanceArr(0, MaterialTypeIter) + Convert.ToDouble(OblElementWeight)
                                    DObligationBalanceArr(1, MaterialTypeIter) = DObligationBalanceArr(1, MaterialTypeIter) + Convert.ToDouble(OblIsotopeWeight)
                                End If

                            ElseIf ActionCode = "M" Then
                                If CountryOfObligation = "WR" Then
                                    MObligationBalance2Arr(0, MaterialTypeIter) = MObligationBalance2Arr(0, MaterialTypeIter) + Convert.ToDouble(OblElementWeight)
                                    MObligationBalance2Arr(1, MaterialTypeIter) = MObligationBalance2Arr(1, MaterialTypeIter) + Convert.ToDouble(OblIsotopeWeight)
                                Else
                                    MObligationBalanceArr(0, MaterialTypeIter) = MObligationBalanceArr(0, MaterialTypeIter) + Convert.ToDouble(OblElementWeight)
                                    MObligationBalanceArr(1, MaterialTypeIter) = MObligationBalanceArr(1, MaterialTypeIter) + Convert.ToDouble(OblIsotopeWeight)
                                End If
                            Else
                                If CountryOfObligation = "WR" Then
                                    ABNTUObligationBalance2Arr(0, MaterialTypeIter) = ABNTUObligationBalance2Arr(0, MaterialTypeIter) + Convert.ToDouble(OblElementWeight)
                                    ABNTUObligationBalance2Arr(1, MaterialTypeIter) = ABNTUObligationBalance2Arr(1, MaterialTypeIter) + Convert.ToDouble(OblIsotopeWeight)
                                Else
                                    ABNTUObligationBalanceArr(0, MaterialTypeIter) = ABNTUObligationBalanceArr(0, MaterialTypeIter) + Convert.ToDouble(OblElementWeight)
                                    ABNTUObligationBalanceArr(1, MaterialTypeIter) = ABNTUObligationBalanceArr(1, MaterialTypeIter) + Convert.ToDouble(OblIsotopeWeight)
                                End If

                            End If
                            ' Any obligation isotope row sets this, so a series without obligation
                            ' detail skips the excess test entirely.
                            ObligationRecordExists = True

                        Next
                    Next

                Next

            Next

            'STEP THROUGH ALL MATERIAL TYPES AND TEST FOR EXCESSES
            If ObligationRecordExists Then
                ' Material types are tested from 0 to 99 and the first failing one stops the loop,
                ' so one error 642 covers the header.
                For I = 0 To 99

                    'PAIRED MATERIAL BALANCE < 0
                    If Math.Sign(MaterialCodeArr(0, I)) = -1 AndAlso (Math.Sign(AObligationBalanceArr(0, I)) <> -1 OrElse AObligationBalanceArr(0, I) < MaterialCodeArr(0, I)) Then
                        ' Example: material element sum -5 with non-WR obligation sum -7 fails,
                        ' since -7 < -5; with obligation -3 this test passes, and a positive
                        ' obligation against a negative material sum fails.
                        ObligationLineExceedsLimit = True
                        Exit For

                        'PAIRED MATERIAL BALANCE > 0
                    ElseIf Math.Sign(AObligationBalanceArr(0, I)) = 1 AndAlso MaterialCodeArr(0, I) < Math.Abs(AObligationBalanceArr(0, I)) Then
                        ' A positive obligation sum larger than the material sum fails, e.g.
                        ' obligation 12 against material 10.
                        ObligationLineExceedsLimit = True
                        Exit For

                        'PAIRED TRANS. ONLY
                    ElseIf Math.Sign(MaterialCodeArr(0, I)) = 0 AndAlso AObligationBalanceArr(0, I) <> 0 Then
                        ' Obligation weight for a type with a zero material sum fails.
                        ObligationLineExceedsLimit = True
                        Exit For

                        'ISOTOPE CONDITIONS
                    ElseIf Math.Sign(MaterialCodeArr(1, I)) = -1 AndAlso (Math.Sign(AObligationBalanceArr(1, I)) <> -1 OrElse AObligationBalanceArr(1, I) < MaterialCodeArr(1, I)) Then
                        ' The same three tests are repeated for isotope weights and then, element
                        ' and isotope, for the WR sums.
                        ObligationLineExceedsLimit = True
                        Exit For

                    ElseIf Math.Sign(AObligationBalanceArr(1, I)) = 1 AndAlso MaterialCodeArr(1, I) < Math.Abs(AObligationBalanceArr(1, I)) Then
                        ObligationLineExceedsLimit = True
                        Exit For

                    ElseIf Math.Sign(MaterialCodeArr(1, I)) = 0 AndAlso AObligationBalanceArr(1, I) <> 0 Then
                        ObligationLineExceedsLimit = True
                        Exit For

                        'SAME BUT LOOK AT OBLIGATION BALANCE2
                    ElseIf Math.Sign(MaterialCodeArr(0, I)) = -1 AndAlso (Math.Sign(AObligationBalance2Arr(0, I)) <> -1 OrElse AObligationBalance2Arr(0, I) < MaterialCodeArr(0, I)) Then
                        ObligationLineExceedsLimit = True
                        Exit For

                    ElseIf Math.Sign(AObligationBalance2Arr(0, I)) = 1 AndAlso (MaterialCodeArr(0, I) < Math.Abs(AObligationBalance2Arr(0, I))) Then
                        ObligationLineExceedsLimit = True
                        Exit For

                    ElseIf Math.Sign(MaterialCodeArr(0, I)) = 0 AndAlso (AObligationBalance2Arr(0, I) <> 0) Then
                        ObligationLineExceedsLimit = True
                        Exit For

                        'ISOTOPES
                    ElseIf Math.Sign(MaterialCodeArr(1, I)) = -1 AndAlso (Math.Sign(AObligationBalance2Arr(1, I)) <> -1 OrElse AObligationBalance2Arr(1, I) < MaterialCodeArr(1, I)) Then
                        ObligationLineExceedsLimit = True
                        Exit For

                    ElseIf Math.Sign(AObligationBalance2Arr(1, I)) = 1 AndAlso MaterialCodeArr(1, I) < Math.Abs(AObligationBalance2Arr(1, I)) Then
                        ObligationLineExceedsLimit = True
                        Exit For

                    ElseIf Math.Sign(MaterialCodeArr(1, I)) = 0 AndAlso (AObligationBalance2Arr(1, I) <> 0) Then
                        ObligationLineExceedsLimit = True
                        Exit For

                        'C OBLIGATIONS AGAINST THE REMAINING OBLIGATIONS
                    ElseIf ActionCode = "C" AndAlso ((CObligationBalanceArr(0, I) * -1 > ABNTUObligationBalanceArr(0, I)) Or (CObligationBalance2Arr(0, I) * -1 > ABNTUObligationBalanceArr(0, I))) Then
                        ' For C, a negative C obligation sum whose magnitude exceeds the
                        ' other-codes obligation sum fails, e.g. -8 against 5; the D and M
                        ' branches apply the same rule to their own buckets.
                        ObligationLineExceedsLimit = True
                        Exit For

                    ElseIf ActionCode = "C" AndAlso ((CObligationBalanceArr(1, I) * -1 > ABNTUObligationBalanceArr(1, I)) Or (CObligationBalance2Arr(1, I) * -1 > ABNTUObligationBalanceArr(1, I))) Then
                        ObligationLineExceedsLimit = True
                        Exit For

                        'D OBLIGATIONS AGAINST THE REMAINING OBLIGATIONS
                    ElseIf ActionCode = "D" AndAlso ((DObligationBalanceArr(0, I) * -1 > ABNTUObligationBalanceArr(0, I)) Or (DObligationBalance2Arr(0, I) * -1 > ABNTUObligationBalanceArr(0, I))) Then
                        ObligationLineExceedsLimit = True
                        Exit For

                    ElseIf ActionCode = "D" AndAlso ((DObligationBalanceArr(1, I) * -1 > ABNTUObligationBalanceArr(1, I)) Or (DObligationBalance2Arr(1, I) * -1 > ABNTUObligationBalanceArr(1, I))) Then
                        ObligationLineExceedsLimit = True
                        Exit For

                        'M OBLIGATIONS AGAINST THE REMAINING OBLIGATIONS
                    ElseIf ActionCode = "M" AndAlso ((MObligationBalanceArr(0, I) * -1 > ABNTUObligationBalanceArr(0, I)) Or (MObligationBalance2Arr(0, I) * -1 > ABNTUObligationBalanceArr(0, I))) Then
                        ObligationLineExceedsLimit = True
                        Exit For

                    ElseIf ActionCode = "M" AndAlso ((MObligationBalanceArr(1, I) * -1 > ABNTUObligationBalanceArr(1, I)) Or (MObligationBalance2Arr(1, I) * -1 > ABNTUObligationBalanceArr(1, I))) Then
                        ObligationLineExceedsLimit = True
                        Exit For

                    Else
                        'Reset ObligationLineExceedsLimit
                        ObligationLineExceedsLimit = False
                    End If
                Next

                ' A failing material type logs error 642 once against the header's process.
                If ObligationLineExceedsLimit Then
                    LogCompatHeaderError(trData, ProcessDetailTable, ProcessID, 642)
                End If

            End If
        Catch LSexcept As CyviLio.CyviLio.Obj
            LSexcept.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name)
            Throw LSexcept
        Catch ex As Exception
            Dim LSEXCEPT As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod().Name, "Compatability ObligationExceedCheck Error: ", ex.Message)
            Throw LSEXCEPT
        End Try

    End Sub

End Class
