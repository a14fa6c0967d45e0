Imports NS_Transaction
Imports RalraLor
Imports NS_Utility.Utility

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class TransactionForm
    Inherits NS_TemplateForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Edits transfer series and everything under them through a chain of grids: series, then
    ''' headers, then materials, elements and isotopes, plus obligation, note, 741 and process
    ''' grids. The constructor that takes a collection and an error list stores both and calls
    ''' InitGrid, which wires every grid to one shared error list. Load then restores the saved size
    ''' and reads the open process period, run number and work date. LoadClick searches and rebinds.
    ''' SaveClick stamps process rows with the current run number and work date, validates, saves
    ''' the whole DataSet and searches again. The run number, work date and period fields are copied
    ''' into Collection.ProcessData. The AddButton and ValidateButton flags on ProcessData are set
    ''' only around the grid calls they wrap.
    ''' </summary>
    Friend WithEvents btnGetLastUsedTransferNumber As Button
    Friend WithEvents btnToggleProcessCode As Button
    Friend WithEvents btnPrintXML As Button
    Friend WithEvents tabTotals As TabPage
    Friend WithEvents lvTotals As ListView

    ''' <summary>
    ''' Root collection behind every grid. It stays Nothing when the parameterless constructor is
    ''' used, and BaseForm_Load checks for that before loading.
    ''' </summary>
    Private mvarCollection As Transaction.TransferSeries.Collection        'Collection of Transaction Series
    Private mvarErrors As TelmeNo.Errors.Collection           'Collection of Errors 
    Private mvarMaxID As Integer
    ''' <summary>
    ''' Starts at 0. It is passed as the initial value of the Get_OpenProcessPeriod output parameter
    ''' and replaced by whatever that procedure returns.
    ''' </summary>
    Private CurrentProcessPeriod As Integer

    ''' <summary>
    ''' Now() includes the time of day, so until a work date is chosen this holds the moment the
    ''' form was created rather than a midnight date; the previous work date starts the same way.
    ''' </summary>
    Dim mvarWorkDate As DateTime = Now()           'Value of work date
    ''' <summary>
    ''' Given to GetRunNumberWorkDate, then copied into ProcessData, written onto process rows
    ''' before a save, and passed to grdTransferSeries.Validate.
    ''' </summary>
    Dim mvarRunNumber As Integer            'Value of current run number
    Dim mvarPreviousWorkDate As DateTime = Now()   'Value of previous work date
    Dim mvarPreviousRunNumber As Integer     'Value of previous run number
    Dim IncrementRunNumber As Boolean
    ''' <summary>
    ''' The lookup is created with each form instance, before InitializeComponent runs.
    ''' </summary>
    Private Lookup As New ReferenceLookup

    ''' <summary>
    ''' This starts and ends with a backslash, so plain string joining adds no separator of its own.
    ''' </summary>
    Private Const STYLESHEETDIRECTORY As String = "\StyleSheets\"

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control stays Nothing until it
    ''' does.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Collection and Errors must be assigned before InitGrid, which binds both to every grid.
    ''' </summary>
    Public Sub New(ByVal Collection As Transaction.TransferSeries.Collection, ByVal Errors As TelmeNo.Errors.Collection)
        ' Chaining to the parameterless constructor runs InitializeComponent, so every grid exists
        ' before InitGrid touches it.
        Me.New()
        Me.Collection = Collection
        Me.Errors = Errors
        ' Only this constructor binds the grids. The parameterless one leaves them unbound and
        ' Collection as Nothing.
        InitGrid()
    End Sub

    ''' <summary>
    ''' Derived forms reach the root collection through this property. InitGrid, LoadClick and
    ''' SaveClick all read it rather than the field.
    ''' </summary>
    Protected Property Collection() As Transaction.TransferSeries.Collection
        Get
            Return mvarCollection
        End Get
        Set(ByVal value As Transaction.TransferSeries.Collection)
            mvarCollection = value
        End Set
    End Property

    Protected Property Errors() As TelmeNo.Errors.Collection
        Get
            Return mvarErrors
        End Get
        Set(ByVal value As TelmeNo.Errors.Collection)
            mvarErrors = value
        End Set
    End Property

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are disposed only on an explicit Dispose call, never from
        ' finalization, and only if the designer created the container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose always runs, whether or not disposing is True.
        MyBase.Dispose(disposing)
    End Sub


    ''' <summary>
    ''' Binds the series grid to the collection and chains the header, material, obligation, note,
    ''' 741 and process grids under it, then fills the shipper and receiver RIS combos.
    ''' </summary>
    Protected Overridable Sub InitGrid()
        ' The shared error list is attached before Refresh, and the refresh runs before any grid
        ' is bound to the collection.
        With Me.Collection
            .Errors = Me.Errors
            .Refresh()
            ' "NS_Transaction.Transaction.TransferSeries.Collection" gives "Transaction.TransferSeriess",
            ' the caption NS_TemplateForm logs as "Transaction Edit".
            Me.Text = .ObjectName.Replace(".Collection", "").Substring(.ObjectName.IndexOf(".") + 1) & "s"
        End With

        ' Root grid. Each ChildGrids key names the child collection on a parent item, as
        ' TransactionHeaders is read from series items in LoadClick.
        With Me.grdTransferSeries
            .MyCollection = Me.Collection
            .Errors = Me.Errors
            .GridName = "TransferSeries"
            .FormName = "TransferSeries"
            .InitGrid(APPLICATIONNAME)
            .ChildGrids.Add("TransactionHeaders", Me.grdHeader)
            ' The third argument lists the columns the drop-down uses, here the RIS code and its
            ' name.
            .MakeDropDown("ShipperRIS", True, "RIS,Name", False)
            .MakeDropDown("ReceiverRIS", True, "RIS,Name", False)
        End With

        With Me.grdHeader
            ' Every child grid starts with a new empty collection of its own type rather than a
            ' share of Me.Collection. The 741 grid is the one exception.
            .MyCollection = New Transaction.Header.Collection
            .Errors = Me.Errors
            .GridName = "TransactionHeader"
            .FormName = "TransactionHeader"
            .InitGrid(APPLICATIONNAME)
            .ChildGrids.Add("TransactionMaterials", Me.grdMaterial)
            ' The header grid has five child grids, more than any other grid. The 741 grid is
            ' linked here even though it shares grdMaterial's collection.
            .ChildGrids.Add("Transaction741", Me.grd741)
            .ChildGrids.Add("TransactionObligationMaterials", Me.grdObligationMaterial)
            .ChildGrids.Add("TransactionConciseNotes", Me.grdConciseNotes)
            .ChildGrids.Add("TransactionProcesses", Me.grdProcess)
            .MakeDropDown("ActionCode", False, "IDCode,Description", False)
            .MakeDropDown("TICode", False, "IDCode,Description", False)
            .MakeDropDown("ForAccount", True, "RIS,Name", False)
            .MakeDropDown("ToAccount", True, "RIS,Name", False)
        End With

        With Me.grdMaterial
            .MyCollection = New Transaction.Material.Collection
            .Errors = Me.Errors
            .GridName = "TransactionMaterial"
            .FormName = "TransactionMaterial"
            .InitGrid(APPLICATIONNAME)
            .ChildGrids.Add("TransactionElements", Me.grdElement)
            .MakeDropDown("UseCode", False, "IDCode,Description", False)
            .MakeDropDown("Project", True, "Project,Title", False)
            .MakeDropDown("OwnerCode", False, "IDCode,Description", False)
            .MakeDropDown("CompCode", False, "CompCode,Description", False)
            .MakeDropDown("KeyMeasurementPoint", False, "IDCode,Description", False)
            .MakeDropDown("MeasurementBasis", False, "IDCode,Description", False)
            .MakeDropDown("ToProject", True, "Project,Title", False)
            .MakeDropDown("ToCompCode", False, "CompCode,Description", False)
        End With

        With Me.grdElement
            .MyCollection = New Transaction.Element.Collection
            .Errors = Me.Errors
            .GridName = "TransactionElement"
            .FormName = "TransactionElement"
            .InitGrid(APPLICATIONNAME)
            .ChildGrids.Add("TransactionIsotopes", Me.grdIsotope)
        End With

        With Me.grdIsotope
            .MyCollection = New Transaction.Isotope.Collection
            .Errors = Me.Errors
            .GridName = "TransactionIsotope"
            .FormName = "TransactionIsotope"
            .InitGrid(APPLICATIONNAME)
            .MakeDropDown("MaterialType", True, "MaterialType,Name", False)
        End With

        With Me.grdConciseNotes
            .MyCollection = New Transaction.ConciseNote.Collection
            .Errors = Me.Errors
            .GridName = "TransactionConciseNotes"
            .FormName = "TransactionConciseNotes"
            .InitGrid(APPLICATIONNAME)
        End With

        With Me.grd741
            ' The 741 grid shows the header's material rows with its own layout.
            .MyCollection = Me.grdMaterial.MyCollection
            ' Every grid writes to the same Errors object, so SaveClick can count errors on the
            ' root grid and clear them on the collection.
            .Errors = Me.Errors
            .GridName = "Transaction741"
            .FormName = "Transaction741"
            .InitGrid(APPLICATIONNAME)
            .MakeDropDown("UseCode", False, "IDCode,Description", False)
            .MakeDropDown("Project", True, "Project,Title", False)
            .MakeDropDown("OwnerCode", False, "IDCode,Description", False)
            .MakeDropDown("CompCode", False, "CompCode,Description", False)
            .MakeDropDown("KeyMeasurementPoint", False, "IDCode,Description", False)
            .MakeDropDown("MeasurementBasis", False, "IDCode,Description", False)
            .MakeDropDown("ToProject", True, "Project,Title", False)
            .MakeDropDown("ToCompCode", False, "CompCode,Description", False)
            .MakeDropDown("MaterialType", True, "MaterialType,Name", False)
        End With

        With Me.grdObligationMaterial
            .MyCollection = New Transaction.ObligationMaterial.Collection
            .Errors = Me.Errors
            .GridName = "TransactionObligationMaterial"
            .FormName = "TransactionObligationMaterial"
            .InitGrid(APPLICATIONNAME)
            .ChildGrids.Add("TransactionObligationElements", Me.grdObligationElement)
        End With

        With Me.grdObligationElement
            .MyCollection = New Transaction.ObligationElement.Collection
            .Errors = Me.Errors
            .GridName = "TransactionObligationElement"
            .FormName = "TransactionObligationElement"
            .InitGrid(APPLICATIONNAME)
            .ChildGrids.Add("TransactionObligationIsotopes", Me.grdObligationIsotope)
        End With

        With Me.grdObligationIsotope
            .MyCollection = New Transaction.ObligationIsotope.Collection
            .Errors = Me.Errors
            .GridName = "TransactionObligationIsotope"
            .FormName = "TransactionObligationIsotope"
            .InitGrid(APPLICATIONNAME)
            .MakeDropDown("MaterialType", True, "MaterialType,Name", False)
        End With

        With Me.grdProcess
            .MyCollection = New Transaction.Process.Collection
            .Errors = Me.Errors
            .GridName = "TransactionProcess"
            .FormName = "TransactionProcess"
            .InitGrid(APPLICATIONNAME)
            .ChildGrids.Add("TransactionProcessDetails", Me.grdProcessDetail)
        End With

        With Me.grdProcessDetail
            .MyCollection = New Transaction.ProcessDetail.Collection
            .Errors = Me.Errors
            .GridName = "TransactionProcessDetail"
            .FormName = "TransactionProcessDetail"
            .InitGrid(APPLICATIONNAME)
        End With

        ' Separate lists, so the shipper and receiver combos are independent.
        Dim risCollection As New RIS.Collection
        Dim risCodeCollection As New RIS.Collection
        ' Each list is filled separately, so each combo has its own rows.
        risCollection.Refresh()
        risCodeCollection.Refresh()
        ' AddNullEntry is set before InitializeCombo so the blank choice is part of the list. A
        ' blank choice sends an empty RIS text to FindData.
        Me.cboShipperRIS.AddNullEntry = True
        Me.cboShipperRIS.InitializeCombo(APPLICATIONNAME, risCollection, "RIS,Name")
        Me.cboReceiverRis.AddNullEntry = True
        Me.cboReceiverRis.InitializeCombo(APPLICATIONNAME, risCodeCollection, "RIS,Name")

        ' Resets the pointer after the long setup, in case a wait cursor was set before this ran.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads the open "T" process period and the current run number and work date into ProcessData.
    ''' </summary>
    Private Sub GetProcessPeriodAndRun()
        ' The request name and the procedure name are the same string.
        Dim report1 As New LSInterface.ReportRequest("Get_OpenProcessPeriod")
        With report1
            .ProcedureName = "Get_OpenProcessPeriod"
            ' Output parameter: its value is read back after GetReport.
            .Parameters.Add("ProcessPeriod", CurrentProcessPeriod, ParameterDirection.Output)
            ' No direction is given, so this run type parameter is added with the library's
            ' default direction. Run type "T" is also used for the run number lookups.
            .Parameters.Add("RunType", "T")
        End With
        MyMain.Presentation.GetReport(report1)
        ' The returned period replaces the field. The next line's ProcessData copy depends on this
        ' having run first.
        CurrentProcessPeriod = CInt(report1.Parameters("ProcessPeriod").Value)

        With Me.Collection.ProcessData
            ' The "T" run type, this form's run number and work date fields, the two label texts,
            ' and ProcessData's previous and current run number and work date all go to
            ' GetRunNumberWorkDate. RefreshRunNumberWorkDate repeats the same call.
            .GetRunNumberWorkDate(MyMain.Presentation, "T", mvarRunNumber, mvarWorkDate, lblRunNumber.Text, lblWorkdate.Text, .PreviousRunNumber, .PreviousWorkDate, .RunNumber, .WorkDate)
            ' Stored after the run lookup, so ProcessData carries the period read just above.
            .CurrentProcessPeriod = CurrentProcessPeriod
        End With
    End Sub

    Protected Overridable Sub LoadForm()
        ' The minimum size is set before the saved size is restored.
        Me.MinimumSize = New Size(780, 740)
        ' Preferences are keyed by the application name and the root grid's FormName,
        ' "TransferSeries", which InitGrid set.
        DrataNix.UserPreferences.GetFormPreferences(APPLICATIONNAME, grdTransferSeries.FormName, Me.Size, Me.Location, Me.WindowState)
        ' Needs Collection to be set, because it writes into Collection.ProcessData. BaseForm_Load
        ' only calls LoadForm when Collection is not Nothing.
        GetProcessPeriodAndRun()
        IncrementRunNumber = False
    End Sub

    ''' <summary>
    ''' Searches with the filters at the top. Pending changes are offered for saving first.
    ''' </summary>
    Protected Overridable Sub LoadClick()
        ' If the answer is Save, SaveClick runs first. A successful save already ends in its own
        ' LoadClick, and this search then runs again. Any answer other than Save or Cancel goes on
        ' to the search without saving.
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
        ' Padding runs before the text is read into the FindData call, so a typed "123" is
        ' searched as "00000123".
        FormatTransferNumber()
        ' Blank or whitespace text becomes 0. For example, an empty process period box gives
        ' ProcessPeriod = 0, while "5" gives 5.
        Dim FiscalYear As Integer = CInt(IIf(Me.txtFiscalYear.Text.Trim <> "", Me.txtFiscalYear.Text, 0))
        Dim ProcessPeriod As Integer = CInt(IIf(Me.txtProcessperiod.Text.Trim <> "", Me.txtProcessperiod.Text, 0))
        ' Builds the filter summary that is logged with the FormLoad action, one
        ' carriage-return-terminated line per filter.
        Dim formname As String = "ShipperRIS: " & Me.cboShipperRIS.Text & vbCr
        formname += "ReceiverRIS: " & Me.cboReceiverRis.Text & vbCr
        formname += "TransferNumber: " & Me.txtTransferNumber.Text & vbCr
        formname += "FiscalYear: " & FiscalYear & vbCr
        formname += "ProcessPeriod: " & ProcessPeriod & vbCr
        LogAction(LogActionType.FormLoad, formname, "")

        ' The open period is read again, so a period closed since the form opened is seen.
        GetProcessPeriodAndRun()

        With Me.Collection
            ' Only the combos, the two check boxes, the transfer number, fiscal year, process
            ' period and user name come from the form. The Now() and empty values fill the other
            ' positions. The last argument "N" lets rows come back, unlike the "Y" used in
            ' btnAdd_Click.
            .FindData("", Now(), "", "", cboShipperRIS.Text, cboReceiverRis.Text, Now(), Now(), 0,
                      CStr(IIf(cbIncludeGeneratedData.Checked, "G", "N")),
                      CStr(IIf(cbExcludeHistoricalInventoryData.Checked, "Y", "N")),
                      "", "", txtTransferNumber.Text, FiscalYear, ProcessPeriod, GalnoNix.Utility.USERNAME, "N")
            ' Refreshed after FindData. ProcessData is filled from the fields only afterwards, on
            ' the next two lines.
            .Refresh(False)
            .ProcessData.RunNumber = Me.mvarRunNumber
            .ProcessData.WorkDate = Me.mvarWorkDate

            ' Newest process runs first, so rows added before a save sit at the top.
            For ctrRecn As Integer = 0 To .Count - 1
                ' Only the process rows under each header are sorted. Series and header order is
                ' left as the search returned it.
                For ctrHeaders As Integer = 0 To .Item(ctrRecn).TransactionHeaders.Count - 1
                    .Item(ctrRecn).TransactionHeaders(ctrHeaders).TransactionProcesses.Sort("WorkDate Desc, RunNumber Desc")
                Next
            Next
        End With
        ' The root grid is rebound once, after all sorting is done.
        grdTransferSeries.Rebind()
        LogAction(LogActionType.AfterFind, "")
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Added process rows, and modified ones of today's work date, take the current run number and
    ''' work date.
    ''' </summary>
    Private Sub RefreshRunNumberWorkDate()
        With Me.Collection.ProcessData
            .GetRunNumberWorkDate(MyMain.Presentation, "T", mvarRunNumber, mvarWorkDate, lblRunNumber.Text, lblWorkdate.Text, .PreviousRunNumber, .PreviousWorkDate, .RunNumber, .WorkDate)
        End With
        ' An empty filter with DataViewRowState.Added selects every newly added process row,
        ' whatever its work date.
        Dim datarows As DataRow() = Me.Collection.Data.Tables("TransactionProcess").Select("", "", DataViewRowState.Added)
        For Each row As DataRow In datarows
            row.Item("RunNumber") = mvarRunNumber
            row.Item("WorkDate") = mvarWorkDate
        Next
        ' Only modified rows whose WorkDate equals mvarWorkDate.Date pass this filter. Modified
        ' rows from earlier work dates keep their run number. The date reaches the filter through
        ' string concatenation, so it uses the current culture's date format.
        datarows = Me.Collection.Data.Tables("TransactionProcess").Select("WorkDate = '" & mvarWorkDate.Date & "'", "", DataViewRowState.ModifiedCurrent)
        For Each row As DataRow In datarows
            row.Item("RunNumber") = mvarRunNumber
            row.Item("WorkDate") = mvarWorkDate
        Next
    End Sub

    ''' <summary>
    ''' Validates the changes and saves them only when no error is left, then reloads. The save
    ''' holds the TransactionEdit process lock (LogAction), so two users cannot save at once.
    ''' </summary>
    Protected Overridable Sub SaveClick()
        ' With nothing changed, the method returns before the lock is taken, so nothing is logged.
        If Not Collection.Dirty Then Exit Sub
        ' A False result means the save lock was not obtained, and nothing is validated or saved.
        If LogAction(LogActionType.SaveOperationStarted, "TransactionEdit") = False Then Exit Sub
        Try
            ' Process rows are stamped before validation, so the validator sees the run number and
            ' work date that will be saved.
            RefreshRunNumberWorkDate()
            ' ValidateButton is True only around Validate. The catch block resets it as well.
            Collection.ProcessData.ValidateButton = True
            ' True is passed for a save, while ValidateClick passes False for the same call.
            grdTransferSeries.Validate(mvarRunNumber, mvarWorkDate, True)
            Collection.ProcessData.ValidateButton = False
            ' The root grid's Errors is the same list InitGrid gave the collection, so this counts
            ' errors found anywhere in the grid chain.
            If grdTransferSeries.Errors.Count = 0 Then
                ' The whole DataSet is saved in one call, with every table under the root
                ' collection.
                MyMain.Presentation.SaveDataSet(Collection.Data)
                LogAction(LogActionType.SaveOperationEnded, "TransactionEdit")
                ' The reload shows the saved rows with their new values. Errors from the save path
                ' were already checked above.
                LoadClick()
            Else
                ' The shared error list is emptied after the message, so errors from this attempt
                ' do not carry into the next validation.
                Collection.Errors.Clear()
                LogAction(LogActionType.SaveOperationEndedWithErrors, "TransactionEdit")
                MsgBox(Collection.TableName & " Data Not Saved.")
            End If
        Catch exc As CyviLio.CyviLio.Obj
            Collection.ProcessData.ValidateButton = False
            LogAction(LogActionType.SaveOperationEndedWithErrors, "TransactionEdit")
            ' Adds the assembly name, this class name and "SaveClick" to the exception's routing.
            exc.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name)
            ' For a String in Visual Basic, comparing with Nothing is the same as comparing with
            ' "", so an unset form name falls back to this form's caption.
            If exc.FormProducingError = Nothing Or exc.FormProducingError = "" Then exc.FormProducingError = Me.Text
            exc.ShowError(True)
        End Try
    End Sub

    ''' <summary>
    ''' Validation without saving: no lock, no run number stamping, and Validate is told False.
    ''' Nothing happens when the collection has no changes.
    ''' </summary>
    Protected Overridable Sub ValidateClick()
        IncrementRunNumber = False
        If Collection.Dirty Then
            Collection.ProcessData.ValidateButton = True
            grdTransferSeries.Validate(mvarRunNumber, mvarWorkDate, False)
            Collection.ProcessData.ValidateButton = False
        End If
    End Sub

    ''' <summary>
    ''' With nothing loaded, an empty search ("Y" returns no rows) gives the collection its tables
    ''' before the new series is added.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If Collection.Count = 0 Then
            Me.Cursor = Cursors.WaitCursor
            With Collection
                ' Every filter is blank or zero, and the last argument "Y" makes the search return
                ' no rows, so only the table structure is loaded.
                .FindData("", Now(), "", "", "", "", Now(), Now(), 0, "N", "N", "", "", "", 0, 0, GalnoNix.Utility.USERNAME, "Y")
                .Refresh(False)
                .ProcessData.RunNumber = mvarRunNumber
                .ProcessData.WorkDate = mvarWorkDate
                ' Unlike LoadClick, this path copies the period into ProcessData itself, because
                ' no GetProcessPeriodAndRun call runs here.
                .ProcessData.CurrentProcessPeriod = CurrentProcessPeriod
            End With
            grdTransferSeries.Rebind()
            Me.Cursor = Cursors.Default
        End If
        ' AddButton is True only while the new default series is created.
        Collection.ProcessData.AddButton = True
        grdTransferSeries.AddDefault()
        Collection.ProcessData.AddButton = False
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        grdTransferSeries.DeleteSelectedRows()
    End Sub

    Private Sub btnUnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnDelete.Click
        grdTransferSeries.UnDeleteSelectedRows()
    End Sub

    ''' <summary>
    ''' Header, material, obligation, note and 741 rows need a series to belong to.
    ''' </summary>
    Private Sub btnHeaderAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHeaderAdd.Click
        ' Unlike the material, 741, obligation and note buttons, this one does not require a
        ' current header, but it does set the AddButton flag.
        If Collection.Count = 0 Then Exit Sub
        Collection.ProcessData.AddButton = True
        grdHeader.AddDefault()
        Collection.ProcessData.AddButton = False
    End Sub

    Private Sub btnHeaderDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHeaderDelete.Click
        grdHeader.DeleteSelectedRows()
    End Sub

    Private Sub btnHeaderUndelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHeaderUndelete.Click
        grdHeader.UnDeleteSelectedRows()
    End Sub

    Private Sub btnMaterialAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaterialAdd.Click
        ' A material row needs both a loaded series and a current header. Without them the click
        ' does nothing.
        If Collection.Count = 0 OrElse grdHeader.CurrentItem Is Nothing Then Exit Sub
        grdMaterial.AddDefault()
    End Sub

    Private Sub btnMaterialDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaterialDelete.Click
        grdMaterial.DeleteSelectedRows()
    End Sub

    Private Sub btnMaterialUnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaterialUnDelete.Click
        grdMaterial.UnDeleteSelectedRows()
    End Sub

    Private Sub btn741MaterialAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn741MaterialAdd.Click
        ' Adds through the 741 grid, whose collection is the material grid's, so the new row is a
        ' material row.
        If Collection.Count = 0 OrElse grdHeader.CurrentItem Is Nothing Then Exit Sub
        grd741.AddDefault()
    End Sub

    Private Sub btn741MaterialDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn741MaterialDelete.Click
        grd741.DeleteSelectedRows()
    End Sub

    Private Sub btn741MaterialUndelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn741MaterialUndelete.Click
        grd741.UnDeleteSelectedRows()
    End Sub

    Private Sub btnObligationAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnObligationAdd.Click
        If Collection.Count = 0 OrElse grdHeader.CurrentItem Is Nothing Then Exit Sub
        grdObligationMaterial.AddDefault()
    End Sub

    Private Sub btnObligationDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnObligationDelete.Click
        grdObligationMaterial.DeleteSelectedRows()
    End Sub

    Private Sub btnObligationUnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnObligationUnDelete.Click
        grdObligationMaterial.UnDeleteSelectedRows()
    End Sub

    Private Sub btnConciseNotesAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConciseNotesAdd.Click
        If Collection.Count = 0 OrElse grdHeader.CurrentItem Is Nothing Then Exit Sub
        grdConciseNotes.AddDefault()
    End Sub

    Private Sub btnConciseNotesDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConciseNotesDelete.Click
        grdConciseNotes.DeleteSelectedRows()
    End Sub

    Private Sub btnConciseNotesUnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConciseNotesUnDelete.Click
        grdConciseNotes.UnDeleteSelectedRows()
    End Sub

    ''' <summary>
    ''' Copies each selected header as a new version of the same action code, with its materials,
    ''' obligations and notes (CloneHeader).
    ''' </summary>
    Private Sub btnCopyHeader_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyHeader.Click
        If Collection.Count = 0 OrElse grdHeader.CurrentItem Is Nothing Then Exit Sub
        ' Only the selected headers are copied. CurrentItem is checked above only to make sure a
        ' header exists.
        Dim HeadersToCopy = CType(grdHeader.SelectedItems, Transaction.Header.Collection)
        Try
            For i As Integer = 0 To HeadersToCopy.Count - 1
                ' Each header's original DataRow is found by VersionID, and the first match is
                ' used. Reading VersionID of a row marked for deletion raises
                ' DeletedRowInaccessibleException. That stops the loop, so headers before it are
                ' still copied.
                Dim oldRow As DataRow = Collection.Data.Tables("TRANSACTIONHEADER").Select("VersionID = " & HeadersToCopy(i).VersionID)(0)
                CloneHeader(oldRow, HeadersToCopy(i).ActionCode, False, False)
            Next
        Catch exc As System.Data.DeletedRowInaccessibleException
            MessageBox.Show("You cannot copy a record that is marked for deletion. You must undelete the record first.", "Copying")
        End Try
        ' The refresh and rebind run even after the deletion message, so copies made before the
        ' error are shown.
        Collection.Refresh(False)
        grdTransferSeries.Rebind()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        LoadClick()
    End Sub

    ''' <summary>
    ''' Refresh and Load run the same search with the current filters.
    ''' </summary>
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
    ''' Sets the current process row's process code to Z.
    ''' </summary>
    Private Sub btnZProcessCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZProcessCode.Click
        If grdProcess.CurrentItem Is Nothing Then Exit Sub
        ' Only the current process row is changed. The change is saved only by a later SaveClick.
        CType(grdProcess.CurrentItem, Transaction.Process.Obj).ProcessCode = "Z"
        ' Rebind shows the new code, since the property was set on the object directly.
        grdProcess.Rebind()
    End Sub

    Private Sub btnGetLastUsedTransferNumber_Click(sender As Object, e As EventArgs) Handles btnGetLastUsedTransferNumber.Click
        ' The request name and the procedure name are the same string.
        Dim report As New LSInterface.ReportRequest("Get_MaxTransferNumber")
        With report
            .ProcedureName = "Get_MaxTransferNumber"
            .Parameters.Add("ShipperRIS", Me.cboShipperRIS.Text, ParameterDirection.Input)
            .Parameters.Add("ReceiverRIS", Me.cboReceiverRis.Text, ParameterDirection.Input)
            ' The size of 8 matches the eight-digit padding used by FormatTransferNumber.
            .Parameters.Add("TransferNumber", "", ParameterDirection.InputOutput, 8)
            .Parameters.Add("Audit", "N", ParameterDirection.Input)
        End With
        MyMain.Presentation.GetReport(report)
        ' The returned number goes into the filter box unpadded. FormatTransferNumber pads it when
        ' the box loses focus or before a search.
        Me.txtTransferNumber.Text = CStr(report.Parameters("TransferNumber").Value)
    End Sub

    ''' <summary>
    ''' The Totals tab lists the current header's materials summed by material type.
    ''' </summary>
    Private Sub grdHeader_RowChanged() Handles grdHeader.RowChanged
        ' The list is rebuilt on every header row change. Columns are created only the first time,
        ' when none exist.
        lvTotals.Items.Clear()
        If lvTotals.Columns.Count = 0 Then
            lvTotals.View = View.Details
            lvTotals.Columns.Add("Material Type", 120)
            lvTotals.Columns.Add("Items", 80, HorizontalAlignment.Right)
            lvTotals.Columns.Add("Element Weight", 120, HorizontalAlignment.Right)
            lvTotals.Columns.Add("Isotope Weight", 120, HorizontalAlignment.Right)
        End If
        Dim header = TryCast(grdHeader.CurrentItem, Transaction.Header.Obj)
        If header Is Nothing Then Exit Sub
        ' A SortedDictionary keeps rows ordered by material type, so the blank key for lines
        ' without an isotope comes first.
        Dim totals As New SortedDictionary(Of String, Double())
        With header.TransactionTotals
            For i As Integer = 0 To .Count - 1
                ' Each totals entry is cast to the material object from the NS_Material library.
                Dim m = CType(.Item(i), NS_Material.Material.Obj)
                ' A line is reported by its first element and that element's first isotope; a
                ' line still without them counts its items only, under a blank type.
                Dim hasElement As Boolean = m.Elements.Count > 0
                Dim hasIsotope As Boolean = hasElement AndAlso m.Elements(0).Isotopes.Count > 0
                Dim key As String = If(hasIsotope, m.MaterialType, "")
                ' The three slots are item count, element weight and isotope weight. Null values
                ' add nothing.
                If Not totals.ContainsKey(key) Then totals(key) = New Double() {0, 0, 0}
                If Not m.NumberOfItems.IsNull Then totals(key)(0) += m.NumberOfItems.Value
                If hasElement AndAlso Not m.ElementWeight.IsNull Then totals(key)(1) += m.ElementWeight.Value
                If hasIsotope AndAlso Not m.IsotopeWeight.IsNull Then totals(key)(2) += m.IsotopeWeight.Value
            Next
        End With
        For Each kv In totals
            ' For example, two type "A" lines with 3 and 2 items and element weights 1.5 and 0.25
            ' give the row "A", "5", "1.750". N3 shows three decimals with the current culture's
            ' separators.
            lvTotals.Items.Add(New ListViewItem(New String() {kv.Key, kv.Value(0).ToString, kv.Value(1).ToString("N3"), kv.Value(2).ToString("N3")}))
        Next
    End Sub

    ''' <summary>
    ''' The process grids stand above the bottom buttons with the designer's gaps; the tab area takes
    ''' the height left above them.
    ''' </summary>
    Private Sub TransactionForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Worked case: with btnSave.Top 700 and a detail grid 100 high, the detail grid's top is
        ' 598. With a process grid 150 high, its top is 442. With TabControl1.Top 40, the tab
        ' height is 401.
        grdProcessDetail.Top = btnSave.Top - grdProcessDetail.Height - 2
        grdProcess.Top = grdProcessDetail.Top - grdProcess.Height - 6
        TabControl1.Height = grdProcess.Top - TabControl1.Top - 1
    End Sub

    Private Sub BaseForm_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is handed to CloseForm together with the root grid.
        CloseForm(e, Me.grdTransferSeries)
    End Sub

    Private Sub BaseForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The parameterless form (reset, SAMS printing) has no collection to load.
        If Not Me.DesignMode AndAlso Collection IsNot Nothing Then LoadForm()
        ' Help opens the keyword index at "Transaction Edit Form".
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "Transaction Edit Form")
    End Sub

    ''' <summary>
    ''' Pads the number to 8 digits ("123" gives "00000123"); text with % is a pattern and stays.
    ''' </summary>
    Private Sub FormatTransferNumber()
        With Me.txtTransferNumber
            ' Empty text stays empty, and text longer than eight characters is not cut, since
            ' PadLeft never shortens.
            If (.Text.Length > 0 AndAlso Not .Text.Contains("%")) Then
                .Text = .Text.PadLeft(8, "0"c)
            End If
        End With
    End Sub

    Private Sub txtTransferNumber_TabStopChanged(sender As Object, e As EventArgs) Handles txtTransferNumber.TabStopChanged
        FormatTransferNumber()
    End Sub

    ''' <summary>
    ''' Padding on leaving the box shows the eight-digit number before any search is started.
    ''' </summary>
    Private Sub txtTransferNumber_LostFocus(sender As Object, e As EventArgs) Handles txtTransferNumber.LostFocus
        FormatTransferNumber()
    End Sub

    Private Sub txtTransferNumber_Click(sender As Object, e As EventArgs) Handles txtTransferNumber.Click
        ' Selecting all on click and on enter lets a new number replace the old one as it is
        ' typed.
        Me.txtTransferNumber.SelectAll()
    End Sub

    Private Sub txtTransferNumber_Enter(sender As Object, e As EventArgs) Handles txtTransferNumber.Enter
        Me.txtTransferNumber.SelectAll()
    End Sub

End Class
