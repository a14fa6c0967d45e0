Imports System.Configuration
Imports NS_Utility.Utility
Imports NS_Audit_MaterialBalance.Audit_MaterialBalance

''' <summary>
''' Audit view of material balance periods. The RIS and date filters at the top load the audited
''' periods; the linked grids under them show each one's audited materials, elements,
''' isotopes, notes and process runs, with who changed them, when and how.
''' </summary>
Public Class MaterialBalanceAuditForm
    Inherits NS_TemplateForm

#Region "declarations"

    ''' <summary>
    ''' Holds the report-date collection from the constructor. InitGrid binds it to the top grid,
    ''' and LoadClick fills it through FindData.
    ''' </summary>
    Private mvarCollection As ReportDate.Collection
    ''' <summary>
    ''' There is one error collection for the whole form. InitGrid gives the same instance to the
    ''' report-date collection and to each of the seven grids.
    ''' </summary>
    Private mvarErrors As TelmeNo.Errors.Collection
    Private mvarAppPath As String

#End Region

#Region "constructors"

    ''' <summary>
    ''' Builds only the designer controls. No collection is assigned here and InitGrid is not
    ''' called, so the grids stay unbound.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Collection and Errors must be assigned before InitGrid, which binds both to every grid.
    ''' </summary>
    Public Sub New(ByVal Collection As ReportDate.Collection, ByVal Errors As TelmeNo.Errors.Collection, ByVal AppPath As String)
        Me.New()
        Me.Collection = Collection
        Me.Errors = Errors
        Me.AppPath = AppPath
        ' InitGrid comes last because it reads Collection and Errors, which are set on the lines
        ' above.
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
    ''' The program folder mdiMain hands on, as to the material balance edit screen.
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

    Protected Overridable Sub LoadForm()
        ' The minimum of 780x740 is in place before GetFormPreferences restores the saved size,
        ' location and window state. Those preferences are keyed by the top grid's FormName,
        ' "Audit_MaterialBalanceReportDate".
        Me.MinimumSize = New Size(780, 740)
        DrataNix.UserPreferences.GetFormPreferences(APPLICATIONNAME, MaterialBalanceReportDate.FormName, Me.Size, Me.Location, Me.WindowState)
    End Sub

    ''' <summary>
    ''' The Load and Refresh buttons both run this search.
    ''' </summary>
    Protected Overridable Sub LoadClick()
        Me.Cursor = Cursors.WaitCursor
        ' The filter values are logged as one FormLoad entry, one "Name: value" pair per filter,
        ' each ending in a carriage return.
        Dim formname As String = "RIS: " & Me.cboRIS.Text & vbCr
        formname += "StartDate: " & Me.cboStartDate.DateSelected & vbCr
        formname += "EndDate: " & Me.cboEndDate.DateSelected & vbCr
        LogAction(LogActionType.FormLoad, formname, "")

        With Me.Collection
            ' The search takes the RIS text, both selected dates and the current USERNAME.
            ' Refresh(False) then reloads the collection before the top grid is rebound.
            .FindData(cboRIS.Text, cboStartDate.DateSelected, cboEndDate.DateSelected, "", "", GalnoNix.Utility.USERNAME)
            .Refresh(False)
        End With
        ' The rebind runs after the collection is refreshed, so the grid tree shows the new search
        ' result rather than the previous one.
        MaterialBalanceReportDate.Rebind()
        LogAction(LogActionType.AfterFind, "")
        Me.Cursor = Cursors.Default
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

    ''' <summary>
    ''' The tab area takes 35% of the form height; the process grids follow 10 pixels below it.
    ''' </summary>
    Private Sub MaterialBalanceAuditForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        With TabControl1
            ' For example, a form 740 pixels high gives a tab area Round(740 * 0.35) = 259 pixels
            ' high.
            .Height = CInt(Math.Round(Me.Height * 0.35))
            grdProcess.Top = .Top + .Height + CONTROLPADDING
        End With
        ' grdProcessDetail is placed from grdProcess's new Top, so it must move after grdProcess
        ' does.
        grdProcessDetail.Top = grdProcess.Top + grdProcess.Height + CONTROLPADDING
    End Sub

    Private Sub BaseForm_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseForm(e, Me.MaterialBalanceReportDate)
    End Sub

    Private Sub BaseForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' In the designer, LoadForm is skipped and no preferences are read. The help setup below
        ' runs in both cases.
        If Not Me.DesignMode Then LoadForm()
        ' The help file comes from app settings chosen by APPLICATIONNAME. Any other name leaves
        ' HelpNamespace unset, but the navigator and keyword are still applied.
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
            ' Errors is set before the first Refresh, so the initial load already has the shared
            ' error collection.
            .Errors = Me.Errors
            .Refresh()
            Me.Text = "Audit_MaterialBalanceReportDate"
        End With

        With Me.MaterialBalanceReportDate
            .MyCollection = Me.Collection
            .Errors = Me.Errors
            ' With the "Audit_" prefix, these grid and form keys differ from the edit screen's,
            ' which uses the same names without it. The two screens therefore keep separate
            ' layouts.
            .GridName = "Audit_MaterialBalanceReportDate"
            .FormName = "Audit_MaterialBalanceReportDate"
            .InitGrid(APPLICATIONNAME)
            ' Each ChildGrids entry pairs a child member name with the grid that shows it. Here
            ' the selected period's MaterialBalanceMaterials go to grdMaterial.
            .ChildGrids.Add("MaterialBalanceMaterials", Me.grdMaterial)
        End With

        With Me.grdMaterial
            ' Each child grid starts with a new, empty collection of its own type. Only the top
            ' grid is bound to the collection that the search fills.
            .MyCollection = New Material.Collection
            .Errors = Me.Errors
            .GridName = "Audit_MaterialBalanceMaterial"
            .FormName = "Audit_MaterialBalanceMaterial"
            .InitGrid(APPLICATIONNAME)
            ' A material row has three child grids: elements, with isotopes under them; concise
            ' notes; and process runs, with their details under them.
            .ChildGrids.Add("MaterialBalanceElements", Me.grdElement)
            .ChildGrids.Add("MaterialBalanceConciseNotes", Me.grdConciseNotes)
            .ChildGrids.Add("MaterialBalanceProcesses", Me.grdProcess)
        End With

        With Me.grdElement
            .MyCollection = New Element.Collection
            .Errors = Me.Errors
            .GridName = "Audit_MaterialBalanceElement"
            .FormName = "Audit_MaterialBalanceElement"
            .InitGrid(APPLICATIONNAME)
            .ChildGrids.Add("MaterialBalanceIsotopes", Me.grdIsotope)
        End With

        With Me.grdIsotope
            .MyCollection = New Isotope.Collection
            .Errors = Me.Errors
            .GridName = "Audit_MaterialBalanceIsotope"
            .FormName = "Audit_MaterialBalanceIsotope"
            .InitGrid(APPLICATIONNAME)
        End With

        With Me.grdConciseNotes
            .MyCollection = New ConciseNote.Collection
            .Errors = Me.Errors
            .GridName = "Audit_MaterialBalanceConciseNotes"
            .FormName = "Audit_MaterialBalanceConciseNotes"
            .InitGrid(APPLICATIONNAME)
        End With

        With Me.grdProcess
            .MyCollection = New NS_Audit_MaterialBalance.Audit_MaterialBalance.Process.Collection
            .Errors = Me.Errors
            .GridName = "Audit_MaterialBalanceProcess"
            .FormName = "Audit_MaterialBalanceProcess"
            .InitGrid(APPLICATIONNAME)
            .ChildGrids.Add("MaterialBalanceProcessDetails", Me.grdProcessDetail)
        End With

        With Me.grdProcessDetail
            .MyCollection = New ProcessDetail.Collection
            .Errors = Me.Errors
            .GridName = "Audit_MaterialBalanceProcessDetail"
            .FormName = "Audit_MaterialBalanceProcessDetail"
            .InitGrid(APPLICATIONNAME)
        End With

        ' The RIS list is read once, when the form is built. Load and Refresh do not reload it.
        Dim risList As New RalraLor.RIS.Collection
        risList.Refresh()
        With Me.cboRIS
            ' A null entry is added ahead of the RIS rows in the combo.
            .AddNullEntry = True
            .InitializeCombo(APPLICATIONNAME, risList, "RIS,Name")
        End With

        ' Restores the cursor once the grids and the combo are ready.
        Me.Cursor = Cursors.Default
    End Sub

#End Region

End Class
