Imports NS_Utility.Utility

''' <summary>
''' SAMS Material Balance Export XML screen (MBEXPORT): loads the open, error-free material balances of a RIS and date range
''' (SAMS_Get_MaterialBalanceErrorFreeData, chosen by NSDataLogic from this form's name). Execute
''' writes the selected ones to an XML file (SAMS_Get_MaterialBalanceExportData over #work),
''' closes them into the historical material balances (SAMS_MoveMaterialBalanceToHistorical), or both, as the two boxes ask.
''' </summary>
Public Class SAMSMaterialBalanceExportXMLForm

    ''' <summary>
    ''' Key for the stored form and grid preferences and for the LogAction start and complete
    ''' entries; renaming it orphans preferences saved under the old name.
    ''' </summary>
    Private Const FORMNAME As String = "SAMSMaterialBalanceExportXMLForm"
    ''' <summary>
    ''' Bound to grdData by InitGrid; LoadClick clears and refills this same instance, so the grid
    ''' keeps showing it without being bound to a new object.
    ''' </summary>
    Private mvarCollection As BraroMex.MaterialBalance.MaterialBalanceErrorFree.Collection
    ''' <summary>
    ''' Shared by the grid and by the separate export collection built in ExportXML.
    ''' </summary>
    Private mvarErrors As TelmeNo.Errors.Collection

    ''' <summary>
    ''' Used on its own only by mdiMain's grid reset, which needs resetGridDefaults.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' CType throws InvalidCastException if the argument is any other NSBaseCollection type; a
    ''' Nothing argument stays Nothing here.
    ''' </summary>
    Public Sub New(ByVal Collection As NS_Base.NSBase.NSBaseCollection, ByVal Errors As TelmeNo.Errors.Collection)
        Me.New()
        Me.Collection = CType(Collection, BraroMex.MaterialBalance.MaterialBalanceErrorFree.Collection)
        Me.Errors = Errors
        ' InitGrid binds the grids to Collection and Errors, so both are set first.
        Call InitGrid()
    End Sub

    ''' <summary>
    ''' Set only from the constructor; the grid keeps its own reference from InitGrid, so a later
    ''' assignment here would not reach the grid.
    ''' </summary>
    Private Property Collection() As BraroMex.MaterialBalance.MaterialBalanceErrorFree.Collection
        Get
            Return mvarCollection
        End Get
        Set(ByVal Value As BraroMex.MaterialBalance.MaterialBalanceErrorFree.Collection)
            mvarCollection = Value
        End Set
    End Property

    Private Property Errors() As TelmeNo.Errors.Collection
        Get
            Return mvarErrors
        End Get
        Set(ByVal Value As TelmeNo.Errors.Collection)
            mvarErrors = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs once per constructed form; the parameterless constructor skips it, which leaves the
    ''' grid and the RIS combo unbound.
    ''' </summary>
    Protected Sub InitGrid()
        With grdData
            .MyCollection = Collection
            .Errors = Errors
            .FormName = FORMNAME
            .GridName = "MaterialBalanceErrorFree"
            .InitGrid(APPLICATIONNAME)
        End With

        ' A fresh RIS list is read each time the form is built; it only feeds the combo, whose
        ' text LoadClick passes as the RIS filter.
        Dim RISList As New RalraLor.RIS.Collection
        RISList.Refresh()
        With cboRIS
            ' The added empty entry lets the combo be left blank.
            .AddNullEntry = True
            .InitializeCombo(APPLICATIONNAME, RISList, "RIS")
        End With
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The grid name must match the GridName set in InitGrid, or a different stored layout is
    ''' deleted; with pSaveForm True the current size and location are also saved with a Normal
    ''' window state.
    ''' </summary>
    Public Sub resetGridDefaults(Optional ByVal pSaveForm As Boolean = False)
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, FORMNAME, "MaterialBalanceErrorFree")
        If pSaveForm Then DrataNix.UserPreferences.SaveFormPreferences(APPLICATIONNAME, FORMNAME, Me.Size, Me.Location, FormWindowState.Normal)
    End Sub

    ''' <summary>
    ''' Refills the bound collection from the RIS combo text and the start and end dates; every
    ''' other positional filter goes in as an empty string, zero or Now.
    ''' </summary>
    Private Sub LoadClick()
        Me.Cursor = Cursors.WaitCursor
        Collection.Clear()
        With Collection
            .FindData("", Now, "", "", 0, 0, 0, 0, 0, cboRIS.Text, cboStartDate.DateSelected, cboEndDate.DateSelected, 0, "", "", "", "", 0, 0, 0, GalnoNix.Utility.USERNAME, "N")
            .Refresh(False)
        End With
        grdData.Rebind()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The two boxes give the choice: export only, move only, both, or (neither) nothing.
    ''' </summary>
    Private Function UserResponse() As SAMSUserResponse
        ' Both is tested first; if the single-box tests came first, two ticked boxes would return
        ' ExportXMLOnly and nothing would be moved.
        If chkExportXML.Checked AndAlso chkMoveHistorical.Checked Then Return SAMSUserResponse.Both
        If chkExportXML.Checked Then Return SAMSUserResponse.ExportXMLOnly
        If chkMoveHistorical.Checked Then Return SAMSUserResponse.MoveHistoricalOnly
        Return SAMSUserResponse.CancelExecution
    End Function

    ''' <summary>
    ''' Order: selection check, choice check, start log, then export before move; either message
    ''' check exits before anything is logged.
    ''' </summary>
    Private Sub ExecuteClick()
        ' Only the rows highlighted in the grid are acted on, not the whole loaded list.
        Dim Selected As BraroMex.MaterialBalance.MaterialBalanceErrorFree.Collection = CType(grdData.SelectedItems, BraroMex.MaterialBalance.MaterialBalanceErrorFree.Collection)
        If Selected.Count = 0 Then
            MsgBox("One or more material balances must be selected")
            Exit Sub
        End If
        Dim Response As SAMSUserResponse = UserResponse()
        If Response = SAMSUserResponse.CancelExecution Then
            MsgBox("Choose Export XML, Move To Historical or both")
            Exit Sub
        End If
        ' If the start log fails nothing runs; the Try opens only after a successful start, so the
        ' Finally logs Complete just for runs that started, including ones left by Exit Sub or an
        ' exception.
        If Not LogAction(LogActionType.Start, FORMNAME) Then Exit Sub
        Try
            If Response = SAMSUserResponse.ExportXMLOnly OrElse Response = SAMSUserResponse.Both Then
                ' A cancelled file dialog stops here, before anything is moved.
                If Not ExportXML(Selected) Then Exit Sub
            End If
            If Response = SAMSUserResponse.MoveHistoricalOnly OrElse Response = SAMSUserResponse.Both Then
                ' One stored-procedure call per selected period, each on its own; if one throws,
                ' the earlier ones stay moved, the count message and reload are skipped, and the
                ' Finally still logs completion.
                For i As Integer = 0 To Selected.Count - 1
                    Dim SQLCommand As New SqlClient.SqlCommand
                    SQLCommand.CommandText = "SAMS_MoveMaterialBalanceToHistorical @MaterialBalancePeriodID"
                    SQLCommand.Parameters.AddWithValue("@MaterialBalancePeriodID", Selected.Item(i).MaterialBalancePeriodID)
                    MyMain.Presentation.RunStoredProcedure(SQLCommand)
                Next
                ' The count is of the selection: three rows picked gives "3 material balances
                ' moved to historical".
                MsgBox(Selected.Count.ToString & " material balances moved to historical")
                ' The moved rows leave the error-free list.
                LoadClick()
            End If
        Finally
            LogAction(LogActionType.Complete, FORMNAME)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False only when no file name comes back; an exception from the query or the writer
    ''' propagates to ExecuteClick, whose Finally still logs completion.
    ''' </summary>
    Private Function ExportXML(ByVal Selected As BraroMex.MaterialBalance.MaterialBalanceErrorFree.Collection) As Boolean
        Dim FileName As String = GetXMLFilename(MyMain.Presentation, "742")
        ' Checked before the cursor changes or the temp table is made, so a cancel leaves nothing
        ' to clean up.
        If String.IsNullOrEmpty(FileName) Then Return False
        Me.Cursor = Cursors.WaitCursor
        ' The export query reads the chosen periods from the "work" temp table.
        Dim Work As New DataTable("work")
        ' One integer column and one row per selected item: selecting periods 15 and 22 gives two
        ' rows, 15 and 22.
        Work.Columns.Add("MaterialBalancePeriodID", GetType(Integer))
        For i As Integer = 0 To Selected.Count - 1
            Work.Rows.Add(Selected.Item(i).MaterialBalancePeriodID)
        Next
        MyMain.Presentation.SaveDataToTemp(Work, Work.TableName)
        ' A new collection rather than the bound one, so the export rows never replace what the
        ' grid shows.
        Dim ExportList As New BraroMex.MaterialBalance.MaterialBalanceErrorFree.Collection
        ExportList.Errors = Errors
        Try
            ' "Export" as the first argument is what sets this call apart from LoadClick's; the
            ' RIS and date arguments are blank and Now, not the screen's filters.
            ExportList.FindData("Export", Now, "", "", 0, 0, 0, 0, 0, "", Now, Now, 0, "", "", "", "", 0, 0, 0, GalnoNix.Utility.USERNAME, "N")
        Finally
            ' Dropped in a Finally so the temp table goes whether the query succeeds or throws,
            ' and before the file is written.
            MyMain.Presentation.DropTemporaryTable(Work.TableName)
        End Try
        ' The file is written from the query result, not from the grid's rows.
        SAMSExport.WriteMaterialBalanceFile(ExportList.Data, FileName)
        Me.Cursor = Cursors.Default
        MessageBox.Show("Export to " & FileName & " Successful")
        Return True
    End Function

    Private Sub btnLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        LoadClick()
    End Sub

    Private Sub btnExecute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExecute.Click
        ExecuteClick()
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub SAMSMaterialBalanceExportXMLForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseForm(e, grdData)
    End Sub

    Private Sub SAMSMaterialBalanceExportXMLForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The preferences store and help setup are skipped while the designer hosts the form.
        If Not DesignMode Then
            ' Reads back what was saved under FORMNAME, for instance by resetGridDefaults with
            ' pSaveForm True.
            DrataNix.UserPreferences.GetFormPreferences(APPLICATIONNAME, FORMNAME, Me.Size, Me.Location, Me.WindowState)
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "Material Balance Export XML Form")
        End If
    End Sub

End Class
