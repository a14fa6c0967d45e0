' A search form for historical INFCIRC 288 records. The constructor stores a record collection and
' a shared error collection, then InitGrid wires a main grid to a child notes grid and fills three
' RIS combo boxes. The Load button turns the text-box range filters into numbers, clears the
' collection, queries it with the combo and date choices, and rebinds the grid. Because the
' constructor runs InitGrid before the Load event, the main grid's FormName is already set when
' LoadForm uses it to restore saved window preferences.
Imports NS_Base.NSBase
Imports RalraLor
Imports NS_Utility.Utility
Imports NS_IAEA.IAEA
Imports DrataNix

Public Class IAEA288DataForm
    Inherits NS_TemplateForm
    Private mvarConciseNotesCollection As ConciseNotes288.Collection
    Public Sub New(ByVal Collection As NSBaseCollection, ByVal Errors As TelmeNo.Errors.Collection)

        ' This call is required by the designer.
        Me.New()
        ' The argument is converted to IAEA288Data.Collection on assignment, so callers must pass
        ' that concrete type.
        Me.Collection = Collection
        Me.Errors = Errors

        ' Add any initialization after the InitializeComponent() call.
        InitGrid()
    End Sub
    Private Property Collection As IAEA288Data.Collection
        Get
            Return mvarCollection
        End Get
        Set(ByVal value As IAEA288Data.Collection)
            mvarCollection = value
        End Set
    End Property

    Private Property ConciseNotesCollection() As ConciseNotes288.Collection
        Get
            ' Created lazily so the notes grid always receives a non-null collection, even if none
            ' was assigned.
            If mvarConciseNotesCollection Is Nothing Then
                mvarConciseNotesCollection = New ConciseNotes288.Collection
            End If
            Return mvarConciseNotesCollection
        End Get
        Set(ByVal value As ConciseNotes288.Collection)
            mvarConciseNotesCollection = value
        End Set
    End Property
    Private mvarErrors As TelmeNo.Errors.Collection
    Private mvarCollection As IAEA288Data.Collection

    Private Property Errors As TelmeNo.Errors.Collection
        Get
            Return mvarErrors
        End Get
        Set(ByVal value As TelmeNo.Errors.Collection)
            mvarErrors = value
        End Set
    End Property

    Protected Sub InitGrid()
        With Me.Collection
            ' One error collection is shared by the data collection and both grids, so all of them
            ' report into the same list.
            .Errors = Me.Errors
            With Me.grdMaterial
                .MyCollection = Me.Collection
                .Errors = Me.Errors
                .FormName = "HistoricalIAEA288Data"
                .GridName = "IAEA288Data"
                ' ForcedType comes from a new, empty instance; only its type is used.
                .ForcedType = New IAEA288Data.Obj().GetType()
                .InitGrid(APPLICATIONNAME)
                ' Registering the notes grid as a child of the material grid, under the key
                ' "ConciseNotes", links the two grids.
                .ChildGrids.Add("ConciseNotes", Me.grdConciseNotes)

            End With
            With Me.grdConciseNotes
                .MyCollection = ConciseNotesCollection
                .Errors = Me.Errors
                .FormName = "HistoricalIAEA288Data"
                .GridName = "TransactionConciseNotes"
                .InitGrid(APPLICATIONNAME)
            End With
        End With

        Me.Cursor = Cursors.Default
        ' Each combo gets its own freshly refreshed RIS list rather than a shared one.
        ' AddNullEntry lets each combo be left without a selection.
        Dim ReceiverRISCollection As New RIS.Collection
        Dim ShipperRISCollection As New RIS.Collection
        Dim ReportingRISCollection As New RIS.Collection
        With ShipperRISCollection
            .Refresh()
        End With
        With ReceiverRISCollection
            .Refresh()
        End With
        With ReportingRISCollection
            .Refresh()
        End With
        With Me.cboShipperRIS
            .AddNullEntry = True
            .InitializeCombo(APPLICATIONNAME, ShipperRISCollection, "RIS,Name")
        End With
        With Me.cboReceiverRIS
            .AddNullEntry = True
            .InitializeCombo(APPLICATIONNAME, ReceiverRISCollection, "RIS,Name")
        End With

        With Me.cboReportingRIS
            .AddNullEntry = True
            .InitializeCombo(APPLICATIONNAME, ReportingRISCollection, "RIS,Name")
        End With

    End Sub

    Private Sub LoadClick()
        Me.Cursor = Cursors.WaitCursor
        Dim BeginElementWeight, EndElementWeight, BeginIsotopeWeight, EndIsotopeWeight As Double
        Dim BeginReportNumber, EndReportNumber As Integer
        Try
            ' A blank box becomes "0", so an empty range bound is sent as zero. Text such as "abc"
            ' raises InvalidCastException. CInt on "99999999999" raises OverflowException.
            BeginElementWeight = CDbl(IIf(txtBeginElementWeight.Text = "", "0", txtBeginElementWeight.Text))
            EndElementWeight = CDbl(IIf(txtEndElementWeight.Text = "", "0", txtEndElementWeight.Text))
            BeginIsotopeWeight = CDbl(IIf(txtBeginIsotopeWeight.Text = "", "0", txtBeginIsotopeWeight.Text))
            EndIsotopeWeight = CDbl(IIf(txtEndIsotopeWeight.Text = "", "0", txtEndIsotopeWeight.Text))
            BeginReportNumber = CInt(IIf(txtBeginReportNumber.Text = "", "0", txtBeginReportNumber.Text))
            EndReportNumber = CInt(IIf(txtEndreportNumber.Text = "", "0", txtEndreportNumber.Text))
        Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
            ' The wait cursor is reset before the early return; otherwise it would stay busy after
            ' the message.
            Me.Cursor = Cursors.Default
            MessageBox.Show("Weights and report numbers must be numeric.")
            Return
        End Try
        ' The collection is cleared before the query so earlier results do not mix with new ones.
        Me.Collection.Clear()
        With Me.Collection
            ' Combo Text values are passed as they stand, so a combo left on its null entry sends
            ' its empty display text.
            .FindData("IAEA288Data", Me.cboShipperRIS.Text, Me.cboReceiverRIS.Text, Me.cboBeginActionDate.DateSelected, Me.cboEndActionDate.DateSelected, Me.txtBatchNumber.Text, BeginElementWeight, EndElementWeight, BeginIsotopeWeight, EndIsotopeWeight, BeginReportNumber, EndReportNumber, 0, 0, Me.cboReportingRIS.Text)
            .Refresh(False)
        End With
        ' Rebind makes the grid show the refreshed collection contents.
        Me.grdMaterial.Rebind()
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub LoadForm()
        UserPreferences.GetFormPreferences(APPLICATIONNAME, Me.grdMaterial.FormName, Me.Size, Me.Location, Me.WindowState)
    End Sub

    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        LoadClick()
    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub IAEA288DataForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Preferences are only read at run time, keeping the lookup out of the designer.
        If Not Me.DesignMode Then LoadForm()
        Me.HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpKeyword(Me, "IAEA View Historical INFCIRC 288 Data Form")
    End Sub


End Class
