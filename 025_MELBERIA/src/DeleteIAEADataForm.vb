' Lets a user search IAEA report-number records and delete one of them. The constructor stores a
' shared collection and error list. InitGrid then binds them to the grid and fills the filter
' combo boxes from a three-table report. The Load button copies the filter controls into fields
' and reloads the collection through LoadIAEAReportGrid. The Delete button checks the single
' selected grid row against the collection's loaded rows, allows only the highest ReportNumber per
' RIS and report name, runs the delete procedure and reloads the grid.
Imports NS_IAEA
Imports NS_Utility

Public Class DeleteIAEADataForm
#Region "Properties"
    Private mvarCollection As IAEA.ReportNumber.Collection
    Private mvarErrors As TelmeNo.Errors.Collection
    Private reportRequest As LSInterface.ReportRequest
    Private ds As DataSet
    Private Filter As New Text.StringBuilder(1330)
    ''' <summary>
    ''' Filter values that LoadIAEAReportGrid copies from the form controls and passes to
    ''' FindDistinctData; between loads they keep the last values used, which the reload after a
    ''' delete reuses.
    ''' </summary>
    Private StartDate As Date
    Private EndDate As Date
    Private RIS As String
    Private ReportName As String
    Private ReportNumber As Integer
    Private FromPeriod As Integer
    Private ToPeriod As Integer

    Private Property Collection() As IAEA.ReportNumber.Collection
        Get
            Return mvarCollection
        End Get
        Set(ByVal value As IAEA.ReportNumber.Collection)
            mvarCollection = value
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

#End Region
#Region " Constructors "
    ''' <summary>
    ''' default constructor
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' constructor using existing collection
    ''' </summary>
    ''' <param name="Collection">IAEA.ReportNumber.Collection</param>
    ''' <remarks>
    ''' </remarks>
    Public Sub New(ByVal Collection As NS_Base.NSBase.NSBaseCollection, _
                   ByVal Errors As TelmeNo.Errors.Collection)

        ' Me.New() must run first so the designer-created controls exist before InitGrid fills
        ' them.
        Me.New()
        Me.Collection = Collection
        Me.Errors = Errors
        Me.InitGrid()
    End Sub

#End Region

#Region "Methods"
    Protected Sub InitGrid()
        Me.Cursor = Cursors.WaitCursor
        ' The collection and the grid are given the same error list.
        With Me.Collection
            .Errors = Errors
        End With

        With Me.grdIAEAReportNumber
            .MyCollection = Collection
            .Errors = Errors
            .FormName = "IAEAReportNumber"
            .GridName = "IAEAReportNumber"
            .InitGrid(Utility.APPLICATIONNAME)
        End With
        ' The report returns three tables. Table 0 fills the RIS list, table 1 the report names,
        ' and table 2 both period lists, so From and To offer the same choices.
        reportRequest = New LSInterface.ReportRequest("Get_DeleteIAEAReportData")
        ds = mdiMain.Presentation.GetReport(reportRequest)
        For Each row As DataRow In ds.Tables(0).Rows
            cbo_RIS.Items.Add(row(0).ToString)
        Next
        For Each row As DataRow In ds.Tables(1).Rows
            cbo_ReportName.Items.Add(row(0).ToString)
        Next
        For Each row As DataRow In ds.Tables(2).Rows
            cbo_FromPeriod.Items.Add(row(0).ToString)
            cbo_ToPeriod.Items.Add(row(0).ToString)
        Next
        ' Seeds the number filter with 0, the same value an empty box yields in
        ' LoadIAEAReportGrid.
        txt_ReportNumber.Text = "0"
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btn_Load_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Load.Click
        Filter = New Text.StringBuilder(1330)
        LoadIAEAReportGrid()
    End Sub

    Private Sub btn_Delete_Click(sender As Object, e As EventArgs) Handles btn_Delete.Click
        ' The delete runs only when this log call returns True. A second entry of type Complete is
        ' written after the Select block, whether a record was deleted, rejected or never chosen.
        If Me.LogAction(Utility.LogActionType.Start, "IAEADelete207/288") = True Then
            Dim deleteID As Integer = 0
            Dim deleteReportName As String = ""
            Dim deleteRis As String = ""
            Dim deleteReportNumber As Integer = 0
            Dim latestReportNumber As Integer = 0
            Dim sqlCmd As New SqlClient.SqlCommand
            ' Only a selection of exactly one row reaches the delete; zero or several rows just
            ' show a message.
            Select Case Me.grdIAEAReportNumber.SelectedItems.Count
                Case Is = 0
                    MsgBox("ERROR:" & vbCrLf &
                           "You Must Select A Record To Delete")
                Case Is = 1
                    deleteRis = CType(Me.grdIAEAReportNumber.SelectedItems.GridItem(0), IAEA.ReportNumber.Obj).RIS
                    deleteReportName = CType(Me.grdIAEAReportNumber.SelectedItems.GridItem(0), IAEA.ReportNumber.Obj).ReportName
                    deleteReportNumber = CType(Me.grdIAEAReportNumber.SelectedItems.GridItem(0), IAEA.ReportNumber.Obj).ReportNumber
                    deleteID = CType(Me.grdIAEAReportNumber.SelectedItems.GridItem(0), IAEA.ReportNumber.Obj).IAEAReportNumberID
                    Dim searchedRows() As DataRow
                    ' Apostrophes are doubled so the DataTable filter expression stays valid.
                    ' Sorting descending puts the highest ReportNumber for this RIS and report
                    ' name first.
                    searchedRows = Collection.Data.Tables(1).Select("RIS = '" & Replace(deleteRis, "'", "''") & "' And ReportName = '" & Replace(deleteReportName, "'", "''") & "'", "ReportNumber Desc")
                    Dim I As Integer = 0
                    ' The loop reads only the first row and exits, so latestReportNumber becomes
                    ' the maximum; with no matching rows it stays 0. Example: stored numbers 3, 2,
                    ' 1 give 3, so selecting number 2 is refused.
                    While I < searchedRows.Length
                        Dim curRow As DataRow = searchedRows(I)
                        latestReportNumber = CInt(curRow("ReportNumber"))
                        Exit While
                    End While
                    If deleteReportNumber <> latestReportNumber Then
                        MsgBox("Error:" & vbCrLf & "You May Only Delete The Latest ReportNumber For A RIS")
                    Else
                        sqlCmd.CommandText = "Com_DeleteIAEAData " & deleteID.ToString & ", " &
                                             "'" & Replace(deleteReportName, "'", "''") & "'"
                        mdiMain.Presentation.RunStoredProcedure(sqlCmd)
                        MsgBox("Deleted")
                        ' Reloads with the filter fields saved by the last load, so the grid shows
                        ' the data as it stands after the delete.
                        Call LoadIAEAReportGrid()
                    End If
                Case Else
                    MsgBox("ERROR:" & vbCrLf &
                           "You May Only Delete One Record At A Time")
            End Select
            Call Me.LogAction(Utility.LogActionType.Complete, "IAEADelete207/288")
        End If
    End Sub
    Private Sub LoadIAEAReportGrid()
        Try
            ' An empty box counts as 0. Non-numeric text makes CInt throw InvalidCastException,
            ' which ends the load before any filter field or the grid changes.
            ReportNumber = CInt(IIf(txt_ReportNumber.Text.Length = 0, "0", txt_ReportNumber.Text))
        Catch ex As InvalidCastException
            MsgBox("ERROR:" & vbCrLf & "Report Number Must Be Numeric")
            Exit Sub
        End Try
        ReportName = cbo_ReportName.Text
        RIS = cbo_RIS.Text
        ' An unset picker returns Date.MinValue. It is widened to 1/1/1800 or 12/31/2199 so that
        ' side of the range does not narrow the search.
        If cbo_StartDate.DateSelected.Equals(Date.MinValue) Then
            StartDate = #1/1/1800#
        Else
            StartDate = cbo_StartDate.DateSelected()
        End If
        If cbo_EndDate.DateSelected.Equals(Date.MinValue) Then
            EndDate = #12/31/2199#
        Else
            EndDate = cbo_EndDate.DateSelected()
        End If
        ' Both period boxes are checked before either is converted, so a bad To value leaves
        ' FromPeriod unchanged too. IsNumeric also accepts decimals such as 1.5, which CInt then
        ' rounds to a whole number.
        If (cbo_FromPeriod.Text.Length <> 0 AndAlso Not IsNumeric(cbo_FromPeriod.Text)) OrElse
                (cbo_ToPeriod.Text.Length <> 0 AndAlso Not IsNumeric(cbo_ToPeriod.Text)) Then
            MsgBox("ERROR:" & vbCrLf & "Period Must Be Numeric")
            Exit Sub
        End If
        ' An empty period box becomes 0.
        If (cbo_FromPeriod.Text.Length) = 0 Then
            FromPeriod = 0
        Else
            FromPeriod = CInt(cbo_FromPeriod.Text)
        End If
        If (cbo_ToPeriod.Text.Length) = 0 Then
            ToPeriod = 0
        Else
            ToPeriod = CInt(cbo_ToPeriod.Text)
        End If
        ' Clearing first keeps earlier results from mixing with the new search. Rebind then shows
        ' the refreshed collection in the grid.
        Collection.Clear()
        With Me.Collection
            .FindDistinctData("IAEAReportNumber", "Delete", ReportNumber, 0,
                              ReportName, RIS, StartDate, EndDate, FromPeriod,
                              ToPeriod)
            .Refresh(False)
        End With
        grdIAEAReportNumber.Rebind()
    End Sub

#End Region

    Private Sub DeleteIAEADataForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Keeps the grid 31 pixels narrower than the form as the form is resized.
        Me.grdIAEAReportNumber.Width = Me.Width - 31
    End Sub

    Private Sub grdIAEAReportNumber_Load(sender As Object, e As EventArgs) Handles grdIAEAReportNumber.Load

    End Sub

    Private Sub lbl_ReportName_Click(sender As Object, e As EventArgs) Handles lbl_ReportName.Click

    End Sub
    Private Sub DeleteIAEADataForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Pressing F1 on the form opens the help keyword index at this entry.
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "IAEA Delete IAEA 207/288 Data Form")
    End Sub
End Class
