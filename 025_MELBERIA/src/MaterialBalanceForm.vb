' Edits material balance data held in one ReportDate.Collection and shown through a chain of
' grids. Report dates sit at the top with their materials below; under each material are its
' elements with isotopes, its notes, and its process runs with details. The constructor stores the
' collection, errors and program folder and calls InitGrid; on Load the saved form layout is
' restored and the open "M" process period and run are read. LoadClick offers pending changes for
' saving, rereads that period and searches. SaveClick stamps the run number and work date on
' process rows, validates, saves the DataSet and reloads. These steps share the run number and
' work date fields and the ProcessData flags.
Imports System.Configuration
Imports NS_Utility.Utility
Imports BraroMex.MaterialBalance

''' <summary>
''' Material balance edit screen. The RIS, date and period filters at the top load material balance
''' periods; the grids under them show each period's materials with their elements, isotopes, notes
''' and process runs. Rows are added, deleted, validated and saved as on the transaction edit
''' screen. BuildXMLSams742 prints the SAMS 742 form for SAMS742Form.
''' </summary>
Public Class MaterialBalanceForm
    Inherits NS_TemplateForm

#Region "declarations"

    Private mvarCollection As ReportDate.Collection
    Private mvarErrors As TelmeNo.Errors.Collection
    Private mvarAppPath As String

    ''' <summary>
    ''' Filled from the Get_OpenProcessPeriod output parameter and copied to
    ''' ProcessData.CurrentProcessPeriod.
    ''' </summary>
    Private CurrentProcessPeriod As Integer
    ''' <summary>
    ''' Starts as the time the form was created; it is passed to GetRunNumberWorkDate with the run
    ''' number, and both are written to ProcessData and to process rows.
    ''' </summary>
    Private mvarWorkDate As Date = Now
    Private mvarRunNumber As Integer
    Private IncrementRunNumber As Boolean

#End Region

#Region "constructors"

    ''' <summary>
    ''' Used by the reset job, which only needs the grids to clear their saved layouts.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' InitGrid reads Collection and Errors, so both are set before it runs.
    ''' </summary>
    Public Sub New(ByVal Collection As ReportDate.Collection, ByVal Errors As TelmeNo.Errors.Collection, ByVal AppPath As String)
        Me.New()
        Me.Collection = Collection
        Me.Errors = Errors
        Me.AppPath = AppPath
        InitGrid()
    End Sub

#End Region

#Region "protected"

    Protected Property Collection() As ReportDate.Collection
        Get
            Return Me.mvarCollection
        End Get
        Set(ByVal value As ReportDate.Collection)
            Me.mvarCollection = value
        End Set
    End Property

    Protected Property Errors() As TelmeNo.Errors.Collection
        Get
            Return Me.mvarErrors
        End Get
        Set(ByVal value As TelmeNo.Errors.Collection)
            Me.mvarErrors = value
        End Set
    End Property

    ''' <summary>
    ''' The program folder, used when GlobalParameters has no BatchReportPath.
    ''' </summary>
    Protected Property AppPath() As String
        Get
            Return Me.mvarAppPath
        End Get
        Set(ByVal value As String)
            Me.mvarAppPath = value
        End Set
    End Property

#End Region

#Region "methods"

    ''' <summary>
    ''' Reads the open "M" process period and the current material balance run number and work date into
    ''' ProcessData.
    ''' </summary>
    Private Sub GetProcessPeriodAndRun()
        ' The period comes back in the ProcessPeriod output parameter; the field's current value
        ' is only its initial value.
        Dim report1 As New LSInterface.ReportRequest("Get_OpenProcessPeriod")
        With report1
            .ProcedureName = "Get_OpenProcessPeriod"
            .Parameters.Add("ProcessPeriod", CurrentProcessPeriod, ParameterDirection.Output)
            .Parameters.Add("RunType", "M")
        End With
        MyMain.Presentation.GetReport(report1)
        ' Read after GetReport, because the output value lives on the same request object.
        CurrentProcessPeriod = CInt(report1.Parameters("ProcessPeriod").Value)

        With Me.Collection.ProcessData
            ' The fields, the two label texts and ProcessData's previous and current run and work
            ' date members are all handed over in one call.
            .GetRunNumberWorkDate(MyMain.Presentation, "M", mvarRunNumber, mvarWorkDate, lblRunNumber.Text, lblWorkdate.Text, .PreviousRunNumber, .PreviousWorkDate, .RunNumber, .WorkDate)
            .CurrentProcessPeriod = CurrentProcessPeriod
        End With
    End Sub

    Protected Overridable Sub LoadForm()
        ' The minimum size is set before the saved size is restored.
        Me.MinimumSize = New Size(780, 740)
        ' Restored under the report date grid's FormName, the same name resetGridDefaults saves
        ' the form entry under.
        DrataNix.UserPreferences.GetFormPreferences(APPLICATIONNAME, MaterialBalanceReportDate.FormName, Me.Size, Me.Location, Me.WindowState)
        ' Run after the layout so ProcessData has the open period before any search or add.
        GetProcessPeriodAndRun()
        IncrementRunNumber = False
    End Sub

    ''' <summary>
    ''' Searches with the filters at the top. Pending changes are offered for saving first.
    ''' </summary>
    Protected Overridable Sub LoadClick()
        ' On Save, SaveClick reloads after a successful save and the search below then runs again;
        ' any response other than Save or Cancel falls through to the search without saving.
        If Collection.Dirty Then
            Dim dlg As New TelmeNo.ChangesPendingForm
            dlg.ShowDialog(Me)
            Select Case dlg.Response
                Case TelmeNo.ChangesPendingForm.UserResponse.Save
                    Me.SaveClick()
                Case TelmeNo.ChangesPendingForm.UserResponse.Cancel
                    Exit Sub
            End Select
        End If

        Me.Cursor = Cursors.WaitCursor
        ' An empty box searches with period 0.
        Dim ProcessPeriod As Integer = CInt(IIf(Me.txtProcessperiod.Text.Trim <> "", Me.txtProcessperiod.Text, 0))
        ' The log text has one line per filter ended by a carriage return, e.g. "RIS: " followed
        ' by the combo text, then the dates, then "ProcessPeriod: 0" for an empty box.
        Dim formname As String = "RIS: " & Me.cboRIS.Text & vbCr
        formname += "StartDate: " & Me.cboStartDate.DateSelected & vbCr
        formname += "EndDate: " & Me.cboEndDate.DateSelected & vbCr
        formname += "ProcessPeriod: " & ProcessPeriod & vbCr
        LogAction(LogActionType.FormLoad, formname, "")

        ' The open period is read again, so a period closed since the form opened is seen.
        GetProcessPeriodAndRun()

        With Me.Collection
            ' Generated data is included with "G", otherwise "N"; closed data is excluded with
            ' "Y"; the final "N" is the flag btnAdd sets to "Y" for an empty search.
            .FindData("", Now(), "", "", 0, 0, 0, 0, 0, cboRIS.Text, cboStartDate.DateSelected, cboEndDate.DateSelected, 0,
                      CStr(IIf(cbIncludeGeneratedData.Checked, "G", "N")),
                      CStr(IIf(cbExcludeClosedData.Checked, "Y", "N")),
                      "", "", 0, 0, ProcessPeriod, GalnoNix.Utility.USERNAME, "N")
            .Refresh(False)
            ' Set after Refresh, from the fields GetProcessPeriodAndRun has just handled.
            .ProcessData.RunNumber = Me.mvarRunNumber
            .ProcessData.WorkDate = Me.mvarWorkDate

            ' Newest process runs first, so rows added before a save sit at the top.
            For ctrDate As Integer = 0 To .Count - 1
                ' Every material of every loaded report date has its process list sorted, not only
                ' the visible one.
                For ctrMaterial As Integer = 0 To .Item(ctrDate).MaterialBalanceMaterials.Count - 1
                    .Item(ctrDate).MaterialBalanceMaterials(ctrMaterial).MaterialBalanceProcesses.Sort("WorkDate Desc, RunNumber Desc")
                Next
            Next
        End With
        MaterialBalanceReportDate.Rebind()
        LogAction(LogActionType.AfterFind, "")
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Added process rows, and modified ones of today's work date, take the current run number and
    ''' work date.
    ''' </summary>
    Private Sub RefreshRunNumberWorkDate()
        With Me.Collection.ProcessData
            .GetRunNumberWorkDate(MyMain.Presentation, "M", mvarRunNumber, mvarWorkDate, lblRunNumber.Text, lblWorkdate.Text, .PreviousRunNumber, .PreviousWorkDate, .RunNumber, .WorkDate)
        End With
        ' With nothing loaded there is no process table and nothing to stamp.
        If Not Me.Collection.Data.Tables.Contains("MaterialBalanceProcess") Then Exit Sub
        ' Every added row takes the current run and work date, whatever it held.
        Dim datarows As DataRow() = Me.Collection.Data.Tables("MaterialBalanceProcess").Select("", "", DataViewRowState.Added)
        For Each row As DataRow In datarows
            row.Item("RunNumber") = mvarRunNumber
            row.Item("WorkDate") = mvarWorkDate
        Next
        ' Only modified rows whose WorkDate equals the date part of mvarWorkDate, written into the
        ' filter text, are restamped; modified rows of other work dates keep their own values.
        datarows = Me.Collection.Data.Tables("MaterialBalanceProcess").Select("WorkDate = '" & mvarWorkDate.Date & "'", "", DataViewRowState.ModifiedCurrent)
        For Each row As DataRow In datarows
            row.Item("RunNumber") = mvarRunNumber
            row.Item("WorkDate") = mvarWorkDate
        Next
    End Sub

    ''' <summary>
    ''' Validates the changes and saves them only when no error is left, then reloads. The save
    ''' holds the MaterialBalanceEdit process lock (LogAction), so two users cannot save at once.
    ''' </summary>
    Protected Overridable Sub SaveClick()
        ' A clean collection returns before LogAction, so no save is logged.
        If Not Collection.Dirty Then Exit Sub
        ' If LogAction refuses, the save ends with nothing changed.
        If LogAction(LogActionType.SaveOperationStarted, "MaterialBalanceEdit") = False Then Exit Sub
        Try
            ' Stamping comes before validation, so the rules check the values that will be saved.
            RefreshRunNumberWorkDate()
            ' Through ValidateClick: the rules read the element and isotope tables when it is on the stack.
            ValidateClick()
            If MaterialBalanceReportDate.Errors.Count = 0 Then
                MyMain.Presentation.SaveDataSet(Collection.Data)
                LogAction(LogActionType.SaveOperationEnded, "MaterialBalanceEdit")
                ' After SaveDataSet, LoadClick finds the collection clean and searches without
                ' asking.
                LoadClick()
            Else
                ' The error list is cleared and the changes remain in the collection, unsaved.
                Collection.Errors.Clear()
                LogAction(LogActionType.SaveOperationEndedWithErrors, "MaterialBalanceEdit")
                MsgBox(Collection.TableName & " Data Not Saved.")
            End If
        Catch exc As CyviLio.CyviLio.Obj
            ' The exception can arrive between ValidateClick setting and resetting this flag, so
            ' it is reset here.
            Collection.ProcessData.ValidateButton = False
            LogAction(LogActionType.SaveOperationEndedWithErrors, "MaterialBalanceEdit")
            ' Adds this assembly, class and method name to the error's routing before it is shown.
            exc.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name)
            ' A blank producing form is filled with this form's caption.
            If exc.FormProducingError = Nothing Or exc.FormProducingError = "" Then exc.FormProducingError = Me.Text
            exc.ShowError(True)
        End Try
    End Sub

    Protected Overridable Sub ValidateClick()
        IncrementRunNumber = False
        ' A clean collection is not validated; ValidateButton is true only while Validate runs
        ' with the current run number and work date.
        If Collection.Dirty Then
            Collection.ProcessData.ValidateButton = True
            MaterialBalanceReportDate.Validate(mvarRunNumber, mvarWorkDate, False)
            Collection.ProcessData.ValidateButton = False
        End If
    End Sub

    ''' <summary>
    ''' Prints the SAMS 742 form of one material balance material for the generic material type
    ''' chosen (SAMS742Form calls this on the default instance).
    ''' </summary>
    Public Sub BuildXMLSams742(ByVal MaterialToPrint As SAMSMaterialBalance742.Obj, ByVal AppPath As String, ByVal SelectedMaterialType As String, ByVal Presentation As NS_Presentation.Base)
        ' The material builds the XML for the chosen type, and the node reader passes it to
        ' GenerateReport without writing it to a file.
        Dim xmlReader As New System.Xml.XmlNodeReader(MaterialToPrint.BuildXMLSams742Report(SelectedMaterialType))
        GenerateReport(xmlReader, AppPath, Presentation)
    End Sub

    ''' <summary>
    ''' Produces the FORM-742 report through GenerateSimulatedReport and opens a "-clean.xml" copy
    ''' without the lines containing "utf-8". A returned name starting with "ERROR: " is shown in a
    ''' message box instead.
    ''' </summary>
    Private Sub GenerateReport(ByVal pReader As System.Xml.XmlNodeReader, ByVal AppPath As String, ByVal Presentation As NS_Presentation.Base)
        Dim ReportType As String = "PRINT"
        Dim FileName As String
        ' The XML is wrapped as SqlXml for GenerateSimulatedReport.
        Dim xmlUTL As New System.Data.SqlTypes.SqlXml(pReader)

        Dim ReportFolder As String = GetGlobalParameter(Presentation, "BatchReportPath")
        If ReportFolder = "" Then
            ReportFolder = AppPath
        End If

        ' The returned text is either an error beginning "ERROR: " or a file name containing the
        ' report type.
        FileName = GenerateSimulatedReport(Presentation, "FORM-742", xmlUTL, ReportType)

        If FileName.StartsWith("ERROR: ") Then
            MsgBox(FileName)
        Else
            ' A copy is cleaned, so the generated file stays as it was written.
            Dim ReadFileName As String = IO.Path.Combine(ReportFolder, FileName.Substring(FileName.LastIndexOf(ReportType)))
            ' The last four characters, the ".xml" extension, are dropped, so "PRINT_7.xml" gives
            ' "PRINT_7-clean.xml".
            Dim WriteFileName As String = Microsoft.VisualBasic.Left(ReadFileName, Len(ReadFileName) - 4) & "-clean.xml"
            FileCopy(ReadFileName, WriteFileName)

            ' All lines are read before the writer opens, because the StreamWriter truncates the
            ' same file.
            Dim strBuffer() As String = System.IO.File.ReadAllLines(WriteFileName)
            Using file As New System.IO.StreamWriter(WriteFileName)
                For Each strLine As String In strBuffer
                    ' Any line containing "utf-8", such as an XML declaration naming that
                    ' encoding, is dropped whole.
                    If Not strLine.Contains("utf-8") Then
                        file.WriteLine(strLine)
                    End If
                Next
            End Using
            ' Started as IExplore.exe with the cleaned file as its argument.
            System.Diagnostics.Process.Start("IExplore.exe", WriteFileName)
        End If
    End Sub

#End Region

#Region "events"

    ''' <summary>
    ''' With nothing loaded, an empty search ("Y" returns no rows) gives the collection its tables
    ''' before the new report date is added.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' The empty search leaves ProcessData with the run number, work date and open period, as a
        ' normal load would.
        If Collection.Count = 0 Then
            Me.Cursor = Cursors.WaitCursor
            With Collection
                .FindData("", Now(), "", "", 0, 0, 0, 0, 0, "", Now(), Now(), 0, "N", "N", "", "", 0, 0, 0, GalnoNix.Utility.USERNAME, "Y")
                .Refresh(False)
                .ProcessData.RunNumber = mvarRunNumber
                .ProcessData.WorkDate = mvarWorkDate
                .ProcessData.CurrentProcessPeriod = CurrentProcessPeriod
            End With
            MaterialBalanceReportDate.Rebind()
            Me.Cursor = Cursors.Default
        End If
        ' AddButton is set only around AddDefault, the same pattern btnMaterialAdd uses.
        Collection.ProcessData.AddButton = True
        MaterialBalanceReportDate.AddDefault()
        Collection.ProcessData.AddButton = False
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        MaterialBalanceReportDate.DeleteSelectedRows()
    End Sub

    Private Sub btnUnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnDelete.Click
        MaterialBalanceReportDate.UnDeleteSelectedRows()
    End Sub

    ''' <summary>
    ''' Materials and notes need a material balance period to belong to.
    ''' </summary>
    Private Sub btnMaterialAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaterialAdd.Click
        ' Without a loaded collection or a current report date row the click is ignored.
        If Collection.Count = 0 OrElse MaterialBalanceReportDate.CurrentItem Is Nothing Then Exit Sub
        Collection.ProcessData.AddButton = True
        grdMaterial.AddDefault()
        Collection.ProcessData.AddButton = False
    End Sub

    Private Sub btnMaterialDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaterialDelete.Click
        grdMaterial.DeleteSelectedRows()
    End Sub

    Private Sub btnMaterialUnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaterialUnDelete.Click
        grdMaterial.UnDeleteSelectedRows()
    End Sub

    Private Sub btnConciseNotesAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConciseNotesAdd.Click
        ' Notes hang under a material, so the check is on grdMaterial's current row.
        If Collection.Count = 0 OrElse grdMaterial.CurrentItem Is Nothing Then Exit Sub
        grdConciseNotes.AddDefault()
    End Sub

    Private Sub btnConciseNotesDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConciseNotesDelete.Click
        grdConciseNotes.DeleteSelectedRows()
    End Sub

    Private Sub btnConciseNotesUnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConciseNotesUnDelete.Click
        grdConciseNotes.UnDeleteSelectedRows()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        LoadClick()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        LoadClick()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveClick()
    End Sub

    Private Sub btnValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValidate.Click
        ValidateClick()
    End Sub

    ''' <summary>
    ''' The tab area takes 35% of the form height; the process grids follow 10 pixels below it.
    ''' </summary>
    Private Sub MaterialBalanceForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        With TabControl1
            ' E.g. a form 800 pixels high gives a tab area of 280, and grdProcessDetail is then
            ' placed below grdProcess the same way.
            .Height = CInt(Math.Round(Me.Height * 0.35))
            grdProcess.Top = .Top + .Height + CONTROLPADDING
        End With
        grdProcessDetail.Top = grdProcess.Top + grdProcess.Height + CONTROLPADDING
    End Sub

    Private Sub BaseForm_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' CloseForm receives the report date grid, the top of the grid chain.
        CloseForm(e, Me.MaterialBalanceReportDate)
    End Sub

    Private Sub BaseForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The parameterless form (reset job) has no collection to load.
        If Not Me.DesignMode AndAlso Collection IsNot Nothing Then LoadForm()
        ' Only SAMS and MELBERIA take a help location from the app settings; other names keep the
        ' designer's namespace.
        If APPLICATIONNAME = "SAMS" Then
            HelpProvider1.HelpNamespace = ConfigurationManager.AppSettings("SAMSHelpContextLocation")
        ElseIf APPLICATIONNAME = "MELBERIA" Then
            HelpProvider1.HelpNamespace = ConfigurationManager.AppSettings("HelpContextLocation")
        End If
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "Material Balance Edit Form")
    End Sub

#End Region

#Region "overridable"

    Protected Overridable Sub InitGrid()
        With Me.Collection
            ' The collection gets the shared Errors before its Refresh.
            .Errors = Me.Errors
            .Refresh()
            ' "BraroMex.MaterialBalance.ReportDate.Collection" gives "MaterialBalance.ReportDates";
            ' mdiMain then sets its own caption.
            Me.Text = .ObjectName.Replace(".Collection", "").Substring(.ObjectName.IndexOf(".") + 1) & "s"
        End With

        With Me.MaterialBalanceReportDate
            .MyCollection = Me.Collection
            .Errors = Me.Errors
            .GridName = "MaterialBalanceReportDate"
            .FormName = "MaterialBalanceReportDate"
            .InitGrid(APPLICATIONNAME)
            ' Children are registered by member name: materials under report dates; elements,
            ' notes and processes under materials; isotopes under elements; details under
            ' processes.
            .ChildGrids.Add("MaterialBalanceMaterials", Me.grdMaterial)
            .MakeDropDown("RIS", True, "RIS,Name", False)
        End With

        With Me.grdMaterial
            ' Each child grid starts with its own new empty collection of its row type.
            .MyCollection = New Material.Collection
            .Errors = Me.Errors
            .GridName = "MaterialBalanceMaterial"
            .FormName = "MaterialBalanceMaterial"
            .InitGrid(APPLICATIONNAME)
            .ChildGrids.Add("MaterialBalanceElements", Me.grdElement)
            .ChildGrids.Add("MaterialBalanceConciseNotes", Me.grdConciseNotes)
            .ChildGrids.Add("MaterialBalanceProcesses", Me.grdProcess)
            .MakeDropDown("Project", True, "Project,Title", False)
            .MakeDropDown("OwnerCode", False, "IDCode,Description", False)
            .MakeDropDown("CompCode", False, "CompCode,Description", False)
            .MakeDropDown("KeyMeasurementPoint", False, "IDCode,Description", False)
            .MakeDropDown("MeasurementBasis", False, "IDCode,Description", False)
        End With

        With Me.grdElement
            .MyCollection = New Element.Collection
            .Errors = Me.Errors
            .GridName = "MaterialBalanceElement"
            .FormName = "MaterialBalanceElement"
            .InitGrid(APPLICATIONNAME)
            .ChildGrids.Add("MaterialBalanceIsotopes", Me.grdIsotope)
        End With

        With Me.grdIsotope
            .MyCollection = New Isotope.Collection
            .Errors = Me.Errors
            .GridName = "MaterialBalanceIsotope"
            .FormName = "MaterialBalanceIsotope"
            .InitGrid(APPLICATIONNAME)
            .MakeDropDown("MaterialType", True, "MaterialType,Name", False)
        End With

        With Me.grdConciseNotes
            .MyCollection = New ConciseNote.Collection
            .Errors = Me.Errors
            .GridName = "MaterialBalanceConciseNotes"
            .FormName = "MaterialBalanceConciseNotes"
            .InitGrid(APPLICATIONNAME)
        End With

        With Me.grdProcess
            .MyCollection = New BraroMex.MaterialBalance.Process.Collection
            .Errors = Me.Errors
            .GridName = "MaterialBalanceProcess"
            .FormName = "MaterialBalanceProcess"
            .InitGrid(APPLICATIONNAME)
            .ChildGrids.Add("MaterialBalanceProcessDetails", Me.grdProcessDetail)
        End With

        With Me.grdProcessDetail
            .MyCollection = New ProcessDetail.Collection
            .Errors = Me.Errors
            .GridName = "MaterialBalanceProcessDetail"
            .FormName = "MaterialBalanceProcessDetail"
            .InitGrid(APPLICATIONNAME)
        End With

        Dim risList As New RalraLor.RIS.Collection
        ' The RIS filter combo gets a freshly refreshed list plus an unset entry.
        risList.Refresh()
        With Me.cboRIS
            .AddNullEntry = True
            .InitializeCombo(APPLICATIONNAME, risList, "RIS,Name")
        End With

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each GridName is set back to the control's name, and the saved layouts are deleted under the
    ''' names InitGrid uses.
    ''' </summary>
    Public Sub resetGridDefaults()
        MaterialBalanceReportDate.GridName = MaterialBalanceReportDate.Name
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "MaterialBalanceReportDate", "MaterialBalanceReportDate")
        grdMaterial.GridName = grdMaterial.Name
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "MaterialBalanceMaterial", "MaterialBalanceMaterial")
        grdElement.GridName = grdElement.Name
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "MaterialBalanceElement", "MaterialBalanceElement")
        grdIsotope.GridName = grdIsotope.Name
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "MaterialBalanceIsotope", "MaterialBalanceIsotope")
        grdConciseNotes.GridName = grdConciseNotes.Name
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "MaterialBalanceConciseNotes", "MaterialBalanceConciseNotes")
        grdProcess.GridName = grdProcess.Name
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "MaterialBalanceProcess", "MaterialBalanceProcess")
        grdProcessDetail.GridName = grdProcessDetail.Name
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, "MaterialBalanceProcessDetail", "MaterialBalanceProcessDetail")

        ' The form entry is saved again with the current size and location in Normal state, under
        ' the name LoadForm reads.
        DrataNix.UserPreferences.SaveFormPreferences(APPLICATIONNAME, "MaterialBalanceReportDate", Me.Size, Me.Location, FormWindowState.Normal)
    End Sub

#End Region

End Class
