' Windows form that lists report dates with their 742 materials in a master grid and a child grid,
' filtered by the chosen RIS and date range, and builds one XML report per printed material type.
' The constructor stores the shared collection, error collection and application path, then
' InitGrid binds both grids and fills the RIS combo. Load restores the saved size and position.
' The Load button queries and rebinds, and Print runs a separate query for each report it builds.
Imports System.IO
Imports NS_Base.NSBase
Imports NS_Communications
Imports NS_DataLogic
Imports NS_Material
Imports BraroMex
Imports RalraLor
Imports NS_Utility.Utility

Public Class SAMS742Form : Inherits NS_TemplateForm

    Private Filename As String
    Private Response As NS_Utility.Utility.SAMSUserResponse

    Public Sub New()
        InitializeComponent()
    End Sub

    Sub New(ByVal Collection As NSBaseCollection,
            ByVal Errors As TelmeNo.Errors.Collection,
            ByVal AppPath As String)
        ' Runs InitializeComponent first, so the grids and combo exist before InitGrid touches
        ' them.
        Me.New()
        ' Must be set before InitGrid, which hands this collection to the master grid.
        Me.Collection = Collection
        Me.Errors = Errors
        Me.AppPath = AppPath
        Call Me.InitGrid()
    End Sub

#Region " Properties "

    Private mvarCollection As MaterialBalance.ReportDate.Collection
    Private mvarErrors As TelmeNo.Errors.Collection
    Private mvarAppPath As String

    ''' <summary>
    ''' Stores the Collection for this Report
    ''' </summary>
    ''' <remarks></remarks>
    Private Property Collection() As MaterialBalance.ReportDate.Collection
        Get
            Return mvarCollection
        End Get
        Set(ByVal value As MaterialBalance.ReportDate.Collection)
            mvarCollection = value
        End Set
    End Property

    ''' <summary>
    ''' Error Routine which tracks errors in Property Set routines.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Private Property Errors() As TelmeNo.Errors.Collection
        Get
            Return mvarErrors
        End Get
        Set(ByVal value As TelmeNo.Errors.Collection)
            mvarErrors = value
        End Set
    End Property

    ''' <summary>
    ''' Repository for the Application Path.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Private Property AppPath() As String
        Get
            Return mvarAppPath
        End Get
        Set(ByVal value As String)
            mvarAppPath = value
        End Set
    End Property
#End Region

#Region " Procedures and Functions "

    ''' <summary>
    ''' Loads the Form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadForm()
        Me.MinimumSize = New Size(613, 684)

        ' Restores the saved size, location and window state under the same application name and
        ' form name that resetGridDefaults writes.
        DrataNix.UserPreferences.GetFormPreferences(NS_Utility.Utility.APPLICATIONNAME, MaterialBalance742Grid.FormName, Me.Size, Me.Location, Me.WindowState)

        ' This sets the KeywordIndex when the user presses F1
        Me.HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpKeyword(Me, "742 Form")

    End Sub

    Private Sub LoadClick()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' Clears earlier results so each load shows only the current query.
        Me.Collection.Clear()
        With Me.Collection
            ' Filters only on the RIS combo text and the start and end dates, with the remaining
            ' criteria left blank or zero.
            .FindData("", Now(), "", "", 0, 0, 0, 0, 0, cboRIS.Text, cboStartDate.DateSelected, cboEndDate.DateSelected, 0, "", "", "", "", 0, 0, 0, "", "N")
            .Refresh(False)
            ' Gives the process data a run number of 1 and the current time as its work date after
            ' the refresh.
            .ProcessData.RunNumber = 1
            .ProcessData.WorkDate = Now()
        End With
        ' Rebinds the master grid so it shows the reloaded collection.
        Me.MaterialBalance742Grid.Rebind()
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' If the User presses Refresh, refresh the Form.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RefreshClick()
        Me.RefreshForm(Me.MaterialBalance742Grid)
    End Sub

    Private Sub PrintClick()

        Dim lastMaterialType As String = ""
        ' One scratch collection is reused for every report and is cleared before each query.
        Dim C710 As New MaterialBalance.ReportDate.Collection()

        With Me.Collection
            For X As Integer = 0 To .Count - 1
                lastMaterialType = ""
                With .Item(X).SAMS742Materials
                    For i As Integer = 0 To .Count - 1
                        With .Item(i)
                            ' Rows without Print set are skipped and leave lastMaterialType
                            ' unchanged. For example, printed A, unprinted B, printed A gives one
                            ' report, while printed A, printed B, printed A gives three.
                            If .Print Then
                                ' A report is built only when the material type differs from the
                                ' last one printed, and that value is reset for each report date, so
                                ' only back-to-back repeats within a date are skipped.
                                If lastMaterialType <> .GMaterialType Then
                                    lastMaterialType = .GMaterialType

                                    With C710
                                        .Clear()
                                        ' Requeries with "742", the date's period ID and RIS, the
                                        ' form's date range and this material type, so each report
                                        ' draws its data from a fresh query.
                                        .FindData("742", Now(), "", "", Me.Collection(X).MaterialBalancePeriodID, 0, 0, 0, 0, Me.Collection(X).RIS, cboStartDate.DateSelected, cboEndDate.DateSelected, 0, "", "", "", Me.Collection(X).SAMS742Materials(i).GMaterialType, 0, 0, 0, "", "N")
                                        .Refresh(False)
                                    End With

                                    ' Builds the XML from the first material of the first report
                                    ' date that the requery returns.
                                    MaterialBalanceForm.BuildXMLSams742(C710(0).SAMS742Materials(0), Me.AppPath, .GMaterialType, MyMain.Presentation)
                                End If
                            End If
                        End With
                    Next
                End With
            Next
        End With

    End Sub

#End Region

#Region " Events "

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        Call LoadClick()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Call RefreshClick()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Call PrintClick()
    End Sub

    Private Sub BaseForm_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The base form's CloseForm receives the closing event and the master grid.
        Me.CloseForm(e, Me.MaterialBalance742Grid)
    End Sub

    Private Sub BaseForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Skipped in the designer, so preferences load only at run time.
        If Not Me.DesignMode Then Call LoadForm()
    End Sub

#End Region


    Protected Overridable Sub InitGrid()

        With Me.MaterialBalance742Grid
            ' The master grid shares the form's collection, so LoadClick's query results appear
            ' there after Rebind.
            .MyCollection = Me.Collection
            .Errors = Me.Errors
            .GridName = "MaterialBalanceReportDate"
            .FormName = "SAMS742Form"
            .InitGrid(NS_Utility.Utility.APPLICATIONNAME)

            ' Registers the isotope grid as the child that shows each report date's
            ' SAMS742Materials, the same list PrintClick walks.
            .ChildGrids.Add("SAMS742Materials", Me.MaterialBalanceIsotopeGrid)
        End With

        With Me.MaterialBalanceIsotopeGrid
            ' The child grid starts with its own empty collection, and ForcedType fixes its row
            ' type to the 742 material object.
            .MyCollection = New MaterialBalance.SAMSMaterialBalance742.Collection()
            .Errors = Me.Errors
            .ForcedType = (New MaterialBalance.SAMSMaterialBalance742.Obj).GetType
            .GridName = "MaterialBalance742Grid"
            .FormName = "SAMS742Form"
            .InitGrid(NS_Utility.Utility.APPLICATIONNAME)
        End With

        Dim risList As New RIS.Collection
        risList.Refresh()
        With Me.cboRIS
            ' Adds an empty entry, so the RIS filter can be left blank.
            .AddNullEntry = True
            .InitializeCombo(NS_Utility.Utility.APPLICATIONNAME, risList, "RIS")
        End With

        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Public Sub resetGridDefaults(Optional pSaveForm As Boolean = False)
        ' Deletes the saved layouts of both grids, using the grid names set in InitGrid.
        DrataNix.UserPreferences.DeleteGridPreferences(NS_Utility.Utility.APPLICATIONNAME, "SAMS742Form", "MaterialBalanceReportDate")
        DrataNix.UserPreferences.DeleteGridPreferences(NS_Utility.Utility.APPLICATIONNAME, "SAMS742Form", "MaterialBalance742Grid")
        If pSaveForm Then
            ' When asked, also saves the current size and location with a normal window state.
            DrataNix.UserPreferences.SaveFormPreferences(NS_Utility.Utility.APPLICATIONNAME, "SAMS742Form", Me.Size, Me.Location, FormWindowState.Normal)
        End If
    End Sub

End Class
