' Drives an audit view of transfer series and their nested transaction data. The constructor
' stores a collection and an error list, then InitGrid wires a tree of grids to them: series,
' headers, then materials, notes, obligation materials and processes, with deeper levels below. It
' also fills the two RIS filter combos. When the form loads, LoadForm gets the open process period
' for run type "T" and the current run number and work date, and hands them to the collection's
' ProcessData. Load and Refresh both run LoadClick, which logs the filters, repeats that lookup,
' queries the collection, re-sorts process rows and rebinds the top grid.
Imports NS_BusinessLogic.BusinessLogic
Imports NS_Audit_Transaction.Transaction
Imports LSPresentation
Imports LSInterface
Imports NS_Utility.Utility
Imports System.Configuration
Imports NS_Utility
Imports ObvoTix.Base
Imports NS_Audit_Transaction
Imports DrataNix
Imports GalnoNix.Utility
Public Class TransactionAuditForm
    Inherits NS_TemplateForm

#Region "declarations"

    ''' <summary>
    ''' The transfer series shown in the top grid. The constructor sets it and each LoadClick
    ''' queries it again in place.
    ''' </summary>
    Private mvarCollection As NS_Audit_Transaction.Transaction.TransferSeries.Collection
    ''' <summary>
    ''' One error list, handed to the collection and to every grid, so all levels report into the
    ''' same place.
    ''' </summary>
    Private mvarErrors As TelmeNo.Errors.Collection

    Private mvarMaxID As Integer
    ''' <summary>
    ''' The open process period returned by Get_OpenProcessPeriod. It is also sent as the initial
    ''' value of that procedure's output parameter, and is copied to
    ''' ProcessData.CurrentProcessPeriod on each load.
    ''' </summary>
    Private CurrentProcessPeriod As Integer
    ''' <summary>
    ''' The current work date and run number are passed to GetRunNumberWorkDate. LoadClick then
    ''' copies them into ProcessData.
    ''' </summary>
    Private mvarWorkDate As Date = Now
    Private mvarRunNumber As Integer
    Private mvarPreviousWorkDate As Date = Now
    Private mvarPreviousRunNumber As Integer
    Private IncrementRunNumber As Boolean

#End Region

#Region "properties"

    ''' <summary>
    ''' Reads DerivedFields from the processes of the first header of the first series. It needs a
    ''' loaded collection with at least one series, and at least one header under it.
    ''' </summary>
    Public Overridable ReadOnly Property DerivedFields() As String
        Get
            Return Collection(0).TransactionHeaders(0).TransactionProcesses.DerivedFields
        End Get
    End Property

#End Region

#Region "constructors"

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Outside design mode the Load event calls LoadForm, which reads Collection.ProcessData.
    ''' Instances that are actually shown therefore need this constructor, which sets Collection.
    ''' </summary>
    Public Sub New(ByVal Collection As NS_Audit_Transaction.Transaction.TransferSeries.Collection, ByVal Errors As TelmeNo.Errors.Collection)
        Me.New()
        Me.Collection = Collection
        Me.Errors = Errors
        ' Runs after Collection and Errors are assigned, because InitGrid refreshes that
        ' collection with those errors and binds it to the top grid.
        InitGrid()

    End Sub

#End Region

#Region "other vars and properties"

    Dim Lookup As New RalraLor.ReferenceLookup

#End Region

#Region "protected"

    ''' <summary>
    ''' Setting this does not rebind anything. Binding to grdTransferSeries happens only in
    ''' InitGrid.
    ''' </summary>
    Protected Property Collection() As NS_Audit_Transaction.Transaction.TransferSeries.Collection
        Get
            Return Me.mvarCollection
        End Get
        Set(ByVal value As NS_Audit_Transaction.Transaction.TransferSeries.Collection)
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

#End Region

#Region "methods"

    ''' <summary>
    ''' Restores the saved window layout, then fetches the open process period and the current run
    ''' number and work date. It leaves the grids unqueried until Load or Refresh is pressed.
    ''' </summary>
    Protected Overridable Sub LoadForm()
        Me.MinimumSize = New Size(780, 740)
        ' Looked up under the top grid's FormName. InitGrid set it to "Audit_TransferSeries" in
        ' the constructor, before Load fires.
        DrataNix.UserPreferences.GetFormPreferences(APPLICATIONNAME, grdTransferSeries.FormName, Me.Size, Me.Location, Me.WindowState)
        Dim report1 As New LSInterface.ReportRequest("Get_OpenProcessPeriod")
        With report1
            .ProcedureName = "Get_OpenProcessPeriod"
            ' Declared as Output, so the value passed in is only a placeholder. The procedure's
            ' result is read back after GetReport.
            .Parameters.Add("ProcessPeriod", CurrentProcessPeriod, ParameterDirection.Output)
            .Parameters.Add("RunType", "T")
        End With
        MyMain.Presentation.GetReport(report1)

        CurrentProcessPeriod = CInt(report1.Parameters("ProcessPeriod").Value)

        With Me.Collection.ProcessData
            ' Receives run type "T", the form's run number and work date fields, both label texts,
            ' and the ProcessData values. LoadClick repeats this same call before every query.
            .GetRunNumberWorkDate(MyMain.Presentation, "T", mvarRunNumber, mvarWorkDate, lblRunNumber.Text, lblWorkdate.Text, .PreviousRunNumber, .PreviousWorkDate, .RunNumber, .WorkDate)
            .CurrentProcessPeriod = CurrentProcessPeriod
        End With
        IncrementRunNumber = False
    End Sub

    Private Sub RefreshRunNumberWorkDate()
        With Me.Collection.ProcessData
            .GetRunNumberWorkDate(MyMain.Presentation, "T", mvarRunNumber, mvarWorkDate, lblRunNumber.Text, lblWorkdate.Text, .PreviousRunNumber, .PreviousWorkDate, .RunNumber, .WorkDate)
        End With
        Dim datarows As DataRow() = Me.Collection.Data.Tables("TransactionProcess").Select("", "", DataViewRowState.Added)
        For Each row As DataRow In datarows
            row.Item("RunNumber") = mvarRunNumber
            row.Item("WorkDate") = mvarWorkDate
        Next
        datarows = Me.Collection.Data.Tables("TransactionProcess").Select("WorkDate = '" & mvarWorkDate.Date & "'", "", DataViewRowState.ModifiedCurrent)
        For Each row As DataRow In datarows
            row.Item("RunNumber") = mvarRunNumber
            row.Item("WorkDate") = mvarWorkDate
        Next

    End Sub
    ''' <summary>
    ''' Shared by Load and Refresh. Whatever the filter fields hold at the time of the click decides
    ''' both the log text and the query.
    ''' </summary>
    Protected Overridable Sub LoadClick()
        Me.Cursor = Cursors.WaitCursor
        Dim formname As String = ""
        ' Builds a carriage-return separated log entry from the filter fields. A blank fiscal year
        ' or process period is logged as 0.
        formname = "ShipperRIS: " & Me.cboShipperRIS.Text & vbCr
        formname += "ReceiverRIS: " & Me.cboReceiverRis.Text & vbCr
        formname += "TransferNumber: " & Me.txtTransferNumber.Text & vbCr
        ' Trim decides blankness, so "  " becomes 0 while "2021" becomes 2021. Text that is not a
        ' number, such as "abc", raises an InvalidCastException at CInt, and the query never runs.
        formname += "FiscalYear: " & CInt(IIf(Me.txtFiscalYear.Text.Trim <> "", Me.txtFiscalYear.Text, 0)) & vbCr
        formname += "ProcessPeriod: " & CInt(IIf(Me.txtProcessperiod.Text.Trim <> "", Me.txtProcessperiod.Text, 0)) & vbCr

        LogAction(LogActionType.FormLoad, formname, "")

        Dim report1 As New LSInterface.ReportRequest("Get_OpenProcessPeriod")
        With report1
            .ProcedureName = "Get_OpenProcessPeriod"
            .Parameters.Add("ProcessPeriod", CurrentProcessPeriod, ParameterDirection.Output)
            .Parameters.Add("RunType", "T")
        End With
        MyMain.Presentation.GetReport(report1)

        CurrentProcessPeriod = CInt(report1.Parameters("ProcessPeriod").Value)

        With Me.Collection.ProcessData
            .GetRunNumberWorkDate(MyMain.Presentation, "T", mvarRunNumber, mvarWorkDate, lblRunNumber.Text, lblWorkdate.Text, .PreviousRunNumber, .PreviousWorkDate, .RunNumber, .WorkDate)
            .CurrentProcessPeriod = CurrentProcessPeriod
        End With

        With Me.Collection
            ' Only the two RIS combos, the transfer number, fiscal year, process period and
            ' USERNAME come from the form. The other arguments are fixed values or Now(), and a
            ' blank year or period goes in as 0, as in the log text.
            .FindData(
                    "",
                    Now(),
                    "",
                    "",
                    cboShipperRIS.Text,
                    cboReceiverRis.Text,
                    Now(),
                    Now(),
                    0,
                    "G",
                    "N",
                    "",
                    "",
                    txtTransferNumber.Text,
                    CInt(IIf(Me.txtFiscalYear.Text.Trim <> "", Me.txtFiscalYear.Text, 0)),
                    CInt(IIf(Me.txtProcessperiod.Text.Trim <> "", Me.txtProcessperiod.Text, 0)),
                    GalnoNix.Utility.USERNAME,
                    "N"
                    )

            .Refresh(False)
            .ProcessData.RunNumber = Me.mvarRunNumber
            .ProcessData.WorkDate = Me.mvarWorkDate


            'The following sort is being done so that the new entry's data is inserted in the initial rows 
            'instead of appending at the end of rows. This will ensure the accurate row position for the 
            'newly inserted rows before it is saved on the SQL server. 
            'This is important with the current Presentation code as it does the GetUpdate and GetChanges.
            For ctrRecn As Integer = 0 To .Count - 1
                ' Covers every header of every series. A series with no headers is skipped,
                ' because the inner loop then runs from 0 to -1.
                For ctrHeaders As Integer = 0 To Collection(ctrRecn).TransactionHeaders.Count - 1
                    ' Newest work date first, with ties broken by the highest run number. For
                    ' example, rows (D1, run 2), (D2, run 1) and (D2, run 3) with D1 earlier than
                    ' D2 come out as D2/3, D2/1, D1/2.
                    Collection(ctrRecn).TransactionHeaders(ctrHeaders).TransactionProcesses.Sort("WorkDate Desc, RunNumber Desc")
                Next
            Next

        End With
        ' Only the top grid is rebound here. The lower grids hang off it through the ChildGrids
        ' links registered in InitGrid.
        grdTransferSeries.Rebind()
        LogAction(LogActionType.AfterFind, "")
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        LoadClick()
    End Sub

    ''' <summary>
    ''' Refresh and Load run identical code, so a refresh re-runs the search with whatever the
    ''' filters hold now.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        LoadClick()
    End Sub


    ''' <summary>
    ''' The tab control takes 35% of the form height, rounded. A 740-high form, for example, gives
    ''' 259. The process grid is then stacked under it and the process detail grid under that, each
    ''' CONTROLPADDING apart.
    ''' </summary>
    Private Sub TransactionAuditForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        With TabControl1
            .Height = Math.Round(Me.Height * 0.35)
            grdProcess.Top = .Top + .Height + CONTROLPADDING
        End With
        With grdProcessDetail
            .Top = grdProcess.Top + grdProcess.Height + CONTROLPADDING
        End With
    End Sub


    Private Sub BaseForm_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        CloseForm(e, Me.grdTransferSeries)
    End Sub

    ''' <summary>
    ''' LoadForm is skipped in design mode. The help setup below runs in either case.
    ''' </summary>
    Private Sub BaseForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Me.DesignMode Then
            LoadForm()
        End If
        ' Help is mapped only for "SAMS" and "MELBERIA". Under any other application name
        ' HelpNamespace is left unset.
        If APPLICATIONNAME = "SAMS" Then
            HelpProvider1.HelpNamespace = ConfigurationManager.AppSettings("SAMSHelpContextLocation")
        ElseIf APPLICATIONNAME = "MELBERIA" Then
            HelpProvider1.HelpNamespace = ConfigurationManager.AppSettings("HelpContextLocation")
        End If
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "Transaction Edit Form")
    End Sub

    ''' <summary>
    ''' Left-pads a transfer number with zeros to 8 characters, so "123" becomes "00000123". Empty
    ''' text and text containing % stay as typed, and text of 8 or more characters is unchanged,
    ''' since PadLeft never truncates.
    ''' </summary>
    Private Sub FormatTransferNumber()
        With Me.txtTransferNumber
            If (.Text.Length > 0 AndAlso Not .Text.Contains("%")) Then
                .Text = .Text.PadLeft(8, "0"c)
            End If
        End With
    End Sub

    Private Sub txtTransferNumber_TabStopChanged(sender As Object, e As EventArgs) Handles txtTransferNumber.TabStopChanged

        FormatTransferNumber()
    End Sub

    ''' <summary>
    ''' Pads the number when focus leaves the box, so a typed value is already in 8-character form
    ''' when Load reads it.
    ''' </summary>
    Private Sub txtTransferNumber_LostFocus(sender As Object, e As EventArgs) Handles txtTransferNumber.LostFocus

        FormatTransferNumber()
    End Sub

    Private Sub txtTransferNumber_Click(sender As Object, e As EventArgs) Handles txtTransferNumber.Click

        ' Clicking or entering the box selects all the text, so typing replaces the whole transfer
        ' number instead of inserting into it.
        Me.txtTransferNumber.SelectAll()
    End Sub

    Private Sub txtTransferNumber_Enter(sender As Object, e As EventArgs) Handles txtTransferNumber.Enter

        Me.txtTransferNumber.SelectAll()
    End Sub

    ''' <summary>
    ''' Asks Get_MaxTransferNumber for the last transfer number used between the selected shipper
    ''' and receiver, with Audit "Y". The result overwrites whatever the box held.
    ''' </summary>
    Private Sub btnGetLastUsedTransferNumber_Click(sender As Object, e As EventArgs) Handles btnGetLastUsedTransferNumber.Click

        Dim report As New LSInterface.ReportRequest("Get_MaxTransferNumber")
        With report
            .ProcedureName = "Get_MaxTransferNumber"
            .Parameters.Add("ShipperRIS", Me.cboShipperRIS.Text, ParameterDirection.Input)
            .Parameters.Add("ReceiverRIS", Me.cboReceiverRis.Text, ParameterDirection.Input)
            ' The InputOutput parameter has width 8, matching the width FormatTransferNumber pads
            ' to. It starts empty and carries the answer back.
            .Parameters.Add("TransferNumber", "", ParameterDirection.InputOutput, 8)
            .Parameters.Add("Audit", "Y", ParameterDirection.Input)
        End With

        MyMain.Presentation.GetReport(report)

        Me.txtTransferNumber.Text = CStr(report.Parameters("TransferNumber").Value)

    End Sub

#End Region

#Region "overridable"
    ''' <summary>
    ''' Each grid gets the shared Errors, a grid and form name that key its stored layout, InitGrid
    ''' with the application name, its child grids, and its dropdown columns. Only the top grid is
    ''' bound to the real collection; each lower grid starts with a new collection of its own
    ''' level's type.
    ''' </summary>
    Protected Overridable Sub InitGrid()

        ''Initialize Collection
        With Me.Collection
            .Errors = Me.Errors
            .Refresh()
            Me.Text = "Audit_TransferSeries"
        End With
        ''Bind Collection to grid
        With Me.grdTransferSeries
            .MyCollection = Me.Collection
            .Errors = Me.Errors
            .GridName = "Audit_TransferSeries"
            .FormName = "Audit_TransferSeries"
            .InitGrid(APPLICATIONNAME)
            ' The key names the child level that the given grid displays. The same pattern builds
            ' the whole tree below: headers, then materials, elements and isotopes, and obligation
            ' materials, elements and isotopes.
            .ChildGrids.Add("TransactionHeaders", Me.grdHeader)
            .MakeDropDown("ShipperRIS", True, "RIS,Name", False)
            .MakeDropDown("ReceiverRIS", True, "RIS,Name", False)

        End With
        ''Build top grid and set error context
        With Me.grdHeader
            .MyCollection = New NS_Audit_Transaction.Transaction.Header.Collection
            .Errors = Me.Errors
            .GridName = "Audit_TransactionHeader"
            .FormName = "Audit_TransactionHeader"
            .InitGrid(APPLICATIONNAME)
            .ChildGrids.Add("TransactionMaterials", Me.grdMaterial)
            .ChildGrids.Add("Transaction741", Me.grd741)
            .ChildGrids.Add("TransactionObligationMaterials", Me.grdObligationMaterial)
            .ChildGrids.Add("TransactionConciseNotes", Me.grdConciseNotes)
            ' Processes sit under headers and process details under processes. These are the two
            ' grids that the Resize handler stacks beneath the tab control.
            .ChildGrids.Add("TransactionProcesses", Me.grdProcess)

            .MakeDropDown("ActionCode", False, "IDCode,Description", False)
            .MakeDropDown("TICode", False, "IDCode,Description", False)
            .MakeDropDown("ForAccount", True, "RIS,Name", False)
            .MakeDropDown("ToAccount", True, "RIS,Name", False)

        End With


        With grdMaterial
            .MyCollection = New NS_Audit_Transaction.Transaction.Material.Collection
            ''Bind Sub Grids to combo box cell type
            .Errors = Me.Errors
            .GridName = "Audit_TransactionMaterial"
            .FormName = "Audit_TransactionMaterial"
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

        With grdElement
            .MyCollection = New NS_Audit_Transaction.Transaction.Element.Collection
            ''Bind Sub Grids to combo box cell type
            .Errors = Me.Errors
            .GridName = "Audit_TransactionElement"
            .FormName = "Audit_TransactionElement"
            .InitGrid(APPLICATIONNAME)
            .ChildGrids.Add("TransactionIsotopes", Me.grdIsotope)
        End With

        With grdIsotope
            .MyCollection = New NS_Audit_Transaction.Transaction.Isotope.Collection
            .Errors = Me.Errors
            .GridName = "Audit_TransactionIsotope"
            .FormName = "Audit_TransactionIsotope"
            .InitGrid(APPLICATIONNAME)
            ''Bind Sub Grids to combo box cell type

            .MakeDropDown("MaterialType", True, "MaterialType,Name", False)
        End With

        With grdConciseNotes
            .MyCollection = New NS_Audit_Transaction.Transaction.ConciseNote.Collection
            .Errors = Me.Errors
            .GridName = "Audit_TransactionConciseNotes"
            .FormName = "Audit_TransactionConciseNotes"
            .InitGrid(APPLICATIONNAME)
        End With

        With grd741
            ' Shares grdMaterial's collection object instead of creating one. It repeats
            ' material's dropdowns and adds MaterialType.
            .MyCollection = grdMaterial.MyCollection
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

        With grdObligationMaterial
            .MyCollection = New NS_Audit_Transaction.Transaction.ObligationMaterial.Collection
            .Errors = Me.Errors
            .GridName = "Audit_TransactionObligationMaterial"
            .FormName = "Audit_TransactionObligationMaterial"
            .InitGrid(APPLICATIONNAME)
            .ChildGrids.Add("TransactionObligationElements", Me.grdObligationElement)
        End With

        With grdObligationElement
            .MyCollection = New NS_Audit_Transaction.Transaction.ObligationElement.Collection
            .Errors = Me.Errors
            .GridName = "Audit_TransactionObligationElement"
            .FormName = "Audit_TransactionObligationElement"
            .InitGrid(APPLICATIONNAME)
            .ChildGrids.Add("TransactionObligationIsotopes", Me.grdObligationIsotope)
        End With

        With grdObligationIsotope
            .MyCollection = New NS_Audit_Transaction.Transaction.ObligationIsotope.Collection
            .Errors = Me.Errors
            .GridName = "Audit_TransactionObligationIsotope"
            .FormName = "Audit_TransactionObligationIsotope"
            .InitGrid(APPLICATIONNAME)
            .MakeDropDown("MaterialType", True, "MaterialType,Name", False)
        End With


        With grdProcess
            .MyCollection = New NS_Audit_Transaction.Transaction.Process.Collection
            .Errors = Me.Errors
            .GridName = "Audit_TransactionProcess"
            .FormName = "Audit_TransactionProcess"
            .InitGrid(APPLICATIONNAME)
            .ChildGrids.Add("TransactionProcessDetails", Me.grdProcessDetail)
        End With

        With grdProcessDetail
            .MyCollection = New NS_Audit_Transaction.Transaction.ProcessDetail.Collection
            .Errors = Me.Errors
            .GridName = "Audit_TransactionProcessDetail"
            .FormName = "Audit_TransactionProcessDetail"
            .InitGrid(APPLICATIONNAME)
        End With

        Me.Cursor = Cursors.Default

        'Create populated collections of RIS, and RIS codes
        Dim risCollection As New RalraLor.RIS.Collection
        ' The shipper and receiver combos each get their own RIS collection, refreshed separately.
        Dim risCodeCollection As New RalraLor.RIS.Collection
        risCollection.Refresh()
        risCodeCollection.Refresh()

        ' AddNullEntry is set before InitializeCombo builds each list. A combo left blank reaches
        ' FindData as empty text.
        Me.cboShipperRIS.AddNullEntry = True
        Me.cboShipperRIS.InitializeCombo(APPLICATIONNAME, risCollection, "RIS,Name")
        Me.cboReceiverRis.AddNullEntry = True
        Me.cboReceiverRis.InitializeCombo(APPLICATIONNAME, risCodeCollection, "RIS,Name")


    End Sub

    ''' <summary>
    ''' Each grid's stored layout is deleted under its own form and grid names, and the form
    ''' is saved at its current size and location in the Normal state.
    ''' </summary>
    Public Sub resetGridDefaults()
        ' Covers the same twelve grids that InitGrid configures, each deleted under the FormName
        ' and GridName assigned there.
        With grdTransferSeries
            UserPreferences.DeleteGridPreferences(APPLICATIONNAME, .FormName, .GridName)
        End With
        With grdHeader
            UserPreferences.DeleteGridPreferences(APPLICATIONNAME, .FormName, .GridName)
        End With
        With grdProcess
            UserPreferences.DeleteGridPreferences(APPLICATIONNAME, .FormName, .GridName)
        End With
        With grdProcessDetail
            UserPreferences.DeleteGridPreferences(APPLICATIONNAME, .FormName, .GridName)
        End With
        With grdMaterial
            UserPreferences.DeleteGridPreferences(APPLICATIONNAME, .FormName, .GridName)
        End With
        With grdElement
            UserPreferences.DeleteGridPreferences(APPLICATIONNAME, .FormName, .GridName)
        End With
        With grdIsotope
            UserPreferences.DeleteGridPreferences(APPLICATIONNAME, .FormName, .GridName)
        End With
        With grdConciseNotes
            UserPreferences.DeleteGridPreferences(APPLICATIONNAME, .FormName, .GridName)
        End With
        With grd741
            UserPreferences.DeleteGridPreferences(APPLICATIONNAME, .FormName, .GridName)
        End With
        With grdObligationMaterial
            UserPreferences.DeleteGridPreferences(APPLICATIONNAME, .FormName, .GridName)
        End With
        With grdObligationElement
            UserPreferences.DeleteGridPreferences(APPLICATIONNAME, .FormName, .GridName)
        End With
        With grdObligationIsotope
            UserPreferences.DeleteGridPreferences(APPLICATIONNAME, .FormName, .GridName)
        End With

        DrataNix.UserPreferences.SaveFormPreferences(APPLICATIONNAME, grdTransferSeries.FormName, Me.Size, Me.Location, FormWindowState.Normal)
    End Sub


#End Region

End Class
