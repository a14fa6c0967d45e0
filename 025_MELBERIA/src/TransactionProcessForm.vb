' Drives the transaction import and edit-check run by filling in the hook methods of the base
' process form. ImportXML loads a file into the TransferSeries collection. CheckForDuplicates then
' sends a summary of series, header and process rows to a stored procedure and applies its result
' tables: ProcessCodes handles correction (C) and delete (D) rows, PairTransferNumbers maps series
' IDs to database IDs, and duplicate warnings are logged through LogError. After the edits,
' RunTRED and RunBackReference run. After processing, compatibility checks run for each month from
' the current process period to now, and daily batch reports can follow. Every check run first
' calls SetupMyCollectionForTransactionEdits, which replaces the shared MyCollection that
' MyRealCollection reads through.
Imports LSCalendar.Calendar
Imports LSDataLogic.DataLogic
Imports GalnoNix.Utils
Imports DrataNix.UserPreferences
Imports LSGrid.Grid
Imports CyviLio.ExceptionLogic
Imports AdvDGV = AdvancedDataGridView
Imports LSInterface
Imports LSPresentation
Imports LSBase
Imports BriraRel.Combo


''' <summary>
''' Everything this form does to data goes through MyCollection, which InitMyCollection creates as a
''' TransferSeries collection and which MyRealCollection exposes with that type.
''' </summary>
Public Class TransactionProcessForm
    Inherits BaseProcessForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Declared WithEvents so ImportTransferSeries below receives its progress messages; ImportXML
    ''' creates a new instance on each import.
    ''' </summary>
    Private WithEvents Import As Global.NS_Transaction.Import
    ''' <summary>
    ''' Typed copy of the base collection reference, declared WithEvents so the collection's
    ''' CurrentTransferSeries messages reach the status label.
    ''' </summary>
    Private WithEvents mvarMyRealCollection As NS_Transaction.Transaction.TransferSeries.Collection

    ''' <summary>
    ''' Created fresh by each RunDailyBatchReports call.
    ''' </summary>
    Private WithEvents BatchReports As BatchReport.Collection

    ''' <summary>
    ''' The getter copies MyCollection on every read, so the typed field follows when
    ''' SetupMyCollectionForTransactionEdits swaps the collection. It assumes MyCollection holds the
    ''' TransferSeries collection type that InitMyCollection creates.
    ''' </summary>
    Public Property MyRealCollection() As NS_Transaction.Transaction.TransferSeries.Collection
        Get
            mvarMyRealCollection = MyCollection
            Return mvarMyRealCollection
        End Get
        Set(ByVal Value As NS_Transaction.Transaction.TransferSeries.Collection)
            ' Nothing is ignored, so both fields keep the old collection. Otherwise both this
            ' field and the base field end up pointing at the same object.
            If (Not (Value Is Nothing)) Then
                mvarMyRealCollection = Value
                mvarMyCollection = mvarMyRealCollection
            End If
        End Set
    End Property

    ''' <summary>
    ''' When edits ran, the two checks run in order, each inside its own Try, so a failure in the
    ''' first still lets the second run. When no data changed, only status lines are written. When
    ''' SamsDB is set, nothing happens.
    ''' </summary>
    Protected Overrides Sub AdditionalEditChecks(ByVal editsHaveRun As Boolean)

        If (editsHaveRun And Not SamsDB) Then
            UpdateStatusLabel("Running Processing Edit Checks")
            Try
                ' RunTRED traps errors inside its own Try. This handler catches the ones raised
                ' before that point, such as a work-date label that CDate cannot parse.
                RunTRED()
            Catch e As Exception
                MsgBox("RunTRED Error: " & e.Message)
            End Try

            UpdateStatusLabel("Running BackReference Edit Checks")
            Try
                ' As with RunTRED, this only sees errors raised before RunBackReference enters its
                ' own Try.
                RunBackReference()
            Catch e As Exception
                MsgBox("RunBackReference Error: " & e.Message)
            End Try
        ElseIf Not SamsDB Then
            UpdateStatusText(vbCrLf & "No Imported or Modified Data to Process Edit Check ... " _
                & Now.ToLongTimeString())
            UpdateStatusText(vbCrLf & "No Imported or Modified Data to BackReference Check ... " _
                & Now.ToLongTimeString())
        End If

    End Sub

    ''' <summary>
    ''' Builds the list of yyyymm periods from CurrentProcessPeriod up to the current month and runs
    ''' a compatibility check for each one. It then runs the daily batch reports when the checkbox
    ''' is ticked.
    ''' </summary>
    Protected Overrides Sub AdditionalWorkAfterProcessing()
        If (Not SamsDB) Then
            UpdateStatusLabel("Running Compatibility Checks")
            ' CurrentProcessPeriod must print as six digits yyyymm: characters 0-3 give the year
            ' and 4-5 give the month.
            Dim Month As Integer = Integer.Parse(CurrentProcessPeriod.ToString.Substring(4, 2))
            Dim Year As Integer = Integer.Parse(CurrentProcessPeriod.ToString.Substring(0, 4))
            ' This is the whole-month distance between today and the first of the period month,
            ' built month first. Math.Abs makes a period ahead of today also count forward by that
            ' many months.
            Dim monthsLeft As Integer = Math.Abs(Convert.ToInt32(DateDiff(DateInterval.Month, Now(), DateTime.Parse(Month & "/01/" & Year))))
            ' VB sizes the array by its upper bound, so it holds monthsLeft + 1 periods. A gap of
            ' zero gives one element, the current period alone.
            Dim checkPeriod(monthsLeft) As Integer
            checkPeriod(0) = CurrentProcessPeriod
            ' Each step moves one month forward and wraps 12 to 1 with a year increment. For
            ' example, month 11 of year Y with today three months later yields Y11, Y12, (Y+1)01,
            ' (Y+1)02 as Year * 100 + Month.
            For i As Integer = 1 To checkPeriod.Length - 1
                If Month = 12 Then
                    Year = Year + 1
                    Month = 1
                Else
                    Month = Month + 1
                End If
                checkPeriod(i) = Year * 100 + Month
            Next
            ' RunCompatability rethrows its errors, so each failed period shows its own message
            ' and the loop moves on to the next period.
            For Each ProcessPeriod As Integer In checkPeriod
                Try
                    RunCompatability(ProcessPeriod)
                Catch e As Exception
                    MsgBox("RunCompatability Error: " & e.Message)
                End Try
            Next

            ' FormLoad leaves this box ticked when SamsDB is off, so reports run by default. The
            ' user can untick it only when the global parameter enables the box.
            If chkboxBatchRunReports.Checked Then
                ' Daily reports are generated here. 
                UpdateStatusText("Running Daily Batch Reports")
                Try
                    RunDailyBatchReports()
                Catch e As Exception
                    MsgBox("RunDailyBatchReports Error: " & e.Message)
                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returning False stops the run before processing starts. The assignment to the function name
    ''' makes True the result on every other path.
    ''' </summary>
    Protected Overrides Function AdditionalWorkBeforeProcessing() As Boolean
        AdditionalWorkBeforeProcessing = True
        ' The batch number is trimmed before the length test, so surrounding spaces don't count
        ' toward the five-character limit. RunDailyBatchReports uses the same trimmed value.
        If txtBatchNumber.Text.Trim.Length > 5 Then
            MessageBox.Show("Batch number can have no more than 5 characters", "Invalid Value", MessageBoxButtons.OK)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Copies every back-end row returned by the stored procedure into MyCollection's table of the
    ''' same name as a pending delete. AcceptChanges makes the row Unchanged, Delete then marks it
    ''' Deleted, and ImportRow keeps that state. Select("") takes a snapshot array, so marking rows
    ''' deleted does not disturb the loop. A table name missing from MyCollection throws.
    ''' </summary>
    Private Sub DeleteRows(ByRef DelTable As DataTable)
        Dim R As DataRow
        For Each R In DelTable.Select("")
            R.AcceptChanges()
            R.Delete()
            MyCollection.Data.Tables(DelTable.TableName).ImportRow(R)
        Next
    End Sub

    ''' <summary>
    ''' With SamsDB the batch-report box is hidden and unticked. Otherwise it is shown ticked but
    ''' locked, and the BatchReportChkBoxEnabled global parameter decides whether the user may
    ''' change it.
    ''' </summary>
    Protected Overrides Sub FormLoad()
        MyBase.FormLoad()

        If SamsDB Then
            chkboxBatchRunReports.Visible = False
            chkboxBatchRunReports.Checked = False
        Else
            chkboxBatchRunReports.Visible = True
            chkboxBatchRunReports.Checked = True
            chkboxBatchRunReports.Enabled = False
            Dim request As ReportRequest = New ReportRequest("Get_GlobalParameter")
            Dim binaryValue As String = "T"
            With request
                .ProcedureName = "Get_GlobalParameter"
                .Parameters.Add("KeyField", "BatchReportChkBoxEnabled")
                ' The output parameter starts at "T" and is read back after GetReport fills it.
                .Parameters.Add("Value", binaryValue, ParameterDirection.Output)
            End With
            mdiMain.Presentation.GetReport(request)
            ' Convert.ToString turns a DBNull result into an empty string, so a missing parameter
            ' leaves the checkbox disabled. Only "T", in either case, enables it.
            binaryValue = Convert.ToString(request.Parameters("Value").Value)
            If UCase(binaryValue) = "T" Then
                chkboxBatchRunReports.Enabled = True
            End If
        End If

        ' The help file location comes from an app setting chosen by application name. Any other
        ' name leaves HelpNamespace as the designer set it.
        If NS_Utility.Utility.APPLICATIONNAME = "SAMS" Then
            HelpProvider1.HelpNamespace = Configuration.ConfigurationManager.AppSettings("SAMSHelpContextLocation")
        ElseIf NS_Utility.Utility.APPLICATIONNAME = "MELBERIA" Then
            HelpProvider1.HelpNamespace = Configuration.ConfigurationManager.AppSettings("HelpContextLocation")
        End If
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "Transaction Process Form")
    End Sub

    ''' <summary>
    ''' Works on yyyymm values. December adds 89 to roll into January of the next year, for example
    ''' Y*100+12 + 89 = (Y+1)*100+1. Any other month adds 1.
    ''' </summary>
    Private Sub GetFutureProcessPeriod()
        If CurrentProcessPeriod Mod 100 = 12 Then
            FutureProcessPeriod = CurrentProcessPeriod + 89
        Else
            FutureProcessPeriod = CurrentProcessPeriod + 1
        End If
    End Sub

    ''' <summary>
    ''' Forwards progress text raised by the Import object to the status log.
    ''' </summary>
    Private Sub ImportTransferSeries(ByVal message As String) Handles Import.ImportTransferSeries
        UpdateStatusText(message)
    End Sub

    ''' <summary>
    ''' Adds a warning or error detail row tied to the header's newest TransactionProcess row and
    ''' stamps the header's ErrorCode. The process rows are looked up by the VersionID the header
    ''' holds at the moment of the call.
    ''' </summary>
    Public Sub LogError(ByRef headerRow As DataRow, ByVal ErrorID As Integer, ByVal LineNumber As Integer, ByVal MaterialID As Integer, ByVal lErrorCode As String)
        Dim intProcessID As Integer = 0
        Dim newRow As DataRow
        Dim lRows As DataRow() = MyRealCollection.Data.Tables("TransactionProcess").Select("VersionID = " + CStr(headerRow.Item("VersionID")), "ProcessID DESC ")
        Dim i As Integer = 0
        ' The rows come sorted by ProcessID descending, so the loop takes the first, highest
        ' ProcessID and exits. When no row matches, ProcessID stays 0.
        While i < lRows.Length
            Dim row As DataRow = lRows(i)
            intProcessID = Convert.ToInt32(row.Item("ProcessID"))
            Exit While
        End While

        newRow = MyRealCollection.Data.Tables("TransactionProcessDetail").NewRow
        With newRow
            .Item("ProcessID") = intProcessID
            .Item("ErrorID") = ErrorID
            .Item("LineNumber") = LineNumber
            .Item("MaterialID") = MaterialID
            .Item("ExcludeError") = "F"
            ' TableIndex takes the row count before the add, so successive details are numbered 0,
            ' 1, 2 and so on in insertion order.
            .Item("TableIndex") = MyRealCollection.Data.Tables("TransactionProcessDetail").Rows.Count
        End With
        ' Get the error code for the header
        headerRow.Item("ErrorCode") = lErrorCode

        ' The header's ErrorCode is already set when this runs, so a failed add leaves the header
        ' flagged with no detail row. Only a message box reports the failure.
        Try
            MyRealCollection.Data.Tables("TransactionProcessDetail").Rows.Add(newRow)
        Catch ex As Exception
            MsgBox("Transaction LogError Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the overload above, but the process row lookup uses the VersionID passed in rather
    ''' than the header's. ProcessCodes needs this after it has already moved the header to the
    ''' database VersionID, while the TransactionProcess rows still carry the import VersionID.
    ''' </summary>
    Public Sub LogError(ByRef headerRow As DataRow, ByVal VersionID As Integer, ByVal ErrorID As Integer, ByVal LineNumber As Integer, ByVal MaterialID As Integer, ByVal lErrorCode As String)
        ' A VB Integer local starts at 0, so no match gives ProcessID 0 as in the other overload.
        Dim intProcessID As Integer
        Dim newRow As DataRow
        Dim lRows As DataRow() = MyRealCollection.Data.Tables("TransactionProcess").Select("VersionID = " & CStr(VersionID), "ProcessID DESC ")
        Dim i As Integer = 0
        While i < lRows.Length
            Dim row As DataRow = lRows(i)
            intProcessID = Convert.ToInt32(row.Item("ProcessID"))
            Exit While
        End While

        newRow = MyRealCollection.Data.Tables("TransactionProcessDetail").NewRow
        With newRow
            .Item("ProcessID") = intProcessID
            .Item("ErrorID") = ErrorID
            .Item("LineNumber") = LineNumber
            .Item("MaterialID") = MaterialID
            .Item("ExcludeError") = "F"
            .Item("TableIndex") = MyRealCollection.Data.Tables("TransactionProcessDetail").Rows.Count
        End With
        ' Get the error code for the header
        headerRow.Item("ErrorCode") = lErrorCode

        Try
            MyRealCollection.Data.Tables("TransactionProcessDetail").Rows.Add(newRow)
        Catch ex As Exception
            MsgBox("Transaction LogError Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Relays the collection's current-series messages to the status label during long operations.
    ''' </summary>
    Public Sub mvarMyCollection_CurrentTransferSeries(ByVal message As String) Handles mvarMyRealCollection.CurrentTransferSeries
        UpdateStatusLabel(message)
    End Sub

    ''' <summary>
    ''' Gives the row the database SeriesID and forces its state to Added. AcceptChanges first makes
    ''' the row Unchanged, which SetAdded requires. An ID of 0 means the procedure returned no
    ''' database ID, and the row is left untouched.
    ''' </summary>
    Private Sub SetSeriesID(ByRef row As DataRow, ByVal SeriesID As Integer)
        If SeriesID <> 0 Then
            With row
                .Item("SeriesID") = SeriesID
            End With
            row.AcceptChanges()
            row.SetAdded()
        End If
    End Sub

    ''' <summary>
    ''' The SeriesID of 0 guards the whole update. A VersionID of 0 only keeps the row's current
    ''' VersionID, while the SeriesID is still replaced and the row still becomes Added.
    ''' </summary>
    Private Sub SetSeriesIDVersionID(ByRef row As DataRow, ByVal SeriesID As Integer, ByVal VersionID As Integer)
        If SeriesID <> 0 Then
            With row
                .Item("SeriesID") = SeriesID
                If VersionID <> 0 Then .Item("VersionID") = VersionID
            End With
            row.AcceptChanges()
            row.SetAdded()
        End If
    End Sub

    ''' <summary>
    ''' Like SetSeriesID, but for VersionID. An ID of 0 leaves the row as it was.
    ''' </summary>
    Private Sub SetVersionID(ByRef row As DataRow, ByVal VersionID As Integer)
        If VersionID <> 0 Then
            With row
                .Item("VersionID") = VersionID
            End With
            row.AcceptChanges()
            row.SetAdded()
        End If
    End Sub

    ''' <summary>
    ''' For every result row that found a database series and isn't C or D, the imported series row
    ''' is made Unchanged so a save won't insert a second copy. Headers pointing at the import
    ''' SeriesID are moved to the database ID and marked Added.
    ''' </summary>
    Private Sub PairTransferNumbers(ByRef ImportProcessDS As DataSet)
        UpdateStatusLabel("Pairing TransferNumbers...")

        Dim IdPairString As String = ""

        For Each Row As DataRow In ImportProcessDS.Tables("Results").Select("SeriesID <> 0 and ProcessCode not in ('C','D')")
            ' The import SeriesID text goes straight into the Select filter strings below, so it
            ' must be numeric.
            IdPairString = Row("ImportSeriesID").ToString
            ' Change the SeriesID in the Transaction Header to what is in the database 
            For Each TFSERow As DataRow In MyCollection.Data.Tables("TransferSeries").Select("SeriesID = " + IdPairString)
                TFSERow.AcceptChanges()
            Next
            For Each THDRRow As DataRow In MyCollection.Data.Tables("TransactionHeader").Select("SeriesID = " + IdPairString)
                SetSeriesID(THDRRow, Convert.ToInt32(Row.Item("SeriesID")))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Applies the stored procedure's C and D results. First the back-end rows it returned are
    ''' queued as deletes. Then, for each C or D result row, the imported rows are remapped to the
    ''' database IDs, and warnings are logged.
    ''' </summary>
    Private Sub ProcessCodes(ByRef ImportProcessDS As DataSet)
        UpdateStatusLabel("C and D Process codes...")

        Dim ImportSeriesId As Integer = 0
        Dim ImportVersionID As Integer = 0
        Dim SeriesID As Integer = 0
        Dim VersionID As Integer = 0
        Dim ProcessCode As String = ""
        Dim CDHeaderFound As String = ""
        Dim Historical As String = ""
        Dim DuplicateInImportStream As String = ""
        Dim BEDuplicateInImportStream As String = ""
        Dim BEDuplicates As String = ""

        '###################################################
        ' Delete rows from the MyCollection for C's and D's
        '###################################################
        DeleteRows(ImportProcessDS.Tables("TransferSeries"))
        DeleteRows(ImportProcessDS.Tables("TransactionHeader"))
        DeleteRows(ImportProcessDS.Tables("TransactionMaterial"))
        DeleteRows(ImportProcessDS.Tables("TransactionElement"))
        DeleteRows(ImportProcessDS.Tables("TransactionIsotope"))
        DeleteRows(ImportProcessDS.Tables("TransactionObligationMaterial"))
        DeleteRows(ImportProcessDS.Tables("TransactionObligationElement"))
        DeleteRows(ImportProcessDS.Tables("TransactionObligationIsotope"))
        DeleteRows(ImportProcessDS.Tables("TransactionConciseNotes"))

        ' Exceptions inside this Try show a message and are then passed on to the caller's exit
        ' handler, as are failures in the DeleteRows calls above.
        Try
            ' Each result row carries T/F flags from the procedure. Historical, CDHeaderFound and
            ' the three duplicate flags decide which of the blocks below run, and more than one
            ' block can run for the same row.
            For Each iRow As DataRow In ImportProcessDS.Tables("Results").Select("ProcessCode in ('C','D')")
                With iRow
                    ProcessCode = .Item("ProcessCode").ToString
                    CDHeaderFound = .Item("CDHeaderFound").ToString
                    Historical = .Item("Historical").ToString
                    ImportVersionID = .Item("ImportVersionID")
                    ImportSeriesId = .Item("ImportSeriesID")
                    VersionID = .Item("VersionID")
                    SeriesID = .Item("SeriesID")
                    DuplicateInImportStream = .Item("DuplicateInImportStream").ToString
                    BEDuplicateInImportStream = .Item("BEDuplicateInImportStream").ToString
                    BEDuplicates = .Item("BEDuplicates").ToString
                End With
                ' A correction whose header exists in the database and isn't historical takes over
                ' the database series and version IDs.
                If ProcessCode = "C" Then
                    If (Historical = "F" AndAlso CDHeaderFound = "T") Then
                        ' Change the SeriesID and VersionID in each table 
                        For Each TFSERow As DataRow In MyCollection.Data.Tables("TransferSeries").Select("SeriesID = " + ImportSeriesId.ToString)
                            ' When the database SeriesID is 0, the imported series row stays
                            ' pending as an insert.
                            If SeriesID <> 0 Then TFSERow.AcceptChanges()
                        Next
                        For Each THDRRow As DataRow In MyCollection.Data.Tables("TransactionHeader").Select("VersionID = " + ImportVersionID.ToString)
                            ' A header that is duplicated within the import stream keeps its
                            ' import VersionID and gets warning 1700. Otherwise it takes the
                            ' database VersionID.
                            If DuplicateInImportStream = "F" Then
                                SetSeriesIDVersionID(THDRRow, SeriesID, VersionID)
                            Else
                                'controls the setting of duplicate value
                                'from processing after editcheck is done and we'll know
                                'if there is duplicate
                                SetSeriesIDVersionID(THDRRow, SeriesID, ImportVersionID)
                                'sets the value of duplicate front-of-queue
                                LogError(THDRRow, 1700, 0, 0, "w")
                            End If

                            ' This block runs after the one above on the same header, so the
                            ' VersionID it writes is the one the header keeps. For example,
                            ' DuplicateInImportStream T with both back-end flags F ends with the
                            ' database VersionID, while warning 1700 stays logged.
                            If BEDuplicateInImportStream = "F" And BEDuplicates = "F" Then
                                'controls the setting of warning value
                                'from processing after editcheck is done and we'll know
                                'if there is duplicate-in-back-end warning
                                'sets the value of back-end duplicate front-of-queue
                                SetSeriesIDVersionID(THDRRow, SeriesID, VersionID)
                            Else
                                If BEDuplicates = "T" Then
                                    SetSeriesIDVersionID(THDRRow, SeriesID, VersionID)
                                    'sets the value of duplicate-in-back-end warning
                                    LogError(THDRRow, ImportVersionID, 1701, 0, 0, "w")
                                ElseIf BEDuplicateInImportStream = "T" Then
                                    SetSeriesIDVersionID(THDRRow, SeriesID, ImportVersionID)
                                    'sets the value of duplicate-in-back-end warning
                                    LogError(THDRRow, 1701, 0, 0, "w")
                                End If
                            End If
                        Next
                        ' Only when the version isn't duplicated in the stream do material,
                        ' obligation material, concise notes and process rows move to the database
                        ' VersionID.
                        For Each TMATRow As DataRow In MyCollection.Data.Tables("TransactionMaterial").Select("VersionID = " + ImportVersionID.ToString)
                            If DuplicateInImportStream = "F" Then
                                SetVersionID(TMATRow, VersionID)
                            End If
                        Next
                        For Each TONRow As DataRow In MyCollection.Data.Tables("TransactionObligationMaterial").Select("VersionID = " + ImportVersionID.ToString)
                            If DuplicateInImportStream = "F" Then
                                SetVersionID(TONRow, VersionID)
                            End If
                        Next
                        For Each TCNRow As DataRow In MyCollection.Data.Tables("TransactionConciseNotes").Select("VersionID = " + ImportVersionID.ToString)
                            If DuplicateInImportStream = "F" Then
                                SetVersionID(TCNRow, VersionID)
                            End If
                        Next
                        ' Process rows move last. The LogError calls above had to find them under
                        ' ImportVersionID before this change.
                        For Each TPRRow As DataRow In MyCollection.Data.Tables("TransactionProcess").Select("VersionID = " + ImportVersionID.ToString)
                            If DuplicateInImportStream = "F" Then
                                SetVersionID(TPRRow, VersionID)
                            End If
                        Next
                    End If
                End If


                ' A delete whose header exists takes the database VersionID on its process rows,
                ' and its series and header rows become Unchanged, so a save issues no insert for
                ' them. The back-end copies queued by DeleteRows stay marked Deleted.
                If ProcessCode = "D" Then
                    If (Historical = "F" AndAlso CDHeaderFound = "T") Then
                        ' Change the SeriesID and VersionID in each table 
                        For Each TPRRow As DataRow In MyCollection.Data.Tables("TransactionProcess").Select("VersionID = " + ImportVersionID.ToString)
                            SetVersionID(TPRRow, VersionID)
                        Next
                        For Each TFSERow As DataRow In MyCollection.Data.Tables("TransferSeries").Select("SeriesID = " + ImportSeriesId.ToString)
                            TFSERow.AcceptChanges()
                        Next
                        For Each THDRRow As DataRow In MyCollection.Data.Tables("TransactionHeader").Select("VersionID = " + ImportVersionID.ToString)
                            THDRRow.AcceptChanges()
                        Next
                    End If
                End If
                ' Historical rows of either code get the database SeriesID on their headers, their
                ' imported series rows are made Unchanged, and each header gets warning 258.
                If Historical = "T" Then
                    For Each THDRRow As DataRow In MyCollection.Data.Tables("TransactionHeader").Select("VersionID = " + ImportVersionID.ToString)
                        SetSeriesID(THDRRow, SeriesID)
                        ' Change the SeriesID in the Transaction Header to what is in the database 
                        For Each TFSERow As DataRow In MyCollection.Data.Tables("TransferSeries").Select("SeriesID = " + ImportSeriesId.ToString)
                            TFSERow.AcceptChanges()
                        Next
                        ' Log the Error Code 
                        LogError(THDRRow, 258, 0, 0, "w")
                    Next
                End If

                ' With no matching database header, nothing is remapped. Each header only receives
                ' warning 254 for C or 255 for D, plus 1700 and 1701 when the stream-duplicate
                ' flags are set.
                If CDHeaderFound = "F" Then
                    For Each THDRRow As DataRow In MyCollection.Data.Tables("TransactionHeader").Select("VersionID = " + ImportVersionID.ToString)
                        If ProcessCode = "C" Then
                            LogError(THDRRow, 254, 0, 0, "w")
                        Else
                            LogError(THDRRow, 255, 0, 0, "w")
                        End If

                        If DuplicateInImportStream = "T" Then
                            'sets the value of duplicate front-of-queue
                            LogError(THDRRow, 1700, 0, 0, "w")
                        End If

                        If BEDuplicateInImportStream = "T" Then
                            'sets the value of duplicate-in-back-end warning
                            LogError(THDRRow, 1701, 0, 0, "w")
                        End If
                    Next
                End If
            Next

        Catch e As Exception
            MsgBox("Transaction ProcessCodes Error: " & e.Message)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' A failure while stamping run number and work date ends the application with exit code 1
    ''' after the message, so the edit-check save never runs on partly updated rows.
    ''' </summary>
    Protected Overrides Sub ProcessingBeforeEditCheckSave()
        Try
            UpdateTransactionProcess()
        Catch ex As Exception
            MsgBox("A fatal error has occured during the UpdateTransactionProcess process. " _
                       & "Please contact the software developers.", vbCritical + vbOK)
            Environment.Exit(1)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads data for the current run number and work date into a fresh collection, runs the
    ''' back-reference validation and saves the results. Any failure in these steps is shown and
    ''' swallowed, so AdditionalEditChecks continues.
    ''' </summary>
    Private Sub RunBackReference()

        Dim startDate As Date = CDate(lblWorkdate.Text)
        Dim startTime As Date = Now()
        UpdateStatusText("" & vbCrLf & "Starting BackReference Checks... " _
            & Now.ToLongTimeString())

        Dim ThruPeriod As Integer = CurrentProcessPeriod

        Try
            SetupMyCollectionForTransactionEdits()
            With MyRealCollection
                ' The work date from the label is used as both the start and end date, together
                ' with the run number label.
                .FindData("", Now, "", "", "", "", startDate, startDate, Convert.ToInt32(lblRunNumber.Text), "", "N", "", "", "", 0, 0, "username", "N", "Y")
                .Refresh()
                .ValidateBackReference(.Data)
                .ProcessData.RunEdits = True

                ' ImportedData is True only while Save runs. If Save throws, the reset below is
                ' skipped, but the next SetupMyCollectionForTransactionEdits builds a new
                ' collection with the flag False.
                MyCollection.ProcessData.ImportedData = True
                UpdateStatusText("  Saving BackReference Checked Data... " _
                            & Now.ToLongTimeString())

                LogAction(NS_Utility.Utility.LogActionType.Save, "RunBackReference")
                Save(.Data, MyCollection)
                LogAction(NS_Utility.Utility.LogActionType.SaveComplete, "RunBackReference")
                UpdateStatusText("  Saving BackReference Checked Data...Completed. " _
                            & Now.ToLongTimeString())

                MyCollection.ProcessData.ImportedData = False

                UpdateStatusText("BackReference Checks...Completed " _
                            & Now.ToLongTimeString())

                Dim timeAfterChecksCompleted As Date = Now()
                UpdateStatusText("BackReference Checks Total Processing Time... " _
                            & GetTimeDifference(startTime, timeAfterChecksCompleted))
            End With
        Catch ex As Exception
            MsgBox("Transaction RunBackReference Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same load, validate and save sequence as RunBackReference, but it filters and validates by
    ''' the given yyyymm period. Errors are rethrown so the caller's per-period loop reports them
    ''' and moves on.
    ''' </summary>
    Private Sub RunCompatability(ByVal processPeriod As Integer)

        Dim startTime As Date = Now()
        Dim startDate As Date = CDate(lblWorkdate.Text)

        UpdateStatusText(vbCrLf & "Starting Compatability Checks for period " & processPeriod.ToString & " ... " _
            & Now.ToLongTimeString())

        Try
            SetupMyCollectionForTransactionEdits()

            With MyRealCollection
                .FindData("", Now, "", "", "", "", Now, Now, 0, "", "N", "", "", "", 0, processPeriod, "username", "N")
                .Refresh()
                ' The run number and work date passed here are the ones
                ' SetupMyCollectionForTransactionEdits copied from the form labels.
                .ValidateCompatability(.Data, processPeriod, .ProcessData.RunNumber, .ProcessData.WorkDate, False)
                .ProcessData.RunEdits = True

                MyCollection.ProcessData.ImportedData = True
                UpdateStatusText("  Saving Compatability Checked Data for period " & processPeriod.ToString & " ... " _
                            & Now.ToLongTimeString())

                LogAction(NS_Utility.Utility.LogActionType.Save, "RunCompatability " & processPeriod)
                Save(.Data, MyCollection)
                LogAction(NS_Utility.Utility.LogActionType.SaveComplete, "RunCompatability " & processPeriod)
                UpdateStatusText("  Saving Compatability Checked Data for period " & processPeriod.ToString & " ...Completed. " _
                            & Now.ToLongTimeString())

                MyCollection.ProcessData.ImportedData = False

                UpdateStatusText("Compatability Checks...Completed " _
                            & Now.ToLongTimeString())

                Dim timeAfterChecksCompleted As Date = Now()
                UpdateStatusText("Compatability Checks Total Processing Time... " _
                            & GetTimeDifference(startTime, timeAfterChecksCompleted))
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Produces every report with frequency DAI for today, with all other search filters left
    ''' empty. It is stamped with the trimmed batch number and originalRunNumber. Exceptions are not
    ''' caught here and reach the message in AdditionalWorkAfterProcessing.
    ''' </summary>
    Private Sub RunDailyBatchReports()
        Dim startTime As Date = Now()
        UpdateStatusText(vbCrLf & "Starting Daily Batch Report Generation... " & Now.ToLongTimeString())
        BatchReports = New BatchReport.Collection
        With BatchReports
            .SearchLevel = ""
            .SearchResponsibleRIS = ""
            .SearchFrequency = "DAI"
            .SearchReceiverRIS = ""
            .SearchDestination = ""
            .SearchBeginReportID = ""
            .SearchEndReportID = ""
            .AppPath = AppPath
            .BeginDate = Today()
            .EndDate = Today()
            .BatchNumber = txtBatchNumber.Text.Trim
            .RunNumber = originalRunNumber
            .ProduceReports()
        End With
        ' Update status screen
        UpdateStatusText(vbCrLf & "Daily Batch Reports Generation...Completed " _
                     & Now.ToLongTimeString())

        Dim endTime As Date = Now()
        UpdateStatusText("Daily Batch Report Generation Total Processing Time... " _
                     & GetTimeDifference(startTime, endTime))
    End Sub


    ''' <summary>
    ''' Runs the processing (TRED) validation over data up to the current process period and saves
    ''' the result. Errors are shown and swallowed.
    ''' </summary>
    Private Sub RunTRED()
        Dim startTime As Date = Now()
        Dim startDate As Date = CDate(lblWorkdate.Text)

        UpdateStatusText(vbCrLf & "Starting Process Edit Checks... " _
        & Now.ToLongTimeString())

        Dim ThruPeriod As Integer = CurrentProcessPeriod

        Try
            SetupMyCollectionForTransactionEdits()

            With MyRealCollection
                ' No date range is given here (Nothing for both dates), so the period bound
                ' ThruPeriod is the filter that applies.
                .FindData("", Now, "", "", "", "", Nothing, Nothing, 0, "", "N", "", "", "", 0, ThruPeriod, "username", "N")

                .Refresh()
                .ValidateTRED(.Data)
                .ProcessData.RunEdits = True

                MyCollection.ProcessData.ImportedData = True
                UpdateStatusText("  Saving Process Checked Data... " _
                                & Now.ToLongTimeString())

                LogAction(NS_Utility.Utility.LogActionType.Save, "RunTRED")
                Save(.Data, MyCollection)
                LogAction(NS_Utility.Utility.LogActionType.SaveComplete, "RunTRED")
                UpdateStatusText("  Saving Process Checked Data...Completed. " _
                            & Now.ToLongTimeString())

                MyCollection.ProcessData.ImportedData = False

                UpdateStatusText("Process Checks...Completed " _
                            & Now.ToLongTimeString())

                Dim endTime As Date = Now()
                UpdateStatusText("Process Checks Total Processing Time... " _
                            & GetTimeDifference(startTime, endTime))
            End With
        Catch ex As Exception
            MsgBox("Transaction RunTRED Error: " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Each check run gets a new, empty collection from InitMyCollection, so nothing from the
    ''' previous run carries over. It shares the form's Errors object, and the run number and work
    ''' date labels must parse or this throws.
    ''' </summary>
    Protected Sub SetupMyCollectionForTransactionEdits()
        MyCollection = InitMyCollection()
        With MyCollection
            .Errors = Errors
            .ProcessData.ImportedData = False
            .ProcessData.RunNumber = Convert.ToInt32(lblRunNumber.Text)
            .ProcessData.WorkDate = Convert.ToDateTime(lblWorkdate.Text)
        End With
    End Sub


    ''' <summary>
    ''' For each header, only the newest process row of its version (highest ProcessID, then Exit
    ''' For) gets the current run number and work date. Headers without process rows are skipped.
    ''' </summary>
    Private Sub UpdateTransactionProcess()
        With MyCollection
            For Each Row As DataRow In .Data.Tables("TransactionHeader").Rows
                For Each TPRRow As DataRow In .Data.Tables("TransactionProcess").Select("VersionID = " + Row.Item("VersionID").ToString, "ProcessID Desc")
                    TPRRow.Item("RunNumber") = .ProcessData.RunNumber
                    TPRRow.Item("WorkDate") = .ProcessData.WorkDate
                    Exit For
                Next
            Next
        End With
    End Sub

    ''' <summary>
    ''' Sends one row per series, header and process combination to the database and gets back
    ''' duplicate and C/D findings plus matching back-end rows. It then applies them through
    ''' ProcessCodes, PairTransferNumbers and the two duplicate loops below. Every failure shows a
    ''' message and ends the application.
    ''' </summary>
    Protected Overrides Sub CheckForDuplicates()
        Dim workTable As DataTable

        Try
            ' Create the temp table
            workTable = New DataTable
            workTable.TableName = "work"
            With workTable.Columns
                .Add("SeriesID", Type.GetType("System.Int32"))
                .Add("VersionID", Type.GetType("System.Int32"))
                .Add("ShipperRIS", Type.GetType("System.String"))
                .Add("ReceiverRIS", Type.GetType("System.String"))
                .Add("TransferNumber", Type.GetType("System.String"))
                .Add("FiscalYear", Type.GetType("System.Int32"))
                .Add("CorrectionNumber", Type.GetType("System.String"))
                .Add("ProcessCode", Type.GetType("System.String"))
                .Add("ActionCode", Type.GetType("System.String"))
            End With
            ' Load the temp table with data from MyRealCollection
            For Each CurrentTFSERow As DataRow In MyRealCollection.Data.Tables("TransferSeries").Rows
                ' Only headers that match a loaded series row, and process rows that match those
                ' headers, produce work rows, so a header with two process rows produces two work
                ' rows.
                For Each CurrentTHDRRow As DataRow In MyRealCollection.Data.Tables("TransactionHeader").Select("SeriesID = " + CurrentTFSERow.Item("SeriesID").ToString)
                    'NOTE: Added the select within select to eliminate merged rows.
                    For Each CurrentTPRRow As DataRow In MyRealCollection.Data.Tables("TransactionProcess").Select("VersionID = " + CurrentTHDRRow.Item("VersionID").ToString)
                        workTable.Rows.Add(New Object() {CurrentTFSERow.Item("SeriesID"), CurrentTHDRRow.Item("VersionID"), _
                            CurrentTFSERow.Item("ShipperRIS"), _
                            CurrentTFSERow.Item("ReceiverRIS"), CurrentTFSERow.Item("TransferNumber"), CurrentTFSERow.Item("FiscalYear"), _
                            CurrentTHDRRow.Item("CorrectionNumber"), CurrentTPRRow.Item("ProcessCode"), CurrentTHDRRow.Item("ActionCode")})
                    Next
                Next
            Next

            ' The work table is saved as a temporary table before the procedure runs and dropped
            ' right after its results return.
            Presentation.SaveDataToTemp(workTable, workTable.TableName)

            Dim request As ReportRequest = New ReportRequest("Get_TransactionImportData")
            With request
                .ProcedureName = "Get_TransactionImportData"
            End With

            Dim ImportProcessDS As New DataSet
            ImportProcessDS = Presentation.GetReport(request)
            Presentation.DropTemporaryTable(workTable.TableName)
            ' The tables are named by position, so the procedure's result sets must come in
            ' exactly this order. DeleteRows and ProcessCodes look them up by these names.
            With ImportProcessDS
                .Tables(0).TableName = "Results"
                .Tables(1).TableName = "TransferSeries"
                .Tables(2).TableName = "TransactionHeader"
                .Tables(3).TableName = "TransactionMaterial"
                .Tables(4).TableName = "TransactionElement"
                .Tables(5).TableName = "TransactionIsotope"
                .Tables(6).TableName = "TransactionConciseNotes"
                .Tables(7).TableName = "TransactionObligationMaterial"
                .Tables(8).TableName = "TransactionObligationElement"
                .Tables(9).TableName = "TransactionObligationIsotope"
            End With
            ' Change the SeriesID in the Transaction Header to what is in the database 
            ' Change the SeriesID in the Transaction Process to what is in the database 
            ' Translate the process codes for the proper database Process Code 
            ' delete all transactions with new process code C 
            ' Flag all transactions with new process code of D 
            Try
                ' ProcessCodes rethrows after its own message, so this handler ends the
                ' application before any pairing runs on half-applied results.
                ProcessCodes(ImportProcessDS)
            Catch ex As Exception
                MsgBox("A fatal error has occured during the process code error checking process. " _
                      & "Please contact the software developers.", vbCritical + vbOK)
                Environment.Exit(1)
            End Try

            ' Check for transaction duplicates.
            Dim ImportSeriesId As Integer = 0
            Dim ImportVersionID As Integer = 0
            Dim SeriesID As Integer = 0
            Dim VersionID As Integer = 0

            Try
                PairTransferNumbers(ImportProcessDS)
            Catch ex As Exception
                MsgBox("A fatal error has occured during the pairing transfernumbers process. " _
                      & "Please contact the software developers.", vbCritical + vbOK)
                Environment.Exit(1)
            End Try

            ImportSeriesId = 0
            ImportVersionID = 0
            SeriesID = 0
            VersionID = 0
            ' Non-C/D duplicates, whether back-end or within the stream, get the database SeriesID
            ' on their headers and warning 1700, and their imported series rows are made
            ' Unchanged.
            For Each RRow As DataRow In ImportProcessDS.Tables("Results").Select("(Duplicates = 'T' or DuplicateInImportStream = 'T') and ProcessCode not in ('C','D')")
                ' Change the SeriesID and VersionID in each table 
                With RRow
                    ImportVersionID = .Item("ImportVersionID")
                    ImportSeriesId = .Item("ImportSeriesID")
                    VersionID = .Item("VersionID")
                    SeriesID = .Item("SeriesID")
                End With
                For Each THDRRow As DataRow In MyCollection.Data.Tables("TransactionHeader").Select("VersionID = " + ImportVersionID.ToString)
                    SetSeriesID(THDRRow, SeriesID)
                    ' The SeriesID > 0 condition leaves imported series rows with a zero or
                    ' negative ID in their pending state.
                    For Each TFSERow As DataRow In MyCollection.Data.Tables("TransferSeries").Select("SeriesID = " + ImportSeriesId.ToString + " And SeriesID > 0")
                        TFSERow.AcceptChanges()
                    Next
                    ' Log the Error Code 
                    LogError(THDRRow, 1700, 0, 0, "w")
                Next
            Next
            ' Back-end duplicates of every code except D, so C rows too, get the same series
            ' remapping. This loop logs no warning; for C rows ProcessCodes already logged 1701.
            For Each RRow As DataRow In ImportProcessDS.Tables("Results").Select("(BEDuplicates = 'T' or BEDuplicateInImportStream = 'T') and ProcessCode not in ('D')")
                ' Change the SeriesID and VersionID in each table 
                With RRow
                    ImportVersionID = .Item("ImportVersionID")
                    ImportSeriesId = .Item("ImportSeriesID")
                    VersionID = .Item("VersionID")
                    SeriesID = .Item("SeriesID")
                End With
                For Each THDRRow As DataRow In MyCollection.Data.Tables("TransactionHeader").Select("VersionID = " + ImportVersionID.ToString)
                    SetSeriesID(THDRRow, SeriesID)
                    For Each TFSERow As DataRow In MyCollection.Data.Tables("TransferSeries").Select("SeriesID = " + ImportSeriesId.ToString + " And SeriesID > 0")
                        TFSERow.AcceptChanges()
                    Next
                Next
            Next

        Catch ex As Exception
            MsgBox("A fatal error has occured during the check for duplicates process. " _
                   & "Please contact the software developers.", vbCritical + vbOK)
            Environment.Exit(1)
        End Try
    End Sub


    ''' <summary>
    ''' Edit checks reload data by the previous run's number and work date, which the collection's
    ''' ProcessData holds.
    ''' </summary>
    Protected Overrides Sub FindDataForEditChecks()
        With MyRealCollection
            .FindData(.ProcessData.PreviousRunNumber, .ProcessData.PreviousWorkDate)
        End With
    End Sub


    ''' <summary>
    ''' Loads the existing data before an import. It uses the long FindData form, passing "Y" where
    ''' the edit-check loads above pass "N".
    ''' </summary>
    Protected Overrides Sub FindDataForImport()

        With MyRealCollection
            .FindData("", Now, "", "", "", "", Nothing, Nothing, 0, "", "Y", "", "", "", 0, 0, "username", "Y")
        End With
    End Sub

    ''' <summary>
    ''' A new Import object is created on every call, so the WithEvents field rewires its progress
    ''' event to ImportTransferSeries. The two ID variables start at 0, and the file, collection and
    ''' current period go to ImportFromXML. Any failure ends the application with exit code 1.
    ''' </summary>
    Protected Overrides Sub ImportXML(ByVal fileName As String)

        Import = New Global.NS_Transaction.Import
        Dim ImportSeriesId As Integer
        Dim ImportVersionID As Integer
        Try
            With Import
                .ImportFromXML(fileName, MyRealCollection, CurrentProcessPeriod, ImportSeriesId, ImportVersionID)
            End With
        Catch ex As Exception
            MsgBox("A fatal error has occured during the import XML process. " _
                      & "Please contact the software developers.", vbCritical + vbOK)
            Environment.Exit(1)
        End Try

    End Sub

    ''' <summary>
    ''' Each call returns a new, empty collection. SetupMyCollectionForTransactionEdits relies on
    ''' this to start each check run clean.
    ''' </summary>
    Protected Overrides Function InitMyCollection() As NS_Base.NSBase.NSBaseCollection
        Return New NS_Transaction.Transaction.TransferSeries.Collection
    End Function

    ''' <summary>
    ''' Operation code "T" for this form.
    ''' </summary>
    Public Overrides ReadOnly Property OperationType() As String
        Get
            Return "T"
        End Get
    End Property

    ''' <summary>
    ''' Name of the report for the base form to use after processing.
    ''' </summary>
    Public Overrides ReadOnly Property PostProcessingReportName() As String
        Get
            Return "TJ-002S"
        End Get
    End Property

    ''' <summary>
    ''' The batch number label and box are visible only while batch reports are ticked, which is
    ''' also the only case where RunDailyBatchReports uses the number.
    ''' </summary>
    Private Sub chkboxBatchRunReports_CheckedChanged(sender As Object, e As EventArgs) Handles chkboxBatchRunReports.CheckedChanged
        lblBatchNumber.Visible = chkboxBatchRunReports.Checked
        txtBatchNumber.Visible = chkboxBatchRunReports.Checked
    End Sub
End Class
