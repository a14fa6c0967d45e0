' A Windows form that searches stored header records by shipper, receiver, action-date range,
' batch number, weight ranges, report number range and process period range, and shows the results
' in a header grid with two child grids. Both the header collection and the shared error
' collection come in through the two-argument constructor, which then calls InitGrid. The
' parameterless constructor only builds the designer controls, so InitGrid depends on those two
' values being set first. The report number and process period combos filter each other whenever
' they open. The Load button sends every criterion to the header collection's FindData and then
' rebinds the header grid.
Option Explicit On

Imports BriraRel.Combo.OpenEventHandler
Imports LSGrid.Grid
Imports LSInterface.IGridApplication
Imports RalraLor.RIS
Imports NS_IAEA.IAEA
Imports NS_IAEA.IAEA.Header207.Collection
Imports NS_IAEA.IAEA.Header207
Imports NS_IAEA.IAEA.ConciseNotes207
Imports NS_IAEA.IAEA.ConciseNotes207.Collection
Imports NS_IAEA.IAEA.Material207
Imports NS_IAEA.IAEA.Material207.Collection
Imports NS_IAEA.IAEA.ReportNumber
Imports NS_IAEA.IAEA.ReportNumber.Collection
Imports NS_Presentation.Presentation

Partial Public Class IAEA207Form
    Inherits NS_TemplateForm

    ' Private attributes
    Private mvarCollection As NS_IAEA.IAEA.Header207.Collection
    ''' <summary>
    ''' Created on first read by its property getter, so code that goes through the property never
    ''' gets Nothing.
    ''' </summary>
    Private mvarConciseNotesCollection As NS_IAEA.IAEA.ConciseNotes207.Collection
    Private mvarErrors As TelmeNo.Errors.Collection
    ''' <summary>
    ''' Created on first read by MaterialCollection, then handed to the material grid in InitGrid.
    ''' </summary>
    Private mvarMaterialCollection As NS_IAEA.IAEA.Material207.Collection


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' CType requires the passed collection to really be a Header207 collection. Collection and
    ''' Errors are both assigned before InitGrid because InitGrid reads both of them.
    ''' </summary>
    Public Sub New(ByVal Collection As NS_Base.NSBase.NSBaseCollection, ByVal Errors As TelmeNo.Errors.Collection)

        Me.New()
        Me.Collection = CType(Collection, NS_IAEA.IAEA.Header207.Collection)
        Me.Errors = Errors


        InitGrid()


    End Sub


    ' Private methods
    Private Property Collection As NS_IAEA.IAEA.Header207.Collection
        Get
            Return mvarCollection
        End Get
        Set(ByVal Value As NS_IAEA.IAEA.Header207.Collection)
            mvarCollection = Value
        End Set
    End Property
    Private Property ConciseNotesCollection As NS_IAEA.IAEA.ConciseNotes207.Collection
        Get
            ' Lazy creation means every read returns a collection, even when none was assigned.
            If (mvarConciseNotesCollection Is Nothing) Then mvarConciseNotesCollection = New NS_IAEA.IAEA.ConciseNotes207.Collection
            Return mvarConciseNotesCollection
        End Get
        Set(ByVal Value As NS_IAEA.IAEA.ConciseNotes207.Collection)
            mvarConciseNotesCollection = Value
        End Set
    End Property

    Private Property Errors() As TelmeNo.Errors.Collection
        Get
            Errors = mvarErrors
        End Get
        Set(ByVal Value As TelmeNo.Errors.Collection)
            mvarErrors = Value
        End Set
    End Property

    Private Property MaterialCollection As NS_IAEA.IAEA.Material207.Collection
        Get
            If (mvarMaterialCollection Is Nothing) Then mvarMaterialCollection = New NS_IAEA.IAEA.Material207.Collection
            Return mvarMaterialCollection
        End Get
        Set(ByVal Value As NS_IAEA.IAEA.Material207.Collection)
            mvarMaterialCollection = Value
        End Set
    End Property

    ''' <summary>
    ''' Connects the header collection and all three grids to the same Errors collection, registers
    ''' the two child grids under the header grid, and fills the shipper and receiver combos.
    ''' Collection must already be set, because the first With block dereferences it.
    ''' </summary>
    Protected Sub InitGrid()

        With Collection
            .Errors = Me.Errors
        End With


        With Me.grdHeader
            .MyCollection = Collection
            .Errors = Errors
            .InitGrid(NS_Utility.Utility.APPLICATIONNAME)

            ' The child grids are registered under string keys on the header grid, which keeps
            ' references to the material and concise-notes grid controls.
            .ChildGrids.Add("IAEA207Materials", grdMaterial)
            .ChildGrids.Add("ConciseNotes", Me.grdConciseNotes)

        End With

        With Me.grdMaterial

            ' Going through the property creates the material collection if none exists yet, so
            ' the grid never receives Nothing.
            .MyCollection = MaterialCollection
            .Errors = Errors
            .FormName = "HistoricalIAEA207"
            .GridName = "IAEA207Material"
            .InitGrid(NS_Utility.Utility.APPLICATIONNAME)

        End With

        With Me.grdConciseNotes
            .MyCollection = New NS_IAEA.IAEA.ConciseNotes207.Collection

            .Errors = Errors
            .FormName = "HistoricalIAEA207"
            .GridName = "TransactionConciseNotes"
            .InitGrid(NS_Utility.Utility.APPLICATIONNAME)
        End With

        Me.Cursor = Cursors.Default

        ' Each combo gets its own RIS collection, refreshed separately, so the two lists do not
        ' share one data source.
        Dim RISShipper As RalraLor.RIS.Collection
        Dim RISReceiver As RalraLor.RIS.Collection
        RISReceiver = New RalraLor.RIS.Collection()
        RISShipper = New RalraLor.RIS.Collection()

        RISShipper.Refresh()
        RISReceiver.Refresh()

        With Me.cboShipperRIS
            ' The null entry lets the user leave the shipper blank, and its Text then goes to
            ' FindData as the shipper criterion.
            .AddNullEntry = True
            .InitializeCombo(NS_Utility.Utility.APPLICATIONNAME, RISShipper, "RIS,Name")
        End With

        With Me.cboReceiverRIS
            .AddNullEntry = True
            .InitializeCombo(NS_Utility.Utility.APPLICATIONNAME, RISReceiver, "RIS,Name")
        End With

    End Sub


    ''' <summary>
    ''' Empties the header collection first, so results from an earlier search are not mixed into
    ''' the new one. A blank numeric box or combo is sent as "0". For example, an empty
    ''' txtBeginElementWeight passes "0" while a typed "12.5" passes "12.5". Refresh(False) loads
    ''' the results, and Rebind redraws the header grid from them.
    ''' </summary>
    Private Sub LoadClick()

        Me.Cursor = Cursors.WaitCursor
        Collection.Clear()

        With Me.Collection

            .FindData("IAEA207Header", Me.cboShipperRIS.Text, Me.cboReceiverRIS.Text, _
           Me.cboBeginActionDate.DateSelected, Me.cboEndActionDate.DateSelected, Me.txtBatchNumber.Text, _
           IIf(Me.txtBeginElementWeight.Text = "", "0", Me.txtBeginElementWeight.Text), _
           IIf(Me.txtEndElementWeight.Text = "", "0", Me.txtEndElementWeight.Text), _
           IIf(Me.txtBeginIsotopeWeight.Text = "", "0", Me.txtBeginIsotopeWeight.Text), _
           IIf(Me.txtEndIsotopeWeight.Text = "", "0", Me.txtEndIsotopeWeight.Text), _
           IIf(Me.cboBeginReportNumber.Text = "", "0", Me.cboBeginReportNumber.Text), _
           IIf(Me.cboEndReportNumber.Text = "", "0", Me.cboEndReportNumber.Text), _
           IIf(Me.cboBeginProcessPeriod.Text = "", "0", Me.cboBeginProcessPeriod.Text), _
           IIf(Me.cboEndProcessPeriod.Text = "", "0", Me.cboEndProcessPeriod.Text))

            ' FindData only records the criteria on the collection. The data itself is fetched by
            ' this Refresh call, and the grid shows nothing new until the Rebind below.
            .Refresh(False)

        End With

        grdHeader.Rebind()
        Me.Cursor = Cursors.Default

    End Sub
    Private Sub LoadForm()

        ' The minimum size is set before the saved size is applied, so the form cannot be restored
        ' smaller than 958 by 558.
        Me.MinimumSize = New Size(958, 558)

        With Me
            ' The stored size, location and window state are looked up by the header grid's
            ' FormName and applied to this form.
            DrataNix.UserPreferences.GetFormPreferences(NS_Utility.Utility.APPLICATIONNAME, Me.grdHeader.FormName, .Size, .Location, .WindowState)
        End With

    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        LoadClick()
    End Sub

    Private Sub cboBeginProcessPeriod_Leave(sender As Object, e As EventArgs) Handles cboBeginProcessPeriod.Leave
        ' Copying the begin value into an empty end box turns a single entry into a one-value
        ' range. A begin of "3" with a blank end searches from "3" to "3".
        If Me.cboEndProcessPeriod.Text = "" Then
            Me.cboEndProcessPeriod.Text = Me.cboBeginProcessPeriod.Text
        End If
    End Sub

    ''' <summary>
    ''' The list is rebuilt on every open, so it follows the current begin report number. A blank
    ''' report number is sent as "0" in the report-number argument, and the process-period argument
    ''' is 0. Unlike the report number combos, this combo has no null entry.
    ''' </summary>
    Private Sub cboBeginProcessPeriod_Open() Handles cboBeginProcessPeriod.Open

        Dim ReportNumber As NS_IAEA.IAEA.ReportNumber.Collection
        ReportNumber = New NS_IAEA.IAEA.ReportNumber.Collection

        ReportNumber.FindDistinctData("IAEAReportNumber", "ProcessPeriod", IIf(Me.cboBeginReportNumber.Text.Trim = "", "0", Me.cboBeginReportNumber.Text.Trim), 0, "ICR-207", "", Date.MinValue, Date.MinValue, 0, 0)
        ReportNumber.Refresh(False)

        With Me.cboBeginProcessPeriod
            .AddNullEntry = False
            .InitializeCombo(NS_Utility.Utility.APPLICATIONNAME, ReportNumber, "ProcessPeriod")
        End With

    End Sub

    Private Sub cboEndProcessPeriod_Open() Handles cboEndProcessPeriod.Open

        Dim ReportNumber As NS_IAEA.IAEA.ReportNumber.Collection
        ReportNumber = New NS_IAEA.IAEA.ReportNumber.Collection

        ' Uses the end report number to filter, in the same way as the begin period combo.
        ReportNumber.FindDistinctData("IAEAReportNumber", "ProcessPeriod", IIf(Me.cboEndReportNumber.Text.Trim = "", "0", Me.cboEndReportNumber.Text.Trim), 0, "ICR-207", "", Date.MinValue, Date.MinValue, 0, 0)
        ReportNumber.Refresh(False)

        With Me.cboEndProcessPeriod
            .AddNullEntry = False
            .InitializeCombo(NS_Utility.Utility.APPLICATIONNAME, ReportNumber, "ProcessPeriod")
        End With
    End Sub

    ''' <summary>
    ''' Fills a blank end report number with the begin value, as the process-period Leave handler
    ''' does.
    ''' </summary>
    Private Sub cboBeginReportNumber_Leave(sender As Object, e As EventArgs) Handles cboBeginReportNumber.Leave
        If Me.cboEndReportNumber.Text = "" Then
            Me.cboEndReportNumber.Text = Me.cboBeginReportNumber.Text
        End If
    End Sub
    ' Populate Begin Report Number combo with values filtering Begin Process Period.
    Private Sub cboBeginReportNumber_Open() Handles cboBeginReportNumber.Open

        Dim ReportNumber As NS_IAEA.IAEA.ReportNumber.Collection
        ReportNumber = New NS_IAEA.IAEA.ReportNumber.Collection

        ' The argument roles are the reverse of the process-period lookup: report number is 0 and
        ' the process period goes fourth, with a blank period sent as "0".
        ReportNumber.FindDistinctData("IAEAReportNumber", "ReportNumber", 0, IIf(Me.cboBeginProcessPeriod.Text.Trim = "", "0", Me.cboBeginProcessPeriod.Text.Trim), "ICR-207", "", Date.MinValue, Date.MinValue, 0, 0)
        ReportNumber.Refresh(False)

        With Me.cboBeginReportNumber
            .AddNullEntry = True
            .InitializeCombo(NS_Utility.Utility.APPLICATIONNAME, ReportNumber, "ReportNumber")
        End With
    End Sub
    ' Populate End Report Number combo with values filtering End Process Period.
    Private Sub cboEndReportNumber_Open() Handles cboEndReportNumber.Open

        Dim ReportNumber As NS_IAEA.IAEA.ReportNumber.Collection
        ReportNumber = New NS_IAEA.IAEA.ReportNumber.Collection

        ' Filtered by the end process period, mirroring the begin report number combo.
        ReportNumber.FindDistinctData("IAEAReportNumber", "ReportNumber", 0, IIf(Me.cboEndProcessPeriod.Text.Trim = "", "0", Me.cboEndProcessPeriod.Text.Trim), "ICR-207", "", Date.MinValue, Date.MinValue, 0, 0)
        ReportNumber.Refresh(False)

        With Me.cboEndReportNumber
            .AddNullEntry = True
            .InitializeCombo(NS_Utility.Utility.APPLICATIONNAME, ReportNumber, "ReportNumber")
        End With
    End Sub


    '=================================================================
    ' SubName:                      IAEA207Form_Load
    ' Description:			        Event that occurs when Form is loaded.
    '
    ' Scope:				           Private
    '
    ' Parameters:                   sender   Contains a reference to the control/object that raised the event.
    '                               e        Contains the event data.
    Private Sub IAEA207Form_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Saved preferences are applied only at run time, so the designer does not load them.
        If Not Me.DesignMode Then
            LoadForm()
        End If

        ' F1 help opens the keyword index at this keyword.
        Me.HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpKeyword(Me, "IAEA View Historical INFCIRC 207 Data Form")

    End Sub

End Class
