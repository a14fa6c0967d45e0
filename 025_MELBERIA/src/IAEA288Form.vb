' Searches stored INFCIRC-288 header records and shows them in a header grid with material and
' concise-notes child grids. The caller passes in the header and error collections through the
' parameterised constructor, and InitGrid shares them with the grids and fills the RIS combos.
' Clicking Load gathers every filter control into one FindData call and rebinds the header grid.
' Each report-number and process-period combo rebuilds its list every time it opens, passing the
' paired combo's current text and the reporting RIS, and leaving a begin combo copies its value
' into an empty end combo.
Imports NS_IAEA
Imports NS_IAEA.IAEA
Imports NS_Base
Imports NS_Utility
Imports LSCalendar.Calendar

Public Class IAEA288Form
    Inherits MELBERIA.NS_TemplateForm

#Region "Local Variables"
    ''' <summary>
    ''' Header collection given by the caller. It must be set before InitGrid or LoadClick runs,
    ''' because both use it without checking for Nothing.
    ''' </summary>
    Private mvarCollection As Header288.Collection
    Private mvarConciseNotesCollection As ConciseNotes288.Collection
    Private mvarErrors As TelmeNo.Errors.Collection
    Private mvarMaterialCollection As Material288.Collection
#End Region
#Region "Local Properties"
    Private Property Collection() As Header288.Collection
        Get
            Return mvarCollection
        End Get
        Set(ByVal value As Header288.Collection)
            mvarCollection = value
        End Set
    End Property

    ''' <summary>
    ''' Created on first read, so the concise-notes grid always gets an instance even when nothing
    ''' assigns one. Assigning to the property name inside Get sets the return value and does not
    ''' recurse.
    ''' </summary>
    Private Property ConciseNotesCollection() As ConciseNotes288.Collection
        Get
            If mvarConciseNotesCollection Is Nothing Then
                mvarConciseNotesCollection = New ConciseNotes288.Collection
            End If
            ConciseNotesCollection = mvarConciseNotesCollection
        End Get
        Set(ByVal value As ConciseNotes288.Collection)
            mvarConciseNotesCollection = value
        End Set
    End Property

    Private Property Errors() As TelmeNo.Errors.Collection
        Get
            Return mvarErrors
        End Get
        Set(ByVal value As TelmeNo.Errors.Collection)
            mvarErrors = value
        End Set
    End Property


    ''' <summary>
    ''' Created on first read in the same way, so the material grid always receives a non-Nothing
    ''' collection.
    ''' </summary>
    Private Property MaterialCollection() As Material288.Collection
        Get
            If mvarMaterialCollection Is Nothing Then
                mvarMaterialCollection = New Material288.Collection
            End If
            MaterialCollection = mvarMaterialCollection
        End Get
        Set(ByVal value As Material288.Collection)
            mvarMaterialCollection = value
        End Set
    End Property

#End Region
#Region " Constructors "

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The collection argument is typed as the base collection but is stored in a
    ''' Header288.Collection property. That implicit narrowing only compiles with Option Strict Off,
    ''' and at run time it throws InvalidCastException for any other collection type.
    ''' </summary>
    Public Sub New(ByVal Collection As NSBase.NSBaseCollection,
                   ByVal Errors As TelmeNo.Errors.Collection)

        ' Runs InitializeComponent first, so the grids and combos exist before InitGrid sets them
        ' up.
        Me.New()

        Me.Collection = Collection

        Me.Errors = Errors

        InitGrid()

    End Sub

#End Region
#Region " Private Functions and Subs "
    Protected Sub InitGrid()

        Dim RISCollection As RalraLor.RIS.Collection
        Dim ShipperRISCollection As RalraLor.RIS.Collection
        Dim ReportingRISCollection As RalraLor.RIS.Collection

        With Collection
            ' The header collection, both child grids and the header grid all report into this one
            ' shared error collection.
            .Errors = Errors
        End With

        With grdHeader
            .MyCollection = Collection
            .Errors = Errors

            .InitGrid(Utility.APPLICATIONNAME)
            ' Registers the two child grids with the header grid under these keys.
            .ChildGrids.Add("IAEA288Materials", grdMaterial)
            .ChildGrids.Add("ConciseNotes", grdConciseNotes)
        End With

        With grdMaterial
            .MyCollection = MaterialCollection
            .Errors = Errors
            ' The child grids get their form and grid names here. The header grid's FormName is
            ' not set in this form, yet LoadForm uses it as the preferences key.
            .FormName = "HistoricalIAEA288"
            .GridName = "IAEA288Material"
            .InitGrid(Utility.APPLICATIONNAME)
        End With

        With grdConciseNotes
            .MyCollection = ConciseNotesCollection
            .Errors = Errors
            .FormName = "HistoricalIAEA288"
            .GridName = "TransactionConciseNotes"
            .InitGrid(Utility.APPLICATIONNAME)
        End With

        Me.Cursor = Cursors.Default

        ' Each RIS combo gets its own separately refreshed collection instead of sharing one list.
        RISCollection = New RalraLor.RIS.Collection
        ShipperRISCollection = New RalraLor.RIS.Collection
        ReportingRISCollection = New RalraLor.RIS.Collection

        ShipperRISCollection.Refresh()
        RISCollection.Refresh()
        ReportingRISCollection.Refresh()

        With cboShipperRIS
            ' The null entry lets a RIS be left blank. Its text, blank or not, goes straight into
            ' FindData.
            .AddNullEntry = True
            .InitializeCombo(Utility.APPLICATIONNAME, ShipperRISCollection, "RIS,Name")
        End With
        With cboReceiverRIS
            .AddNullEntry = True
            .InitializeCombo(Utility.APPLICATIONNAME, RISCollection, "RIS,Name")
        End With

        With cboReportingRIS
            .AddNullEntry = True
            .InitializeCombo(Utility.APPLICATIONNAME, ReportingRISCollection, "RIS,Name")
        End With

    End Sub

    Private Sub LoadClick()

        Me.Cursor = Cursors.WaitCursor

        ' Empties the collection first, so rows from the previous search do not remain beside the
        ' new results.
        Collection.Clear()

        With Collection
            ' Blank numeric bounds are sent as "0", while RIS, date and batch values pass through
            ' unchanged. For example, a blank begin element weight with an end weight of "50"
            ' sends "0" and "50".
            .FindData("IAEA288Header",
                       cboShipperRIS.Text,
                       cboReceiverRIS.Text,
                       cboBeginActionDate.DateSelected,
                       cboEndActionDate.DateSelected,
                       txtBatchNumber.Text,
                       IIf(txtBeginElementWeight.Text = "", "0", txtBeginElementWeight.Text),
                       IIf(txtEndElementWeight.Text = "", "0", txtEndElementWeight.Text),
                       IIf(txtBeginIsotopeWeight.Text = "", "0", txtBeginIsotopeWeight.Text),
                       IIf(txtEndIsotopeWeight.Text = "", "0", txtEndIsotopeWeight.Text),
                       IIf(cboBeginReportNumber.Text = "", "0", cboBeginReportNumber.Text),
                       IIf(cboEndReportNumber.Text = "", "0", cboEndReportNumber.Text),
                       IIf(cboBeginProcessPeriod.Text = "", "0", cboBeginProcessPeriod.Text),
                       IIf(cboEndProcessPeriod.Text = "", "0", cboEndProcessPeriod.Text),
                       cboReportingRIS.Text)
            .Refresh(False)
        End With

        ' The grid is rebound only after Refresh, so it shows the newly loaded rows.
        grdHeader.Rebind()

        Me.Cursor = Cursors.Default

    End Sub ' LoadClick


    Private Sub LoadForm()

        ' The minimum size is applied before the saved size, location and window state are
        ' restored, so a restored size smaller than this cannot shrink the form below it.
        Me.MinimumSize = New Size(958, 587)
        DrataNix.UserPreferences.GetFormPreferences(Utility.APPLICATIONNAME, grdHeader.FormName, Me.Size, Me.Location, Me.WindowState)

    End Sub ' LoadForm


    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        LoadClick()
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub cboBeginProcessPeriod_Leave(sender As Object, e As EventArgs) Handles cboBeginProcessPeriod.Leave
        ' The end period is filled only when it is blank. For example, leaving begin "3" with an
        ' empty end sets the end to "3", but an existing end of "5" stays "5".
        If cboEndProcessPeriod.Text = "" Then
            cboEndProcessPeriod.Text = cboBeginProcessPeriod.Text
        End If
    End Sub

    ''' <summary>
    ''' The list is rebuilt on every open, so it reflects the current begin report number and
    ''' reporting RIS. A blank report number is sent as "0", and the fourth argument is 0.
    ''' </summary>
    Private Sub cboBeginProcessPeriod_Open() Handles cboBeginProcessPeriod.Open

        Dim ReportNumberCollection As New IAEA.ReportNumber.Collection

        With ReportNumberCollection
            .FindDistinctData("IAEAReportNumber",
                              "ProcessPeriod",
                              IIf(cboBeginReportNumber.Text.Trim() = "", "0", cboBeginReportNumber.Text.Trim()), 0, "ICR-288",
                              cboReportingRIS.Text.Trim(),
                              Date.MinValue, Date.MinValue, 0, 0)
            .Refresh(False)
        End With

        'Now put the collection into a combo
        With cboBeginProcessPeriod
            ' Unlike the report-number combos, the process-period lists have no null entry.
            .AddNullEntry = False
            .InitializeCombo(Utility.APPLICATIONNAME, ReportNumberCollection, "ProcessPeriod")
        End With

    End Sub

    ''' <summary>
    ''' Copies the begin report number into the end report number only when the end is blank.
    ''' </summary>
    Private Sub cboBeginReportNumber_Leave(sender As Object, e As EventArgs) Handles cboBeginReportNumber.Leave
        If cboEndReportNumber.Text = "" Then
            cboEndReportNumber.Text = cboBeginReportNumber.Text
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the process-period lookup, swapping which of the third and fourth arguments is fixed
    ''' at 0. The begin process period (blank sent as "0") fills the fourth argument.
    ''' </summary>
    Private Sub cboBeginReportNumber_Open() Handles cboBeginReportNumber.Open

        Dim ReportNumberCollection As New IAEA.ReportNumber.Collection

        With ReportNumberCollection
            .FindDistinctData("IAEAReportNumber",
                             "ReportNumber",
                             0, IIf(cboBeginProcessPeriod.Text.Trim() = "", "0", cboBeginProcessPeriod.Text.Trim()), "ICR-288",
                             cboReportingRIS.Text.Trim(),
                             Date.MinValue, Date.MinValue, 0, 0)
            .Refresh(False)
        End With

        'Now put the collection into a combo
        With cboBeginReportNumber
            .AddNullEntry = True
            .InitializeCombo(Utility.APPLICATIONNAME, ReportNumberCollection, "ReportNumber")
        End With

    End Sub

    ''' <summary>
    ''' Same lookup as the begin process period, but it takes the end report number instead.
    ''' </summary>
    Private Sub cboEndProcessPeriod_Open() Handles cboEndProcessPeriod.Open

        Dim ReportNumberCollection As New IAEA.ReportNumber.Collection

        With ReportNumberCollection
            .FindDistinctData("IAEAReportNumber",
                              "ProcessPeriod",
                              IIf(cboEndReportNumber.Text.Trim() = "", "0", cboEndReportNumber.Text.Trim()), 0, "ICR-288",
                              cboReportingRIS.Text.Trim(),
                              Date.MinValue, Date.MinValue, 0, 0)
            .Refresh(False)
        End With

        'Now put the collection into a combo
        With cboEndProcessPeriod
            .AddNullEntry = False
            .InitializeCombo(Utility.APPLICATIONNAME, ReportNumberCollection, "ProcessPeriod")
        End With
    End Sub
    ''' <summary>
    ''' Same lookup as the begin report number, but it takes the end process period instead.
    ''' </summary>
    Private Sub cboEndReportNumber_Open() Handles cboEndReportNumber.Open

        Dim ReportNumberCollection As New IAEA.ReportNumber.Collection

        With ReportNumberCollection
            .FindDistinctData("IAEAReportNumber",
                             "ReportNumber",
                             0, IIf(cboEndProcessPeriod.Text.Trim() = "", "0", cboEndProcessPeriod.Text.Trim()), "ICR-288",
                             cboReportingRIS.Text.Trim(),
                             Date.MinValue, Date.MinValue, 0, 0)
            .Refresh(False)
        End With

        'Now put the collection into a combo
        With cboEndReportNumber
            .AddNullEntry = True
            .InitializeCombo(Utility.APPLICATIONNAME, ReportNumberCollection, "ReportNumber")
        End With
    End Sub

    Private Sub IAEA288Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Skips reading saved preferences while the form is hosted in the designer.
        If Not Me.DesignMode Then
            LoadForm()
        End If

        ' Opens help at the keyword index entry given on the next line.
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "IAEA View Historical INFCIRC 288 Data Form")
    End Sub

#End Region

End Class
