' Runs a batch "process" form: an optional XML import followed by edit checks, on a
' BackgroundWorker so the window stays responsive. The Process button starts the worker, whose
' DoWork calls Process. Process opens a data-service transaction, runs RunImport and
' RunEditChecks, writes and archives a log, advances the run number and work date, and commits.
' Any exception is sent through ReportProgress to the UI thread, where it is shown. Subclasses
' supply OperationType, InitMyCollection and the empty hook methods. All control updates made from
' the worker go through Invoke-based helpers, and MyCollection, mvarRunNumber, mvarWorkDate and
' cancelImport carry state between the steps of one run.
Option Explicit On
Option Strict On

Imports NS_Base
Imports System.Reflection
Imports ObvoTix.Base
Imports NS_Utility.Utility
Imports LSBase
Imports LSBusinessLogic.BusinessLogic
Imports NS_Base.NSBase
Imports CyviLio
Imports CyviLio.CyviLio
Imports LSInterface
Imports System.IO
Imports Annex_Data.Annex_Data
Imports RalraLor.AuthorityReference
Imports LSDataLogic.DataLogic
Imports NS_Presentation.Presentation
Imports NS_BusinessLogic.BusinessLogic
Imports NS_Communications.Communications
Imports NS_DataLogic.DataLogic
Imports NS_Material.Material
Public Class BaseProcessForm
    Inherits NS_TemplateForm

#Region "Private Member Variables"

	''' <summary>
	''' Delegates used by the Update* and Clear helpers to call themselves again on the UI thread
	''' through Me.Invoke: the first for one-string updaters, the second for the parameterless clear
	''' methods.
	''' </summary>
	Public Delegate Sub UpdateStatusCallback(ByVal message As String)
	Public Delegate Sub UpdateStatusClearCallback()
	Private mvarAppPath As String
    Protected WithEvents mvarMyCollection As NSBaseCollection
    ''' <summary>
    ''' Set by ChooseFile on a cancelled dialog and by Process, which resets it to False at the
    ''' start of each run; Process only runs edit checks while it is False.
    ''' </summary>
    Private cancelImport As Boolean
    ''' <summary>
    ''' Filled from the Get_OpenProcessPeriod output parameter and copied into ProcessData by
    ''' SetupMyCollection, so it must be loaded before SetupMyCollection runs.
    ''' </summary>
    Protected CurrentProcessPeriod As Int32
    Protected FutureProcessPeriod As Int32
    ''' <summary>
    ''' Captured by Process from the run-number label before edit checks and SetRunNumberWorkDate
    ''' can change it.
    ''' </summary>
    Protected originalRunNumber As Int32
    ''' <summary>
    ''' Passed with mvarRunNumber to ProcessData's run-number methods, to Validate, and to the
    ''' optional SetRunNumberSTP procedure.
    ''' </summary>
    Protected mvarWorkDate As DateTime = Now
    Protected mvarRunNumber As Int32
    Private mvarSamsDB As Boolean
    ''' <summary>
    ''' A new worker is created for each Process click; because the field is WithEvents, assigning
    ''' it attaches the Handles methods below to the new instance.
    ''' </summary>
    Private WithEvents processingThread As ComponentModel.BackgroundWorker
    ''' <summary>
    ''' True from the Process click until RunWorkerCompleted; FormClosing refuses to close the form
    ''' while it is set.
    ''' </summary>
    Private processingInProgress As Boolean = False
    ''' <summary>
    ''' Used by RunImport to convert comp codes in the imported dataset.
    ''' </summary>
    Private Lookup As New RalraLor.ReferenceLookup
#End Region

#Region "Public Interfaces"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Setting the collection here means the lazy InitMyCollection call in the MyCollection getter
    ''' is skipped until SetupMyCollection replaces it.
    ''' </summary>
    Public Sub New(ByRef MyCollection As NS_Base.NSBase.NSBaseCollection)
        Me.New()
        Me.MyCollection = MyCollection
    End Sub

    Public ReadOnly Property AppPath() As String
        Get
            Return (MyMain.AppPath)
        End Get
    End Property

    ''' <summary>
    ''' Maps the one-letter OperationType to a table prefix; "M", for example, gives
    ''' "MaterialBalance", so CalculateEditCheckRecordNumber reads "MaterialBalanceProcessDetail"
    ''' and "MaterialBalanceMaterial". Any other code returns Nothing, and FormTitle then reads just
    ''' " Process Form".
    ''' </summary>
    Public ReadOnly Property DerivedTableName() As String
        Get
            Select Case OperationType
                Case "I"
                    Return "Inventory"
                Case "M"
                    Return "MaterialBalance"
                Case "T"
                    Return "Transaction"
                Case Else
                    Return Nothing
            End Select
        End Get
    End Property

    Public ReadOnly Property Errors() As TelmeNo.Errors.Collection
        Get
            Return (MyMain.Presentation.Errors)
        End Get
    End Property

    Public Overridable ReadOnly Property FormTitle() As String
        Get
            Return DerivedTableName & " Process Form"
        End Get
    End Property

    ''' <summary>
    ''' Lazily created through InitMyCollection. If that returns Nothing, as the base version does,
    ''' every read calls it again and returns Nothing.
    ''' </summary>
    Public Overridable Property MyCollection() As NSBase.NSBaseCollection
        Get
            If mvarMyCollection Is Nothing Then
                mvarMyCollection = (InitMyCollection)
            End If
            Return (mvarMyCollection)
        End Get
        Set(ByVal Value As NSBase.NSBaseCollection)
            mvarMyCollection = Value
        End Set
    End Property

    Public ReadOnly Property Presentation() As NS_Presentation.Base
        Get
            Return (MyMain.Presentation)
        End Get
    End Property

    Public Property SamsDB() As Boolean
        Get
            Return mvarSamsDB
        End Get
        Set(ByVal Value As Boolean)
            mvarSamsDB = Value
        End Set
    End Property

    ''' <summary>
    ''' Empty by default; SetRunNumberWorkDate runs a stored procedure only when a subclass returns
    ''' a non-empty name.
    ''' </summary>
    Protected Overridable ReadOnly Property SetRunNumberSTP() As String
        Get
            Return ("")
        End Get
    End Property

#End Region

#Region "Private Control Event Handlers"

    Private Sub btnChooseFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChooseFile.Click
        ChooseFile()
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' RunWorkerAsync returns at once and the work continues in processingThread_DoWork.
    ''' WorkerReportsProgress must be True or the error forwarding in DoWork would throw.
    ''' </summary>
    Private Sub btnProcess_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        If LogAction(LogActionType.FunctionExecution, "") Then
            DisableControls(False)
            processingThread = New System.ComponentModel.BackgroundWorker
            Me.Cursor = Cursors.WaitCursor
            processingThread.WorkerReportsProgress = True
            processingInProgress = True
            processingThread.RunWorkerAsync()
        End If
    End Sub

    Private Sub BaseProcessForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Invoke calls from the worker would fail once the form is disposed, so closing is refused
        ' until the worker finishes.
        If processingInProgress Then e.Cancel = True
    End Sub

    Private Sub BaseProcessForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        FormLoad()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Exceptions are caught here rather than left in the RunWorkerCompleted event's Error.
    ''' ReportProgress hands them to ProgressChanged, which runs on the UI thread because the worker
    ''' was created there, so the error dialog can be shown with the form as owner.
    ''' </summary>
    Private Sub processingThread_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles processingThread.DoWork
        Try
            Process()
        Catch exp As CyviLio.Obj
            processingThread.ReportProgress(0, exp)
        Catch ex As Exception
            processingThread.ReportProgress(0, ex)
        End Try
    End Sub

    Private Sub processingThread_ProgressChanged(sender As Object, e As ComponentModel.ProgressChangedEventArgs) Handles processingThread.ProgressChanged
        ' Errors already of type CyviLio.Obj are shown as they are. Any other exception is wrapped
        ' in a new CyviLio.Obj, with the exception's stack trace appended to it, before it is
        ' shown.
        If TypeOf e.UserState Is CyviLio.Obj Then
            LogAction(LogActionType.ErrorOccurred, "")
            DirectCast(e.UserState, CyviLio.Obj).ShowError(True, True)
        ElseIf TypeOf e.UserState Is Exception Then
            LogAction(LogActionType.ErrorOccurred, "")
            Dim FinErr As New CyviLio.CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name, "A fatal error has occured during the processing.", DirectCast(e.UserState, Exception).Message, Me.Text)
            FinErr.Stack_Trace = FinErr.Stack_Trace & DirectCast(e.UserState, Exception).StackTrace
            FinErr.ShowError(True, True)
        End If
    End Sub

    Private Sub processingThread_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles processingThread.RunWorkerCompleted
        ' Runs after DoWork whether Process succeeded or threw, because DoWork swallows
        ' exceptions; clearing the flag lets the form close again.
        processingInProgress = False
        LogAction(LogActionType.FunctionCompletion, "")
        EnableControls(False)
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region "Protected Functions and Subs"

    Protected Overridable Sub AdditionalEditChecks(ByVal editsHaveRun As Boolean)
    End Sub

    Protected Overridable Sub AdditionalWorkAfterProcessing()
    End Sub

    ''' <summary>
    ''' Returning False makes Process stop before it opens a transaction, so there is nothing to
    ''' roll back.
    ''' </summary>
    Protected Overridable Function AdditionalWorkBeforeProcessing() As Boolean
        Return True
    End Function

    Protected Overridable Sub BaseCheckForDuplicates()
        UpdateStatusText("  Checking for duplicates... " & Now.ToLongTimeString)
        UpdateStatusLabel("Checking for duplicates...")
        CheckForDuplicates()
        UpdateStatusText("  Checking for duplicates...Completed " & Now.ToLongTimeString)
        UpdateStatusLabel("Checking for duplicates...Completed")
    End Sub

    ''' <summary>
    ''' Counts records in error as distinct ProcessIDs: the rows are sorted by ProcessID and the
    ''' counter rises on each change of value. For example, IDs 3,3,5,7,7 give ErrCount 3. A Nothing
    ''' table name compares equal to an empty string, so the whole block is skipped.
    ''' </summary>
    Protected Sub CalculateEditCheckRecordNumber()
        Dim RecCount As Integer = 0
        Dim ErrCount As Integer = 0

        Select Case DerivedTableName
            Case Is <> Nothing
                MyCollection.ProcessData.ImportedData = False
                Dim ErrRecID As Integer = -1
                For Each Summ As DataRow In MyCollection.Data.Tables(DerivedTableName & "ProcessDetail").Select("", "ProcessID")
                    If ErrRecID <> CInt(Summ("ProcessID")) Then
                        ErrRecID = CInt(Summ("ProcessID"))
                        ErrCount += 1
                    End If
                Next
                RecCount = MyCollection.Data.Tables(DerivedTableName & "Material").Rows.Count()
                UpdateStatusText("Edit Check Record Count Total Records Checked: " & RecCount.ToString() & ControlChars.NewLine & " Total Records In Error: " & ErrCount.ToString())
        End Select
    End Sub

    Protected Overridable Sub ChooseFile()

        With dlgFileOpen
            .Filter = "Dataset (*.xml)|*.xml|All Files (*.*)|*.*"
            .Title = "Select the XML Dataset to Import"
            If .ShowDialog() = DialogResult.OK Then
                lblStatus.Visible = True
                ' Only the part after the last backslash is shown. The full path stays in
                ' dlgFileOpen.FileName, which RunImport and DetermineLogFileName read.
                txtFileName.Text = .FileName.Substring(.FileName.LastIndexOf("\"c) + 1)
            Else
                cancelImport = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Clears both the text box and the dialog's path, so the next run takes the "no import file"
    ''' branch in Process and the log name falls back to the generated one.
    ''' </summary>
    Private Sub ClearImportFileText()
        With txtFileName
            If .InvokeRequired Then
                Dim d As New UpdateStatusClearCallback(AddressOf ClearImportFileText)
                Me.Invoke(d)
            Else
                .Text = ""
                .Refresh()
                dlgFileOpen.FileName = ""
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reads a control's text from the worker thread by calling itself again on the UI thread
    ''' through Invoke.
    ''' </summary>
    Private Function GetControlText(ByVal ctl As Control) As String
        If ctl.InvokeRequired Then
            Return CStr(Me.Invoke(New Func(Of Control, String)(AddressOf GetControlText), ctl))
        End If
        Return ctl.Text
    End Function

    ''' <summary>
    ''' With an import file, the log sits beside it and takes its name with the last four characters
    ''' replaced: "C:\in\run.xml" becomes "C:\in\run.log". Without one, NS_Utility builds the name
    ''' from the operation type, run number and work date.
    ''' </summary>
    Private Function DetermineLogFileName() As String
        Dim filename As String = dlgFileOpen.FileName.Trim()
        If filename.Length = 0 Then
            filename = NS_Utility.Utility.DetermineFileName(OperationType, Convert.ToInt32(lblRunNumber.Text.Trim()), _
                                                            Convert.ToDateTime(lblWorkdate.Text), ".log", "")
        Else
            filename = filename.Substring(0, filename.Length - 4) & ".log"
        End If
        Return filename
    End Function

    Protected Overridable Sub FormLoad()
        If Not Me.DesignMode Then
            ' SamsDB decides whether Process shows PostProcessingReportName at the end of a run.
            If APPLICATIONNAME = "SAMS" Then
                SamsDB = True
            Else
                SamsDB = False
            End If
            GetRunNumberWorkDate()
        End If
        Me.Text = FormTitle
    End Sub

    ''' <summary>
    ''' Reads the open process period for this OperationType from an output parameter and pushes it
    ''' into ProcessData. The report call sits outside the Try, so its exceptions reach the caller
    ''' unwrapped.
    ''' </summary>
    Protected Overridable Sub GetCurrentProcessPeriod()
        Dim r As New ReportRequest("Get_OpenProcessPeriod")
        With r
            .ProcedureName = "Get_OpenProcessPeriod"
            .Parameters.Add("ProcessPeriod", CurrentProcessPeriod, ParameterDirection.Output)
            .Parameters.Add("RunType", OperationType)
        End With
        MyMain.Presentation.GetReport(r)
        CurrentProcessPeriod = (Convert.ToInt32(r.Parameters("ProcessPeriod").Value))

        Try
            MyCollection.ProcessData.CurrentProcessPeriod = CurrentProcessPeriod

        Catch FinExp As CyviLio.Obj
            FinExp.AddRouting(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name)
            If FinExp.FormProducingError Is Nothing Or FinExp.FormProducingError = "" Then
                FinExp.FormProducingError = Me.Text
            End If
            Throw FinExp
        Catch Exp As System.Exception
            Dim FinErr As New CyviLio.CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name, "A fatal error has occured during the GetCurrentProcessPeriod.", Err.Description, Me.Text)
            Throw FinErr
        End Try

    End Sub

    ''' <summary>
    ''' runNum and workDate start as the label texts and are written back to the labels afterward,
    ''' so the labels show whatever ProcessData.GetRunNumberWorkDate leaves in them.
    ''' </summary>
    Protected Overridable Sub GetRunNumberWorkDate()
        Dim runNum As String = lblRunNumber.Text
        Dim workDate As String = lblWorkdate.Text
        With MyCollection.ProcessData
            .GetRunNumberWorkDate(MyMain.Presentation, OperationType, mvarRunNumber, mvarWorkDate, runNum, workDate, .PreviousRunNumber, .PreviousWorkDate, .RunNumber, .WorkDate)
        End With
        UpdateRunNumberLabel(runNum)
        UpdateWorkDateLabel(workDate)
    End Sub

    ''' <summary>
    ''' Writes the whole status box to the log file, overwriting any existing file, then copies it
    ''' to the archive under the XMLImportPath global parameter. A non-empty FileDest carries the
    ''' copy error text.
    ''' </summary>
    Protected Overridable Sub PersistLogFile()
        Dim FileDest As String = ""
        Dim fileName As String = DetermineLogFileName()
        Dim r As New ReportRequest("Get_GlobalParameter")
        Dim XMLImportPath As String = ""
        With r
            .ProcedureName = "Get_GlobalParameter"
            .Parameters.Add("KeyField", "XMLImportPath")
            .Parameters.Add("Value", XMLImportPath, ParameterDirection.Output, 100)
        End With
        mdiMain.Presentation.GetReport(r)
        XMLImportPath = Convert.ToString(r.Parameters("Value").Value)

        My.Computer.FileSystem.WriteAllText(fileName, txtStatus.Text, False)
        NS_Utility.Utility.CopyLogFile(Presentation, OperationType, XMLImportPath, fileName, Convert.ToInt32(lblRunNumber.Text.Trim()), _
                                       Convert.ToDateTime(lblWorkdate.Text), FileDest)
        If FileDest.Length = 0 Then
            ' These archive messages are appended after the file was written, so they show on
            ' screen but not in the saved log.
            UpdateStatusText(ControlChars.NewLine & "Archiving Log File (" & fileName & ") Successful. " & Now.ToLongTimeString())
        Else
            UpdateStatusText(ControlChars.NewLine & FileDest & " " & Now.ToLongTimeString())
            UpdateStatusText("Archiving Log File (" & fileName & ") Unsuccessful. " & Now.ToLongTimeString())
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. Order matters: the log is written and archived before
    ''' SetRunNumberWorkDate advances the labels, so its name and archive path use this run's number
    ''' and date. The commit comes last, so any exception thrown earlier skips it; a run that stops
    ''' before the commit (Cancel, an exception) rolls back the transaction it began.
    ''' </summary>
    Protected Overridable Sub Process()
        Dim transId As String = Nothing
        Try
            ' Exiting here leaves transId Nothing, so Finally does not roll anything back.
            If Not AdditionalWorkBeforeProcessing() Then
                cancelImport = True
                Exit Sub
            End If
            Dim msgResult As System.Windows.Forms.DialogResult = DialogResult.Cancel
            Dim editsHaveRun As Boolean = False
            ' From here on, any exit before the commit, including the Cancel branch below, reaches
            ' Finally with transId set and rolls back.
            transId = Presentation.MyBusinessService.MyDataService.BeginTransaction()

            cancelImport = False
            MyCollection.ProcessData.RunEdits = True
            UpdateStatusTextToClear()
            Dim pOTimerStart As DateTime
            Dim pOtimerEnd As DateTime
            pOTimerStart = Now
            ' Must run before RunImport and RunEditChecks: in the base version it loads
            ' CurrentProcessPeriod, which SetupMyCollection copies into each new collection.
            PreProcessingCommands()
            ' The text box is read through GetControlText because this runs on the worker thread.
            ' The message box is raised through Invoke so it shows on the UI thread, owned by the
            ' form.
            If GetControlText(txtFileName).Length = 0 Then
                ''| run all edit checks but no imports 
                msgResult = DirectCast(Me.Invoke(New Func(Of System.Windows.Forms.DialogResult)(Function() MessageBox.Show(Me, "NO IMPORT FILE HAS BEEN SELECTED." & ControlChars.NewLine & _
                                            "PRESS OK TO CONTIUE WITH DAILY RUN." & ControlChars.NewLine & _
                                            "PRESS CANCEL TO RETURN AND SELECT AN IMPORT FILE BEFORE CONTINUING WITH THE DAILY RUN.", _
                                            "SELECT IMPORT FILE?", _
                                            MessageBoxButtons.OKCancel))), System.Windows.Forms.DialogResult)
                ''| if cancel then exit sub
                If msgResult = DialogResult.Cancel Then
                    cancelImport = True
                    ' Leaving here skips the log and the run-number update, and rolls the
                    ' transaction back in Finally.
                    Exit Sub
                ElseIf msgResult = DialogResult.OK Then
                    cancelImport = False
                End If
            Else
                RunImport()
            End If
            Dim runNum As String = GetControlText(lblRunNumber)
            ' A label that does not parse as an integer throws here; the outer Catch wraps that
            ' error.
            originalRunNumber = Int32.Parse(runNum)

            ' Nothing in this class sets cancelImport to True between the reset and this point,
            ' but an overriding RunImport can. It then skips edit checks while the log is still
            ' written and the run committed.
            If cancelImport = False Then
                Try
                    UpdateStatusLabel("Running Edit Checks")
                    RunEditChecks(editsHaveRun)
                    AdditionalEditChecks(editsHaveRun)
                Catch exp As CyviLio.Obj
                    exp.AddRouting(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name)
                    Throw exp
                Catch ex As Exception
                    Dim FinErr As New CyviLio.CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name, "Process Error: ", ex.Message)
                    Throw FinErr
                End Try

                If SamsDB Then
                    ' The report is shown modally on the UI thread, so the worker waits here until
                    ' it is closed.
                    Me.Invoke(New Action(Of String)(AddressOf RunReport), PostProcessingReportName)
                End If

                AdditionalWorkAfterProcessing()
                ' Written without a line feed so the next UpdateStatusText continues the same
                ' line, giving for example "Run Completed for Run #5 With Errors".
                UpdateStatusTextNoLineFeed(ControlChars.NewLine & "End Time - " & Now.ToLongTimeString() & ControlChars.NewLine & "Run Completed for Run #" & runNum)
                UpdateStatusLabel("Run Completed for Run #" & runNum)

                ' Errors is the same collection SetupMyCollection handed to MyCollection, so
                ' edit-check errors appear here. It is cleared after display so the next run
                ' starts empty.
                If Errors.Count > 0 Then
                    UpdateStatusText(" With Errors")
                    UpdateStatusLabel(GetControlText(lblStatus) & " With Errors")
                    Dim errFrm As New TelmeNo.ErrorForm
                    With errFrm
                        .Errors = Errors
                        Me.Invoke(New Func(Of System.Windows.Forms.DialogResult)(Function() errFrm.ShowDialog(Me)))
                        ' The form was shown on the UI thread, so it is also disposed there.
                        Me.Invoke(New Action(AddressOf errFrm.Dispose))
                    End With
                    Errors.Clear()
                Else
                    UpdateStatusText(" Without Errors")
                    UpdateStatusLabel(GetControlText(lblStatus) & " Without Errors")
                End If
            End If

            pOtimerEnd = Now

            UpdateStatusText(ControlChars.NewLine & "Total Processing Time... " & GetTimeDifference(pOTimerStart, pOtimerEnd))

            PersistLogFile()
            SetRunNumberWorkDate()

            ClearImportFileText()
            Presentation.MyBusinessService.MyDataService.CommitTransaction(transId)
            ' Clearing transId stops Finally from rolling back a committed transaction.
            transId = Nothing

        Catch Exp As CyviLio.Obj
            Exp.AddRouting(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name)
            If Exp.FormProducingError Is Nothing Or Exp.FormProducingError = "" Then
                Exp.FormProducingError = Me.Text
            End If
            Throw Exp
        Catch exp As Exception
            ' Plain exceptions are wrapped with VB's Err.Description as the detail and the form
            ' title as the producing form.
            Throw New CyviLio.CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name, "", Err.Description, Me.Text)
        Finally
            If transId IsNot Nothing Then Presentation.MyBusinessService.MyDataService.RollbackTransaction(transId)
        End Try
    End Sub

    Protected Overridable Sub PreProcessingCommands()
        GetCurrentProcessPeriod()
    End Sub

    Protected Overridable Sub ProcessingAfterEditCheckSave()
    End Sub

    Protected Overridable Sub ProcessingBeforeEditCheckSave()
    End Sub

    ''' <summary>
    ''' RunEdits is set True only when validation and save actually happened, that is, when the
    ''' first table of the found data has rows. SetupMyCollection starts a fresh collection,
    ''' replacing the one RunImport used, and the run number and work date are reloaded before the
    ''' subclass finds the data.
    ''' </summary>
    Private Sub RunEditChecks(ByRef RunEdits As Boolean)
        RunEdits = False
        Dim startTime As DateTime = Now()
        Dim pOTimerEnd As DateTime

        Try
            SetupMyCollection()
            GetRunNumberWorkDate()

            ' now find the data
            Dim t_start As DateTime = DateTime.Now
            UpdateStatusText("" & vbCrLf & "Starting find data... " & t_start.ToLongTimeString)
            FindDataForEditChecks()
            Dim t_end As DateTime = Now
            UpdateStatusText("" & vbCrLf & "Find data complete... " & t_end.ToLongTimeString)
            UpdateStatusText("Find data for edit checks total time... " & GetTimeDifference(t_start, t_end))

            With MyCollection
                If .Data.Tables(0).Rows.Count <> 0 Then
                    UpdateStatusText("" & vbCrLf & "Starting Edit Checks... " & Now.ToLongTimeString)
                    RunEdits = True
                    .ProcessData.RunEdits = True
                    ' Validation uses the run number and work date loaded by GetRunNumberWorkDate
                    ' just above.
                    .Validate(.Data, mvarRunNumber, mvarWorkDate)
                    .ProcessData.RunEdits = True
                    ' ImportedData is True only around the save and set back to False afterward;
                    ' the ProcessingBefore/AfterEditCheckSave hooks see it True.
                    .ProcessData.ImportedData = True
                    UpdateStatusText("  Saving Edit Checked Data... " & Now.ToLongTimeString)
                    ProcessingBeforeEditCheckSave()
                    LogAction(LogActionType.BeforeSave, "Edit Checks Run# " & CStr(.ProcessData.RunNumber) & " " & CStr(.ProcessData.WorkDate), "")
                    Save(.Data, MyCollection)
                    LogAction(LogActionType.AfterSave, "Edit Checks Run# " & CStr(.ProcessData.RunNumber) & " " & CStr(.ProcessData.WorkDate), "")
                    UpdateStatusText("  Saving Edit Checked Data...Completed. " & Now.ToLongTimeString)
                    ProcessingAfterEditCheckSave()
                    .ProcessData.ImportedData = False
                    UpdateStatusText("Edit Checks...Completed " & Now.ToLongTimeString)
                Else
                    UpdateStatusText("No Import or Modified Data to EditCheck... " & Now.ToLongTimeString)
                End If
            End With
        Catch FinExp As CyviLio.Obj
            FinExp.AddRouting(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name)
            Throw FinExp
        Catch Exp As System.Exception
            Dim FinErr As New CyviLio.CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name, "Edit Check Error: ", Exp.Message)
            Throw FinErr
        End Try
        pOTimerEnd = Now
        ' Reached only on success; an exception rethrown above skips the timing line.
        UpdateStatusText("Edit Checks Total Processing Time... " & GetTimeDifference(startTime, pOTimerEnd))
    End Sub

    ''' <summary>
    ''' Runs each import stage in order: fresh collection, FindDataForImport, Refresh, the
    ''' subclass's ImportXML, comp-code conversion, duplicate check, save, then archive. CyviLio
    ''' errors from a stage gain routing and the form title; other exceptions are wrapped with a
    ''' message naming the stage.
    ''' </summary>
    Protected Overridable Sub RunImport()
        Dim pOTimerStart As DateTime = Now()
        Dim pOtimerEnd As DateTime
        Dim multipleContainers As Boolean = False
        UpdateStatusText("Import File: " & dlgFileOpen.FileName)
        UpdateStatusText("Start Time - " & pOTimerStart.ToLongTimeString() & "" & vbCrLf)

        UpdateStatusText("" & vbCrLf & "Starting Import Process... " & Now.ToLongTimeString)
        Dim fileName As String = dlgFileOpen.FileName.Trim()

        SetupMyCollection()
        FindDataForImport()
        MyCollection.Refresh(False)

        ''| import data from the XML file ...
        Try
            ImportXML(fileName)
        Catch FinExp As CyviLio.Obj
            FinExp.AddRouting(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name)
            If FinExp.FormProducingError Is Nothing Or FinExp.FormProducingError = "" Then
                FinExp.FormProducingError = Me.Text
            End If
            Throw FinExp
        Catch Exp As System.Exception
            Dim FinErr As New CyviLio.CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name, "A fatal error has occured during the import XML process. Please contact the software developers.", Err.Description, Me.Text)
            Throw FinErr
        End Try
        ''| convert the footnote to an IAEA Comp Code ...
        Try
            Lookup.IAEAConvertCompCode(MyCollection.Data)

        Catch FinExp As CyviLio.Obj
            FinExp.AddRouting(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name)
            If FinExp.FormProducingError Is Nothing Or FinExp.FormProducingError = "" Then
                FinExp.FormProducingError = Me.Text
            End If
            With FinExp
                ' Adds the stage name to an error that already existed, since the CyviLio error
                ' raised by the lookup carries no mention of this stage.
                .Developer_Message = .Developer_Message & ControlChars.Cr & "A fatal error has occured during the IAEA CompCode conversion process. Please contact the software developers."
            End With
            Throw FinExp

        Catch Exp As System.Exception
            Dim FinErr As New CyviLio.CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name, "A fatal error has occured during the IAEA CompCode conversion process. Please contact the software developers.", Err.Description, Me.Text)
            Throw FinErr
        End Try

        Try
            BaseCheckForDuplicates()

        Catch FinExp As CyviLio.Obj
            FinExp.AddRouting(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name)
            If FinExp.FormProducingError Is Nothing Or FinExp.FormProducingError = "" Then
                FinExp.FormProducingError = Me.Text
            End If
            Throw FinExp

        Catch Exp As System.Exception
            Dim FinErr As New CyviLio.CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name, "A fatal error has occured during the check for duplicates process. Please contact the software developers.", Err.Description, Me.Text)
            Throw FinErr
        End Try

        ''| save the data to the newly created tables...
        UpdateStatusText("  Saving Imported Data... " & Now.ToLongTimeString)
        With MyCollection
            ' Collection errors are cleared just before the save, so errors recorded during the
            ' earlier stages are not carried into it.
            .ErrorsClear()
            LogAction(LogActionType.BeforeSave, "Import Run# " & CStr(.ProcessData.RunNumber) & " " & CStr(.ProcessData.WorkDate), "")
            Save(.Data, MyCollection)
            LogAction(LogActionType.AfterSave, "Import Run# " & CStr(.ProcessData.RunNumber) & " " & CStr(.ProcessData.WorkDate), "")
        End With
        UpdateStatusText("  Saving Imported Data...Completed. " & Now.ToLongTimeString)

        UpdateStatusText("  Archiving Import File... " & Now.ToLongTimeString)
        Dim fileDestError As String = ""
        ' The archive name uses the run number and work date still on the labels; Process advances
        ' them only later, in SetRunNumberWorkDate. A failed copy does not throw; it is reported
        ' through fileDestError and the import continues.
        NS_Utility.Utility.CopyXMLImportFile(Presentation, OperationType, AppPath, fileName, Convert.ToInt32(lblRunNumber.Text.Trim()), _
                                   Convert.ToDateTime(lblWorkdate.Text), fileDestError)
        If fileDestError.Length = 0 Then
            UpdateStatusText("  Archiving Import File...Successful. " & Now.ToLongTimeString)
        Else
            UpdateStatusText("    " & fileDestError & " " & Now.ToLongTimeString)
            UpdateStatusText("  Archiving Import File...Unsuccessful. " & Now.ToLongTimeString)
        End If

        UpdateStatusText("Starting Import Process...Completed " & Now.ToLongTimeString)
        pOtimerEnd = Now
        UpdateStatusText("Import Total Processing Time... " & GetTimeDifference(pOTimerStart, pOtimerEnd))
    End Sub

    ''' <summary>
    ''' Opens a modal report window, so it must run on the UI thread; Process calls it through
    ''' Invoke.
    ''' </summary>
    Protected Sub RunReport(ByVal ReportID As String)
        With New ReportForm(ReportID, Errors, AppPath)
            With .Grid
                .GridName = "ReportIDParametersDisplay"
                .FormName = "ReportIDDisplay"
                .Rebind()
            End With
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' The base save ignores Collection and saves only the dataset; overrides may use both.
    ''' </summary>
    Protected Overridable Sub Save(ByVal ds As DataSet, _
            ByVal Collection As NS_Base.NSBase.NSBaseCollection)
        Presentation.SaveDataSet(ds)
    End Sub

    ''' <summary>
    ''' Optionally runs SetRunNumberSTP with the work date in quotes and the run number, for example
    ''' "exec &lt;name&gt; '&lt;date&gt;', 17", then lets ProcessData advance the run number and
    ''' work date. The label texts are passed in and the resulting strings written back to the
    ''' labels.
    ''' </summary>
    Protected Sub SetRunNumberWorkDate()

        Dim strRunNum As String = lblRunNumber.Text
        Dim strWorkDate As String = lblWorkdate.Text

        With MyCollection.ProcessData

            If Not SetRunNumberSTP.Length = 0 Then
                Dim runCmd As New SqlClient.SqlCommand
                runCmd.CommandText = "exec " & SetRunNumberSTP & " '" & _
                    mvarWorkDate.ToShortDateString & "', " & _
                    mvarRunNumber.ToString()
                Presentation.RunStoredProcedure(runCmd)

            End If

            .SetRunNumberWorkDate(Presentation, OperationType, mvarRunNumber, mvarWorkDate, strRunNum, strWorkDate, .PreviousRunNumber, .PreviousWorkDate, .RunNumber, .WorkDate)
        End With
        UpdateRunNumberLabel(strRunNum)
        UpdateWorkDateLabel(strWorkDate)

    End Sub

    ''' <summary>
    ''' Replaces MyCollection on every call and loads its ProcessData from the current labels and
    ''' CurrentProcessPeriod. InitMyCollection must return a collection, because its result is used
    ''' at once, and both labels must parse as an integer and a date.
    ''' </summary>
    Protected Overridable Sub SetupMyCollection()
        MyCollection = InitMyCollection()
        With MyCollection
            .Errors = Errors
            .ProcessData.ImportedData = True
            .ProcessData.RunNumber = Convert.ToInt32(lblRunNumber.Text)
            .ProcessData.WorkDate = Convert.ToDateTime(lblWorkdate.Text)
            .ProcessData.CurrentProcessPeriod = CurrentProcessPeriod
        End With
    End Sub

    ''' <summary>
    ''' Invoke is synchronous, so a worker-thread caller waits until the label has been updated on
    ''' the UI thread.
    ''' </summary>
    Protected Sub UpdateRunNumberLabel(ByVal message As String)
        With lblRunNumber
            If .InvokeRequired Then
                Dim d As New UpdateStatusCallback(AddressOf UpdateRunNumberLabel)
                Me.Invoke(d, New Object() {message})
            Else
                .Text = message
                .Refresh()
            End If
        End With
    End Sub

    Protected Sub UpdateStatusLabel(ByVal message As String)

        With lblStatus
            If .InvokeRequired Then
                Dim d As New UpdateStatusCallback(AddressOf UpdateStatusLabel)
                Me.Invoke(d, New Object() {message})
            Else
                .Text = message
                .Refresh()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Appends a line break after each message; UpdateStatusTextNoLineFeed is used where the next
    ''' message should continue the same line.
    ''' </summary>
    Protected Sub UpdateStatusText(ByVal message As String)
        With txtStatus
            If .InvokeRequired Then
                Dim d As New UpdateStatusCallback(AddressOf UpdateStatusText)
                Me.Invoke(d, New Object() {message})
            Else
                .AppendText(message & ControlChars.NewLine)
                .Refresh()
            End If
        End With
    End Sub

    Protected Sub UpdateStatusTextToClear()
        With txtStatus
            If .InvokeRequired Then
                Dim d As New UpdateStatusClearCallback(AddressOf UpdateStatusTextToClear)
                Me.Invoke(d)
            Else
                .Text = ""
                .Refresh()
            End If
        End With
    End Sub

    Protected Sub UpdateStatusTextNoLineFeed(ByVal message As String)
        With txtStatus
            If .InvokeRequired Then
                Dim d As New UpdateStatusCallback(AddressOf UpdateStatusTextNoLineFeed)
                Me.Invoke(d, New Object() {message})
            Else
                .AppendText(message)
                .Refresh()
            End If
        End With
    End Sub

    Protected Sub UpdateWorkDateLabel(ByVal message As String)
        With lblWorkdate
            If .InvokeRequired Then
                Dim d As New UpdateStatusCallback(AddressOf UpdateWorkDateLabel)
                Me.Invoke(d, New Object() {message})
            Else
                .Text = message
                .Refresh()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Builds a readable duration from the hours, minutes and seconds parts, skipping any that are
    ''' zero; days and milliseconds are ignored. One hour and five seconds gives "1 hour  5
    ''' seconds", and a span under one second gives an empty string.
    ''' </summary>
    Protected Function GetTimeDifference(ByVal pStartDate As DateTime, ByVal pEndDate As DateTime) As String
        Dim diffSpan As TimeSpan = pEndDate.Subtract(pStartDate)
        Dim Message As String
        Message = ""
        If Not diffSpan.Hours.ToString.Trim = "0" Then
            Message = diffSpan.Hours.ToString.Trim & CType(IIf(diffSpan.Hours = 1, " hour ", " hours"), String) & " "
        End If
        If Not diffSpan.Minutes.ToString.Trim = "0" Then
            Message = Message & diffSpan.Minutes.ToString.Trim & CType(IIf(diffSpan.Minutes = 1, " minute ", " minutes "), String) & " "
        End If
        If Not diffSpan.Seconds.ToString.Trim = "0" Then
            Message = Message & diffSpan.Seconds.ToString.Trim & CType(IIf(diffSpan.Seconds = 1, " second", " seconds"), String)
        End If
        Return Message
    End Function

    Protected Overridable Sub CheckForDuplicates()
    End Sub

    Protected Overridable Sub FindDataForEditChecks()
    End Sub

    Protected Overridable Sub FindDataForImport()
    End Sub

    Protected Overridable Sub ImportXML(ByVal fileName As String)
    End Sub

    ''' <summary>
    ''' The base returns Nothing, so a subclass must override this before SetupMyCollection can
    ''' work.
    ''' </summary>
    Protected Overridable Function InitMyCollection() As NSBaseCollection
        Return Nothing
    End Function

    ''' <summary>
    ''' The empty default makes DerivedTableName Nothing and is passed as the run type to every
    ''' stored-procedure call that takes one.
    ''' </summary>
    Public Overridable ReadOnly Property OperationType() As String
        Get
            Return ("")
        End Get
    End Property

    ''' <summary>
    ''' Shown by Process at the end of a run only when SamsDB is True.
    ''' </summary>
    Public Overridable ReadOnly Property PostProcessingReportName() As String
        Get
            Return ("")
        End Get
    End Property

#End Region

End Class
