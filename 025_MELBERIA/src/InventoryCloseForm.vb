' Loads inventory periods for the RIS value chosen in cboRIS into a shared collection, lets the
' user pick periods to close, and runs the close on the server. Process sends the combo value as
' the RIS parameter of "Get_InventoryClosingData" and rebinds the grid with the result. Close
' writes qualifying period IDs to a temporary "Work" table, calls "Com_InventoryClosing", then
' reloads the collection through FindData. The collection and error collection from the
' constructor are shared with the grid and combo wired in InitGrid.
Option Strict Off
Option Explicit On
Imports System
Imports GalnoNix.Utility
Imports System.Data.SqlClient
Imports LSCalendar.Calendar

Public Class InventoryCloseForm
    Inherits NS_TemplateForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub
    ''' <summary>
    ''' InitGrid dereferences Collection and reads Errors, so both must be assigned before it runs;
    ''' the parameterless constructor alone leaves them Nothing.
    ''' </summary>
    Public Sub New(ByRef Collection As NS_Base.NSBase.NSBaseCollection, ByRef Errors As TelmeNo.Errors.Collection)

        Me.New()

        Me.Collection = Collection
        Me.Errors = Errors

        InitGrid()

    End Sub

    Private mvarCollection As ObvoTix.Base.BaseCollection
    Protected Shadows Property Collection As TalviTra.Inventory.InventoryClose.Collection
        Get
            Collection = mvarCollection
        End Get
        Set(value As TalviTra.Inventory.InventoryClose.Collection)
            mvarCollection = value
        End Set
    End Property
    Private mvarErrors As TelmeNo.Errors.Collection
    Protected Shadows Property Errors As TelmeNo.Errors.Collection
        Get
            Errors = mvarErrors
        End Get
        Set(value As TelmeNo.Errors.Collection)
            mvarErrors = value
        End Set
    End Property
    Private Sub btnProcess_Click(sender As Object, e As EventArgs) Handles btnProcess.Click

        Me.Cursor = Cursors.WaitCursor

        ' Clearing first means an empty or missing report result leaves the grid empty instead of
        ' showing rows from the previous selection.
        Collection.Clear()

        Dim ds As New DataSet
        Dim rp As New LSInterface.ReportRequest("Get_InventoryClosingData")

        Dim myRIS As String = ""
        ' Falls back to an empty string so the RIS parameter is always supplied, including when
        ' the null entry is chosen.
        If cboRIS.Text IsNot Nothing Then myRIS = cboRIS.Text
        With rp
            .Parameters.Add("RIS", myRIS)
        End With

        ds = MyMain.Presentation.GetReport(rp)

        ' Only the first table of the result is used; with no tables the collection stays cleared.
        If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then
            With Collection
                ds.Tables(0).TableName = .TableName
                .AssignDataSet(ds)

                .Refresh()
                .Filter()

            End With
        End If
        InventoryReportDate.Rebind()
        Me.Cursor = Cursors.Default

    End Sub
    Private Sub RunInventoryClose()


        ' The close runs only when LogAction returns True; otherwise nothing is sent and no
        ' message is shown.
        If (LogAction(NS_Utility.Utility.LogActionType.Inventory_CloseInventory, "InventoryClose")) Then

            Dim tmpTable As New DataTable
            tmpTable.TableName = "Work"
            With tmpTable.Columns
                .Add("InventoryPeriodID", Type.GetType("System.Int32"))
            End With

            'At this point need to identify if there are errors for any Location and Period selected.
            ' In they are do not close location
            With Collection
                For myIndex As Integer = 0 To .Count - 1
                    With .Item(myIndex)
                        ' A period qualifies only when ticked to close, free of errors, with blank
                        ' GeneratedData and DateClosed still EMPTYDATE, so a ticked period already
                        ' closed on an earlier run is skipped.
                        If (.Close AndAlso Not .PeriodHasErrors) AndAlso (.GeneratedData.Trim = "" AndAlso .DateClosed = EMPTYDATE) Then
                            tmpTable.Rows.Add(New Object() {.InventoryPeriodID.ToString})
                        End If
                    End With
                Next
            End With

            If (tmpTable.Rows.Count > 0) Then 'Only do this is there is anything to process.

                ' Period IDs reach the server through this temporary table; the Finally below
                ' drops it even if the closing call throws.
                MyMain.Presentation.SaveDataToTemp(tmpTable, tmpTable.TableName)

                Dim rpClose As New LSInterface.ReportRequest("Com_InventoryClosing")
                Dim GetDataSet As DataSet
                With rpClose
                    .ProcedureName = "Com_InventoryClosing"
                End With

                GetDataSet = New DataSet
                Try
                    GetDataSet = MyMain.Presentation.GetReport(rpClose)
                Finally
                    MyMain.Presentation.DropTemporaryTable(tmpTable.TableName)
                End Try
            End If

            ' The completion log and message occur even when no period qualified and nothing was
            ' sent.
            LogAction(NS_Utility.Utility.LogActionType.Inventory_CloseInventoryCompleted, "InventoryClose")

            MessageBox.Show("Closing Completed", "Inventory Closing")

        End If


    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click

        Me.Cursor = Cursors.WaitCursor

        Dim myNow As DateTime = Now

        RunInventoryClose()

        Dim myRIS As String = ""
        If cboRIS.Text IsNot Nothing Then myRIS = cboRIS.Text
        With Collection
            .Errors = Errors
            ' ImportedData is reset before FindData reloads the collection with the current RIS
            ' value.
            .ProcessData.ImportedData = False
            .FindData("", Now, "", "", 0, 0, 0, 0, 0, myRIS, Now, Now, 0, "", "Y", "", "", 0, 0, 0, "username", "N")

            .Refresh(False)
        End With

        InventoryReportDate.Rebind()
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click

        Me.Close()

    End Sub

    Private Sub InventoryCloseForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.MinimumSize = New System.Drawing.Size(476, 324)

        Me.HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpKeyword(Me, "Inventory Close Form")

    End Sub

    Protected Overridable Sub InitGrid()

        'This method gets called when it comes to bind the grid. 
        'This is also a required method, as it gives to opportunity to set different collections 
        'that only belongs to this control but NOT to the cntlGrid object.

        Dim tmpRIS As RalraLor.RIS.Collection

        With Collection
            .Errors = Errors
            .Refresh()

            ' Builds the title from ObjectName: for "A.B.Collection", Replace gives "A.B", the
            ' first "." is at index 1, Substring(2) gives "B", and the title is "Bs".
            Me.Text = .ObjectName.Replace(".Collection", "").Substring(.ObjectName.IndexOf(".") + 1) & "s"
        End With

        With Me.InventoryReportDate
            .MyCollection = Collection
            ' ForcedType is read from a fresh Obj instance rather than from the collection's
            ' contents.
            .ForcedType = New TalviTra.Inventory.InventoryClose.Obj().GetType
            .Errors = Errors
            .GridName = "InventoryClose"
            .FormName = "InventoryClose"
            .InitGrid(NS_Utility.Utility.APPLICATIONNAME)
        End With

        tmpRIS = New RalraLor.RIS.Collection
        tmpRIS.Refresh()
        With cboRIS
            ' The null entry lets the user choose no RIS, which the handlers pass on as an empty
            ' string.
            .AddNullEntry = True
            .InitializeCombo(NS_Utility.Utility.APPLICATIONNAME, tmpRIS, "RIS")
        End With

    End Sub
End Class
