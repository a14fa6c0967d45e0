' Shows a grid of batch report log rows that match the search controls, and lets the user view,
' save or print the report files behind the selected rows. LoadClick turns the combo and text
' boxes into one search on the shared Collection and rebinds the Grid, while SaveClick saves the
' collection's data and then reloads through LoadClick. PrintViewReport maps each selected row to
' a file under ReportFolder, then opens it, writes a "-clean.xml" copy of it, or prints it. After
' printing it runs a follow-up report through ProduceReport and PersistFiles that carries the
' printed log IDs. XML files print through a hidden WebBrowser, whose DocumentCompleted handler
' prints and then disposes it.
Imports NS_BusinessLogic
Imports NS_Interface
Imports CALVALIO
Imports TalviTra
Imports BraroMex
Imports NS_Base
Imports NS_Presentation
Imports NS_Utility
Imports RalraLor
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.IO

Public Class ReportLogForm
    Inherits BaseForm

#Region "Declarations"
    ''' <summary>
    ''' Backing fields for lazily loaded values: each one stays Nothing until its property first
    ''' reads it, and is then kept for the life of the form.
    ''' </summary>
    Private mvarAppPath As String
    Private mvarReportFolder As String
    Private mvarReportIDs As ReportID.Collection
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Collection and Errors must be assigned before InitGrid runs, because InitGrid reads both to
    ''' set the caption and bind the grid.
    ''' </summary>
    Public Sub New(ByVal Collection As ObvoTix.Base.BaseCollection, ByVal Errors As TelmeNo.Errors.Collection, ByVal AppPath As String)
        MyBase.New()
        InitializeComponent()
        Me.Collection = Collection
        Me.Errors = Errors
        Me.AppPath = AppPath
        InitGrid()
    End Sub
#End Region

#Region "Property"
    Public Property AppPath() As String
        Get
            AppPath = mvarAppPath
        End Get
        Set(ByVal Value As String)
            mvarAppPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads the "BatchReportPath" global parameter once and caches it. A Nothing result also falls
    ''' back to AppPath, because VB string comparison treats Nothing as equal to "".
    ''' </summary>
    Private ReadOnly Property ReportFolder() As String
        Get
            If mvarReportFolder Is Nothing Then
                mvarReportFolder = NS_Utility.Utility.GetGlobalParameter(mdiMain.Presentation, "BatchReportPath")
                If mvarReportFolder = "" Then mvarReportFolder = AppPath
            End If
            ReportFolder = mvarReportFolder
        End Get
    End Property

    ''' <summary>
    ''' Created and refreshed on first use only. PrintViewReport later refreshes and filters this
    ''' same collection, so Item(0) in PersistFiles and ProduceReport is whatever that filter left
    ''' first.
    ''' </summary>
    Private ReadOnly Property ReportIDs() As ReportID.Collection
        Get
            If mvarReportIDs Is Nothing Then
                mvarReportIDs = New RalraLor.ReportID.Collection
                With mvarReportIDs
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            ReportIDs = mvarReportIDs
        End Get
    End Property
#End Region

#Region "Initialization"

    Protected Overrides Sub InitGrid()
        With Collection
            .Errors = Errors
            ' The caption comes from the collection's ObjectName. For
            ' "RalraLor.ReportLog.Collection", Replace gives "RalraLor.ReportLog", the first dot
            ' in the original is at index 8, and Substring(9) leaves "ReportLog".
            Me.Text = .ObjectName.Replace(".Collection", "").Substring(.ObjectName.IndexOf(".") + 1)
        End With

        With Grid
            .MyCollection = Collection
            .Errors = Errors
            .InitGrid(Utility.APPLICATIONNAME)
        End With

        Cursor = Cursors.Default

        'set common aspects of a combo box manually
        Dim ReportIDCollection As New RalraLor.ReportID.Collection
        ' Each combo gets its own collection instance, so the begin and end report lists are bound
        ' to separate data sources.
        Dim ReportIDEndCollection As New RalraLor.ReportID.Collection
        Dim FrequencyCollection As New RalraLor.StaticData.Collection
        Dim ReceiverRISCollection As New RalraLor.RIS.Collection
        Dim ResponsibleRISCollection As New RalraLor.RIS.Collection

        ReportIDCollection.Refresh()
        ReportIDEndCollection.Refresh()
        FrequencyCollection.Refresh()
        ' Keeps only static data rows whose FieldName is REPORT FREQUENCY, so the frequency combo
        ' lists just those codes.
        FrequencyCollection.Filter("FieldName:REPORT FREQUENCY")
        ReceiverRISCollection.Refresh()
        ResponsibleRISCollection.Refresh()

        With cboBeginReportID
            ' The null entry gives every combo a blank choice, which lets the user leave that
            ' search criterion empty.
            .AddNullEntry = True
            .InitializeCombo(Utility.APPLICATIONNAME, ReportIDCollection, "ReportID")
        End With
        With cboEndReportID
            .AddNullEntry = True
            .InitializeCombo(Utility.APPLICATIONNAME, ReportIDEndCollection, "ReportID")
        End With
        With cboFrequency
            .AddNullEntry = True
            .InitializeCombo(Utility.APPLICATIONNAME, FrequencyCollection, "IDCode")
        End With
        With cboReceiverRIS
            .AddNullEntry = True
            .InitializeCombo(Utility.APPLICATIONNAME, ReceiverRISCollection, "RIS")
        End With
        With cboResponsibleRIS
            .AddNullEntry = True
            .InitializeCombo(Utility.APPLICATIONNAME, ResponsibleRISCollection, "RIS")
        End With
    End Sub

#End Region

#Region "Procedures"

    Private Sub LoadClick()
        ' When the collection has unsaved edits the user is asked first. Yes saves them, No
        ' discards them through the Clear below, and Cancel leaves the grid untouched.
        If Not Collection Is Nothing Then
            If Collection.Dirty Then
                Dim ChangesPendingForm As New TelmeNo.ChangesPendingForm
                With ChangesPendingForm
                    .ShowDialog(Me)
                    Select Case .Response
                        Case TelmeNo.ChangesPendingForm.UserResponse.Yes
                            SaveClick()
                        Case TelmeNo.ChangesPendingForm.UserResponse.No
                        Case TelmeNo.ChangesPendingForm.UserResponse.Cancel
                            Exit Sub
                    End Select
                End With
            End If
        End If

        Cursor = Cursors.WaitCursor
        ' Emptying the collection before the search means the grid shows only rows from this load.
        Collection.Clear()
        Dim BeginReportID As String
        Dim EndReportID As String
        ' When the text contains "-CR", its last three characters are dropped. For example,
        ' "AB-100-CR" has length 9 and Left keeps 6 characters, giving "AB-100".
        If InStr(cboBeginReportID.Text, "-CR") > 0 Then
            BeginReportID = Microsoft.VisualBasic.Left(cboBeginReportID.Text, Len(cboBeginReportID.Text) - 3)
        Else
            BeginReportID = cboBeginReportID.Text
        End If
        If InStr(cboEndReportID.Text, "-CR") > 0 Then
            EndReportID = Microsoft.VisualBasic.Left(cboEndReportID.Text, Len(cboEndReportID.Text) - 3)
        Else
            EndReportID = cboEndReportID.Text
        End If
        With CType(Collection, RalraLor.ReportLog.Collection)
            'make sure this procedure gets run first, then last.  Multiple calls to the Refresh set all previous searches to the collection.
            .FindData("ReportLog", BeginReportID, EndReportID, txtBatchNumber.Text, cboReceiverRIS.Text, cboResponsibleRIS.Text, cboFrequency.Text, txtReportName.Text, txtFileName.Text, cboBeginRunDate.DateSelected, cboEndRunDate.DateSelected, IIf(chkADCChecked.Checked, "T", "F"), IIf(chkQCChecked.Checked, "T", "F"))
            .Refresh(False)
        End With
        ' Rebinding makes the grid show the newly filled collection.
        Grid.Rebind()
        Cursor = Cursors.Default
    End Sub

    Protected Overrides Sub LoadForm()
        MyBase.LoadForm()

        ' Sets the smallest size the form can be resized to.
        Me.MinimumSize = New Size(906, 519)
        ' F1 help opens the keyword index at the "Batch Report Log" entry.
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "Batch Report Log")
    End Sub

    ''' <summary>
    ''' Parameters uses a fixed layout: 0 report ID, 1 level, 2 responsible RIS, 3 frequency, 4 file
    ''' name, then one slot from index 5 onward for each ReportIDParameter, in collection order.
    ''' ProduceReport builds it in that layout.
    ''' </summary>
    Private Sub PersistFiles(ByVal Parameters() As Object)

        Dim BatchDS As New System.Data.DataSet
        Dim XReportRequest As New LSInterface.ReportRequest(ReportIds.Item(0).ProcedureName)
        Dim XParameters As New LSInterface.Parameter.Collection
        Dim Index As Integer
        Dim SaveFile As New SaveFileDialog
        Dim RunDate As Date = Now

        With SaveFile
            .DefaultExt = "xml"
            .Filter = "XML files (*.XML)|*.xml|All files (*.*)|*.*"
            .InitialDirectory = ReportFolder
            .FilterIndex = 1
            ' Replaces the caller's file-name stub with "NewReport.xml", so the report request
            ' always gets that name.
            Parameters(4) = "NewReport." & .DefaultExt
        End With

        For Index = 0 To Parameters.Length - 1
            XParameters.Add(Index.ToString, Parameters(Index))
        Next

        With XReportRequest
            .Parameters.Add("ReportID", Parameters(0))
            .Parameters.Add("ReportLevel", Parameters(1))
            .Parameters.Add("ReportResponsibleRIS", Parameters(2))
            .Parameters.Add("ReportFrequency", Parameters(3))
            .Parameters.Add("ReportFileName", Parameters(4))

            ' Index restarts at 0 so that the n-th report parameter gets its name paired with
            ' Parameters(n + 5).
            Index = 0
            Dim ReportIDParameter As ReportIDParameters.Obj
            For Each ReportIDParameter In ReportIDs.Item(0).ReportIDParameters
                .Parameters.Add(ReportIDParameter.ParameterName, Parameters(Index + 5))
                Index = Index + 1
            Next
        End With

        Dim XMLFileName As String
        ' GenerateReport returns a string that either starts with "ERROR: " or "No Data", or holds
        ' the generated file's location.
        XMLFileName = Utility.GenerateReport(mdiMain.Presentation, XReportRequest.Parameters, ReportIds.Item(0).ProcedureName, 0, "", "Y", "PRINT")
        If XMLFileName.StartsWith("ERROR: ") Then
            MsgBox(XMLFileName)
        Else
            ' A "No Data" result is shown to the user, but the code still goes on to build the
            ' path and print.
            If XMLFileName.StartsWith("No Data") Then
                MsgBox(XMLFileName)
            End If
            ' The printable path is ReportFolder joined with the part of the returned string that
            ' starts at its last "PRINT".
            Dim FullXML As String = IO.Path.Combine(SaveFile.InitialDirectory, XMLFileName.Substring(XMLFileName.LastIndexOf("PRINT")))
            PrintXMLReport(FullXML)
        End If

    End Sub

    ''' <summary>
    ''' ActionType is matched without regard to case. "VIEW" opens one file, "MULTIPDF" writes a
    ''' cleaned copy of each file, and "PRINT" prints each file and then records what was printed.
    ''' </summary>
    Private Sub PrintViewReport(ByVal ActionType As String)
        Dim selectedItemsCount As Integer, DestinationFolder As String = "", FullPath As String
        Dim FileNameOnly As String, reportLogID As Integer, IsXML As Boolean
        Dim ReportSuffix As String

        selectedItemsCount = Grid.SelectedItems.Count
        ' There is one slot per selected row. A slot is filled only when that row's file is
        ' printed, so rows skipped for a missing file stay Nothing.
        Dim printedReportIDs(selectedItemsCount - 1) As String

        Me.Cursor = Cursors.WaitCursor

        'Print each report separately.  If more than one report is printed at a time, 
        'the Print process bothers the user by flashing up an images of each page 
        'printed. Print each report separately and switches between the report's 
        'images very rapidly.
        For i As Integer = 0 To Grid.SelectedItems.Count - 1
            FileNameOnly = CType(Grid.SelectedItems.GridItem(i), RalraLor.ReportLog.Obj).FileName
            DestinationFolder = CType(Grid.SelectedItems.GridItem(i), RalraLor.ReportLog.Obj).Destination
            reportLogID = CType(Grid.SelectedItems.GridItem(i), RalraLor.ReportLog.Obj).ReportLogID
            If FileNameOnly.Trim.EndsWith(".xml") Then
                Dim RunDate As DateTime = CType(Grid.SelectedItems.GridItem(i), RalraLor.ReportLog.Obj).RunDate
                IsXML = True
                ' Builds a year, month and day folder name with zero padding, plus a trailing
                ' backslash. Month 3 and day 7 become "03" and "07", so the name is the year
                ' followed by "0307\".
                ReportSuffix = RunDate.Year.ToString & IIf(RunDate.Month.ToString.Trim.Length < 2, "0" + RunDate.Month.ToString.Trim, RunDate.Month.ToString.Trim) & IIf(RunDate.Day.ToString.Trim.Length < 2, "0" + RunDate.Day.ToString.Trim, RunDate.Day.ToString.Trim) & "\"
                ' A separator is added after ReportFolder where it has none. XML reports sit in a
                ' per-day subfolder under their destination, named after the run date.
                FullPath = IO.Path.Combine(ReportFolder, DestinationFolder) & "\" & ReportSuffix & FileNameOnly
                ReportSuffix = "iexplore.exe"
            Else
                IsXML = False
                FullPath = IO.Path.Combine(ReportFolder, "Ina\D-Report\" & DestinationFolder & "\" & FileNameOnly)
                ReportSuffix = Replace(GetNotepadPath(), " %1", "")
            End If

            ' A missing file only shows a message; the loop goes on to the next selected row.
            If File.Exists(FullPath) Then
                Select Case UCase(ActionType)
                    Case "VIEW"
                        'Implement Crystal Reports Format'
                        If chkCrystal.Checked = True Then

                            'Read in each line of the source file.
                            Dim bCRExists As Boolean = False
                            ' The copy drops every line that contains a stylesheet instruction or
                            ' an "xs:" schema tag. If "</NewDataSet" is reached before any
                            ' "<Table>" line, a placeholder Table with NO DATA values goes in just
                            ' before that closing line.
                            Dim lines() As String = IO.File.ReadAllLines(FullPath)

                            ' The last four characters (".xml") are replaced, so "R1.xml" becomes
                            ' "R1-clean.xml" in the same folder.
                            Dim cleanFileName As String = Microsoft.VisualBasic.Left(FullPath, Len(FullPath) - 4) & "-clean.xml"

                            Dim bTableStarted As Boolean = False
                            Using sw As New StreamWriter(cleanFileName)
                                For Each oneLine As String In lines
                                    If Not oneLine.Contains("<?xml-stylesheet") And Not oneLine.Contains("<xs:") And Not oneLine.Contains("</xs:") Then
                                        If oneLine.Contains("<Table>") Then bTableStarted = True
                                        If oneLine.Contains("</NewDataSet") And bTableStarted = False Then
                                            sw.WriteLine("  <Table>")
                                            sw.WriteLine("    <TableName>MAINREPORT</TableName>")
                                            sw.WriteLine("    <TransactionType>1</TransactionType>")
                                            sw.WriteLine("    <RIS>NO DATA</RIS>")
                                            sw.WriteLine("    <TransferNumber>NO DATA</TransferNumber>")
                                            sw.WriteLine("    <NoData>NO DATA</NoData>")
                                            sw.WriteLine("  </Table>")
                                            ' The extra Table1 placeholder is written only when
                                            ' the full path contains "TJ-045".
                                            If InStr(FullPath, "TJ-045") > 0 Then
                                                sw.WriteLine("  <Table1>")
                                                sw.WriteLine("      <otherris>NO DATA</otherris>")
                                                sw.WriteLine("  </Table1>")
                                            End If
                                        End If
                                        sw.WriteLine(oneLine)
                                    End If
                                Next oneLine

                            End Using
                            If bCRExists = False Then
                                MessageBox.Show("No crystal version of this report exists.", "Crystal")
                                Exit Sub
                            End If
                        Else
                            ' When the check box is clear, the file is handed to a browser process
                            ' to open.
                            System.Diagnostics.Process.Start("IExplore.exe", FullPath)
                        End If
                    Case "MULTIPDF"
                        Dim YearMonthDayPath As String
                        ' Unlike the run-date folder built above, this folder name uses today's
                        ' date, under ReportFolder\<destination>.
                        YearMonthDayPath = IO.Path.Combine(ReportFolder, DestinationFolder) & "\" & Now.Year.ToString & CStr(IIf(Now.Month.ToString.Trim.Length < 2, "0" & Now.Month.ToString.Trim, Now.Month.ToString.Trim)) & CStr(IIf(Now.Day.ToString.Trim.Length < 2, "0" & Now.Day.ToString.Trim, Now.Day.ToString.Trim)) & "\"

                        Dim bCRExists As Boolean = False

                        'Read in each line of the source file.
                        Dim lines() As String = IO.File.ReadAllLines(FullPath)

                        Dim cleanFileName As String = Microsoft.VisualBasic.Left(FullPath, Len(FullPath) - 4) & "-clean.xml"

                        Dim bTableStarted As Boolean = False
                        Using sw As New StreamWriter(cleanFileName)
                            For Each oneLine As String In lines
                                If Not oneLine.Contains("<?xml-stylesheet") And Not oneLine.Contains("<xs:") And Not oneLine.Contains("</xs:") Then
                                    If oneLine.Contains("<Table>") Then bTableStarted = True
                                    If oneLine.Contains("</NewDataSet") And bTableStarted = False Then
                                        sw.WriteLine("  <Table>")
                                        sw.WriteLine("    <TableName>MAINREPORT</TableName>")
                                        sw.WriteLine("    <TransactionType>1</TransactionType>")
                                        sw.WriteLine("    <RIS>NO DATA</RIS>")
                                        sw.WriteLine("    <TransferNumber>NO DATA</TransferNumber>")
                                        sw.WriteLine("    <NoData>NO DATA</NoData>")
                                        sw.WriteLine("  </Table>")
                                        ' This branch adds Table1 only for paths that contain
                                        ' "TJ-045-CR", which is narrower than the VIEW branch's
                                        ' test.
                                        If InStr(FullPath, "TJ-045-CR") > 0 Then
                                            sw.WriteLine("  <Table1>")
                                            sw.WriteLine("      <otherris>NO DATA</otherris>")
                                            sw.WriteLine("  </Table1>")
                                        End If
                                    End If
                                    sw.WriteLine(oneLine)
                                End If
                            Next oneLine


                        End Using

                        ' Creates today's folder when it is absent. CreateDirectory also creates
                        ' any missing parent folders.
                        If Not Directory.Exists(YearMonthDayPath) Then
                            Dim di As DirectoryInfo = Directory.CreateDirectory(YearMonthDayPath)
                        End If

                        If bCRExists = False Then
                            MessageBox.Show("No crystal reports available for: " & FullPath)
                        End If

                    Case "PRINT"
                        If IsXML Then
                            ' XML files go through the hidden-browser print path; any other file
                            ' is opened in a browser process.
                            PrintXMLReport(FullPath)
                        Else
                            System.Diagnostics.Process.Start("IExplore.exe", FullPath)
                        End If

                        ' The log ID is recorded only here, so it is recorded only for rows whose
                        ' file existed in PRINT mode.
                        printedReportIDs(i) = reportLogID.ToString.Trim
                End Select

            Else
                MessageBox.Show(FullPath & " does not exist")
            End If

        Next

        If UCase(ActionType) = "MULTIPDF" Then
            MessageBox.Show("All reports have been saved.")
        End If

        'after the reports are printed, set their PrintDate on the database
        If UCase(ActionType) = "PRINT" Then
            ' SaveClick saves pending grid edits and reloads the grid before the print record is
            ' produced.
            SaveClick()

            If Not printedReportIDs Is Nothing Then
                Dim reportIDList As String = ""
                For i As Integer = 0 To printedReportIDs.Length - 1
                    If Not printedReportIDs(i) Is Nothing Then
                        ' Builds a comma-separated list of the recorded IDs; IDs 12 and 15 give
                        ' "12,15".
                        If i = 0 Then
                            reportIDList = printedReportIDs(i).Trim
                        Else
                            reportIDList = reportIDList & "," & printedReportIDs(i).Trim
                        End If
                    End If
                Next
                Dim XReportIDParameters As New ReportIDParameters.Collection
                ' Refreshing and then filtering to SYPRTRPT makes Item(0) that report. Its first
                ' parameter's default becomes the ID list, which ProduceReport then reads.
                ReportIDs.Refresh()
                ReportIds.Filter("ReportID:SYPRTRPT")
                ReportIds.Item(0).ReportIDParameters.Item(0).DefaultValue = reportIDList
                ' Passes "N/A", "QFA" and "REQ" as the report level, responsible RIS and frequency
                ' for the follow-up report.
                ProduceReport("N/A", "QFA", "REQ")
            End If

        End If

        ' Lets queued window messages run before the cursor is restored.
        System.Windows.Forms.Application.DoEvents()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The browser is never added to the form. Navigation is asynchronous, so printing happens
    ''' later in PrintXMLDocument, once the document has finished loading.
    ''' </summary>
    Private Sub PrintXMLReport(ByVal xmlReportFilename As String)
        Dim wb As New System.Windows.Forms.WebBrowser

        AddHandler wb.DocumentCompleted, New System.Windows.Forms.WebBrowserDocumentCompletedEventHandler(AddressOf PrintXMLDocument)
        AddHandler wb.ProgressChanged, New System.Windows.Forms.WebBrowserProgressChangedEventHandler(AddressOf PrintXMLReportProgress)

        With wb
            .ScriptErrorsSuppressed = True
            ' Setting Url starts loading the file; script errors on the page are not shown to the
            ' user.
            .Url = New System.Uri(xmlReportFilename)
        End With
        ' Pumps pending messages so navigation can start while the form's code goes on.
        System.Windows.Forms.Application.DoEvents()


    End Sub

    Private Sub ProduceReport(ByVal pReportLevel As String, ByVal pResponsibleRIS As String, ByVal pReportFrequency As String)

        Try
            Dim Index As Integer = 5
            Dim ReportIDParameterIndex As Integer = 0
            ' The array holds five fixed slots plus one per report parameter. With two parameters
            ' its upper bound is 6, for indices 0 to 6.
            Dim Parameters(ReportIDs.Item(0).ReportIDParameters.Count - 1 + Index) As Object

            Parameters(0) = ReportIDs.Item(0).ReportID.Trim
            Parameters(1) = pReportLevel
            Parameters(2) = pResponsibleRIS
            Parameters(3) = pReportFrequency
            ' PersistFiles overwrites this slot before the request is sent.
            Parameters(4) = ""     ' FileName Stub, but replaced with file location

            Dim ReportIDParameter As ReportIDParameters.Obj
            For Each ReportIDParameter In ReportIDs.Item(0).ReportIDParameters
                ' Each parameter's value is resolved from its data type, default and Required flag
                ' into its slot. Any nonzero result stops the method without producing the report.
                If Utility.GetReportParameterValue(ReportIDParameter.DataType.Trim, ReportIDParameter.DefaultValue.Trim, ReportIDParameter.ParameterName.Trim, ReportIDParameter.Required, Parameters(Index), False) <> 0 Then
                    Exit Sub
                End If
                Index += 1
                ReportIDParameterIndex += 1
            Next
            PersistFiles(Parameters)
        Catch ex As CyviLio.CyviLio.Obj
            ' Exceptions that are already CyviLio objects get this assembly, class and method
            ' added to their routing, then are rethrown.
            ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, _
                          System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, _
                          System.Reflection.MethodBase.GetCurrentMethod.Name)

            ' The form's caption is filled in only when no producing form was recorded earlier.
            If ex.FormProducingError Is Nothing Or ex.FormProducingError = "" Then
                ex.FormProducingError = Me.Text
            End If
            Throw ex
        Catch Exp As Exception
            ' Any other exception is wrapped into an CyviLio carrying this form's caption.
            Dim ex As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, _
                                                       System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, _
                                                       System.Reflection.MethodBase.GetCurrentMethod.Name, _
                                                       "A error has occured during the ProduceReport.", _
                                                       Err.Description, _
                                                       Me.Text)
            Throw ex
        Finally
            ' The cursor is reset on every way out, including the early Exit Sub and rethrown
            ' exceptions.
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Refresh means reloading with the current search criteria.
    ''' </summary>
    Protected Overrides Sub RefreshClick()
        LoadClick()
    End Sub

    Protected Overrides Sub SaveClick()
        ' Saves the collection's data, then reloads so the grid reflects the saved state.
        MyMain.Presentation.SaveDataSet(Collection.Data)
        LoadClick()
    End Sub

    Private Sub btnLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        LoadClick()
    End Sub

    Private Sub btnPrintReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrintReport.Click

        ' The Print button runs the MULTIPDF action for every selected row.
        If Grid.SelectedItems.Count <= 0 Then
            MessageBox.Show("At least one row MUST be selected", "Print")
        Else
            Me.Cursor = Cursors.WaitCursor
            PrintViewReport("MULTIPDF")
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btnViewReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnViewReport.Click

        ' Viewing needs exactly one selected row; zero rows and more than one row get separate
        ' messages.
        If Grid.SelectedItems.Count = 0 Then
            MessageBox.Show("One row MUST be selected", "View")
        Else
            If Grid.SelectedItems.Count <> 1 Then
                MessageBox.Show("Only one row MAY be selected", "View")
            Else
                Me.Cursor = Cursors.WaitCursor
                PrintViewReport("View")
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Raised when the hidden browser finishes loading. The browser is printed and then disposed
    ''' here, since no other code keeps a reference to it.
    ''' </summary>
    Private Sub PrintXMLDocument(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)
        Dim webbrowser As System.Windows.Forms.WebBrowser = DirectCast(sender, System.Windows.Forms.WebBrowser)
        webbrowser.Print()
        'Not really happy about this approach, but need to dispose of
        'the web browser object from within its own event.
        webbrowser.Dispose()
    End Sub

    ''' <summary>
    ''' Casts the sender, but takes no further action on progress.
    ''' </summary>
    Private Sub PrintXMLReportProgress(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserProgressChangedEventArgs)
        Dim webbrowser As System.Windows.Forms.WebBrowser = DirectCast(sender, System.Windows.Forms.WebBrowser)

    End Sub

    ''' <summary>
    ''' Reads the default value of the registry command used to open text files under
    ''' HKEY_LOCAL_MACHINE, read-only. Returns "" when the key is absent; callers strip the " %1"
    ''' placeholder from the result.
    ''' </summary>
    Public Shared Function GetNotepadPath() As String
        Dim notepadKey As Microsoft.Win32.RegistryKey = Nothing
        notepadKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Classes\SystemFileAssociations\text\shell\open\command", False)
        If Not notepadKey Is Nothing Then
            Return CStr(notepadKey.GetValue(""))
        Else
            Return ""
        End If
    End Function
#End Region


End Class
