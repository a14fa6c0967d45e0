''' <summary>
''' Windows form for choosing material balance periods and closing them. Process loads the closing
''' data for the chosen RIS into the collection shown in the MaterialBalanceReportDate grid. Close
''' collects the picked, error-free, unclosed periods into a temporary "Work" table, runs the
''' closing procedure, drops the table, then reloads the collection and rebinds the grid. Only the
''' constructor that takes a collection and an errors collection sets both and calls InitGrid, which
''' refreshes the collection, binds the grid and fills the RIS combo. LoadForm restores size,
''' location and window state on Load, and the closing event and grid are passed to CloseForm.
''' </summary>
Public Class MaterialBalanceCloseForm

    Inherits NS_TemplateForm


    Public Sub New()
        MyBase.New()

        'InitializeComponent added by Designer
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Sets Collection and Errors before InitGrid because InitGrid reads both; using only the
    ''' parameterless constructor leaves Collection Nothing and the grid unset.
    ''' </summary>
    Public Sub New(ByRef Collection As NS_Base.NSBase.NSBaseCollection, ByRef Errors As TelmeNo.Errors.Collection)
        Me.New() 'Call New above to initialize the form

        Me.Collection = Collection
        Me.Errors = Errors

        InitGrid() ' only initialize grid if this is a stand along form

    End Sub

#Region "Form Parts"

#Region "Properties"

    ''' <summary>
    ''' Kept as the base collection type; the shadowing Collection property casts it back on each
    ''' read, and its setter accepts only the specific collection type.
    ''' </summary>
    Private mvarCollection As ObvoTix.Base.BaseCollection
    Protected Shadows Property Collection() As BraroMex.MaterialBalance.MaterialBalanceClose.Collection
        Get
            Return CType(mvarCollection, BraroMex.MaterialBalance.MaterialBalanceClose.Collection)
        End Get
        Set(ByVal Value As BraroMex.MaterialBalance.MaterialBalanceClose.Collection)
            mvarCollection = Value
        End Set
    End Property

    Private mvarErrors As TelmeNo.Errors.Collection
    Protected Shadows Property Errors() As TelmeNo.Errors.Collection
        Get
            Return mvarErrors
        End Get
        Set(ByVal Value As TelmeNo.Errors.Collection)
            mvarErrors = Value
        End Set
    End Property

#End Region

#Region "Methods"

#Region "Form"

    ''' <summary>
    ''' Passes the closing event arguments and the grid to the inherited CloseForm.
    ''' </summary>
    Private Sub BaseForm_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseForm(e, MaterialBalanceReportDate)
    End Sub

    Private Sub BaseForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' LoadForm is skipped in the designer so preferences are read only at run time.
        If Not Me.DesignMode Then LoadForm()
        HelpProvider1.SetHelpNavigator(Me, Windows.Forms.HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "Material Balance Close Form")
    End Sub

#End Region

    ''' <summary>
    ''' Runs only when LogAction returns True. If no period qualifies, the procedure is not called,
    ''' but the "Created" action is still logged and "Closing Completed" is still shown.
    ''' </summary>
    Private Sub RunMaterialBalanceClose()
        If LogAction(NS_Utility.Utility.LogActionType.Close, "MaterialBalanceClose") Then
            Dim myTable As New DataTable

            myTable.TableName = "Work"
            With myTable.Columns
                .Add("MaterialBalancePeriodID", Type.GetType("System.Int32"))
            End With

            ' Fill table
            With Collection
                For x As Int32 = 0 To .Count - 1
                    With .Item(x)
                        ' Look for reportdates that
                        'A) have been picked
                        'B) do not have errors
                        'C) Have not been closed yet
                        If .MBClose AndAlso Not .PeriodHasErrors AndAlso .GeneratedData.Trim = "" AndAlso .DateClosed = GalnoNix.Utility.EMPTYDATE Then
                            ' The ID is added as a string and converted by the DataTable to the
                            ' Int32 column type; a value that cannot convert throws.
                            myTable.Rows.Add(New Object() {.MaterialBalancePeriodID.ToString()})
                        End If
                    End With
                Next x
            End With
            If myTable.Rows.Count > 0 Then
                ' The table is saved under its name "Work". The Finally below drops it even when
                ' GetReport throws.
                MyMain.Presentation.SaveDataToTemp(myTable, myTable.TableName)

                Dim rr As New LSInterface.ReportRequest("Com_MaterialBalanceClosing")
                Dim ds As New DataSet

                With rr
                    .ProcedureName = "Com_MaterialBalanceClosing"
                End With

                Try
                    ds = MyMain.Presentation.GetReport(rr)
                Finally
                    ' Remove the table from the database
                    MyMain.Presentation.DropTemporaryTable(myTable.TableName)
                End Try
            End If

            LogAction(NS_Utility.Utility.LogActionType.Created, "MaterialBalanceClose")
            MessageBox.Show("Closing Completed", "Material Balance Closing")
        End If
    End Sub

    ''' <summary>
    ''' Closes the periods, then reloads the collection through FindData with the current RIS text
    ''' and the current time. It then refreshes with False and rebinds the grid so the new closed
    ''' state shows.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Cursor = Cursors.WaitCursor
        Dim startTime As DateTime = Now()
        RunMaterialBalanceClose()

        Dim myRIS As String = ""
        ' Falls back to an empty RIS when the combo text is Nothing.
        If Not cboRIS.Text Is Nothing Then myRIS = cboRIS.Text

        With Collection
            .Errors = Errors
            .ProcessData.ImportedData = False
            .FindData("", Now, "", "", 0, 0, 0, 0, 0, myRIS, Now, Now, 0, "", "Y", "", "", 0, 0, 0, "username", "N")
            .Refresh(False)
        End With

        MaterialBalanceReportDate.Rebind()
        Cursor = Cursors.Default
    End Sub

    Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        Cursor = Cursors.WaitCursor
        ' Clearing first means a missing or table-less report result leaves the grid empty.
        Collection.Clear()

        ' Run Report
        Dim myDS As New DataSet
        Dim myRR As New LSInterface.ReportRequest("Get_MaterialBalanceClosingData")
        Dim myRIS As String = ""
        If Not cboRIS.Text Is Nothing Then myRIS = cboRIS.Text

        With myRR
            ' The RIS text filters the closing data returned by the report.
            .Parameters.Add("RIS", myRIS)
        End With

        myDS = MyMain.Presentation.GetReport(myRR)

        If (Not myDS Is Nothing) AndAlso myDS.Tables.Count > 0 Then
            With Collection
                ' Renames the first table to the collection's TableName before AssignDataSet,
                ' since the collection looks for the table by that name.
                myDS.Tables(0).TableName = Collection.TableName
                .AssignDataSet(myDS)
                .Refresh()
                .Filter()
            End With
        End If
        MaterialBalanceReportDate.Rebind()
        Cursor = Cursors.Default

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#End Region

#Region "User Preference"

    ''' <summary>
    ''' Sets the form and grid names before GetFormPreferences because FormName is the key for the
    ''' stored size, location and window state.
    ''' </summary>
    Protected Overridable Sub LoadForm()
        ' set the Grid ' form name
        MaterialBalanceReportDate.GridName = "MaterialBalanceClose"
        MaterialBalanceReportDate.FormName = "MaterialBalanceClose"

        With Me
            DrataNix.UserPreferences.GetFormPreferences(NS_Utility.Utility.APPLICATIONNAME, MaterialBalanceReportDate.FormName, .Size, .Location, .WindowState)
            ' Sets a floor of 454 by 369 so restored preferences cannot shrink the form below that
            ' size.
            .MinimumSize = New System.Drawing.Size(454, 369)

        End With

    End Sub

#End Region

#Region "Grid"

    '***********************************************************************************
    ' All functions contained in this region are designed to assist the user interface.
    ' If starting a new version from the VB coder, change the functions as necessary to 
    ' meet your specific application needs
    '***********************************************************************************
    Protected Overridable Sub InitGrid()
        ' Gives the collection the errors collection before its first Refresh.
        Collection.Errors = Errors

        Collection.Refresh()

        With Me
            .Text = "Material Balance Close"
            .MaterialBalanceReportDate.MyCollection = Collection
            ' Takes the item type from a new instance so the grid knows which object type its rows
            ' hold.
            .MaterialBalanceReportDate.ForcedType = (New BraroMex.MaterialBalance.MaterialBalanceClose.Obj).GetType
            .MaterialBalanceReportDate.Errors = Errors
            .MaterialBalanceReportDate.GridName = "MaterialBalanceClose"
            .MaterialBalanceReportDate.FormName = "MaterialBalanceClose"
            .MaterialBalanceReportDate.InitGrid(NS_Utility.Utility.APPLICATIONNAME)

        End With

        ' Setup combos
        Dim myRisCollection As New RalraLor.RIS.Collection
        myRisCollection.Refresh()

        With cboRIS
            .AddNullEntry = True
            .InitializeCombo(NS_Utility.Utility.APPLICATIONNAME, myRisCollection, "RIS")

        End With
    End Sub

    ''' <summary>
    ''' Sets GridName before deleting, because the stored grid preferences are found by application
    ''' name, form name and grid name.
    ''' </summary>
    Public Sub resetGridDefaults()
        With MaterialBalanceReportDate
            .GridName = "MaterialBalanceClose"
            DrataNix.UserPreferences.DeleteGridPreferences(NS_Utility.Utility.APPLICATIONNAME, .FormName, .GridName)
        End With
    End Sub

#End Region

#End Region

End Class
