' Lets the user pick report type 207, 288 or 2588, fill the shipper, receiver and transfer lists
' for that type, and load or find matching rows into an editable grid that can be saved or have
' rows deleted. The constructor binds the passed collection and error list to the grid, and
' InitGrid fetches one filter dataset that every later type change reads from. Load and Find Data
' each replace GridDS, number its rows, reset their change state and rebind the collection and
' grid. Save turns some edited rows into inserts, saves GridDS, then reloads from the store.
Imports LSInterface
Imports NS_Utility.Utility
Public Class IAEAExclusionForm
    Inherits NS_TemplateForm

    Private mvarCollection As NS_IAEA.IAEA.Exclusion.Collection
    Private mvarErrors As TelmeNo.Errors.Collection
    Private request As ReportRequest
    Private DS As NS_DataLogic.NSDataLogic

    Private Property Collection() As NS_IAEA.IAEA.Exclusion.Collection
        Get
            Return mvarCollection
        End Get
        Set(ByVal value As NS_IAEA.IAEA.Exclusion.Collection)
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
    Public Sub New(ByVal Collection As NS_Base.NSBase.NSBaseCollection, ByVal Errors As TelmeNo.Errors.Collection)
        ' Runs the parameterless constructor first, before the collection, errors and grid setup
        ' below.
        MyClass.New()
        ' The base collection is narrowed implicitly to the exclusion collection type, so an
        ' object of another type fails here with an invalid cast.
        Me.Collection = Collection
        Me.Errors = Errors
        InitGrid()
        Me.HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpKeyword(Me, "IAEA Exclude IAEA 207/288/2588 Record Form")
    End Sub

    Protected Sub InitGrid()
        cbo_IAEAType.Items.Add("207")
        cbo_IAEAType.Items.Add("288")
        cbo_IAEAType.Items.Add("2588")
        ' Loaded once per form; each type change only reads these tables and makes no new request.
        request = New ReportRequest("get_IAEAExclusionFormLoad")
        FilterDS = mdiMain.Presentation.GetReport(request)
        ' get the data

        ' assign the errors to the collection
        ' initialize the grid
        With Collection
            .Errors = Errors                                        'Set Up Collection
        End With
        With grdIAEAExclusion
            .MyCollection = Collection
            .Errors = Errors
            .FormName = "IAEAExclusionForm"
            .GridName = "IAEAExclusion"
            .InitGrid(APPLICATIONNAME)
        End With
    End Sub
    ''' <summary>
    ''' Clearing first keeps a type switch from appending to the old lists. Only the first column of
    ''' each row is used. For example, "207" reads tables 0, 1 and 2 into shipper, receiver and
    ''' transfer, while "288" and "2588" both read tables 3, 4 and 5.
    ''' </summary>
    Private Sub cbo_IAEAType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_IAEAType.SelectedIndexChanged
        Dim drow As DataRow
        cboReceiver.Items.Clear()
        CboShipper.Items.Clear()
        cboTransfer.Items.Clear()
        Select Case cbo_IAEAType.Text
            Case "207"
                For Each drow In FilterDS.Tables(0).Rows
                    CboShipper.Items.Add(drow(0).ToString)
                Next
                For Each drow In FilterDS.Tables(1).Rows
                    cboReceiver.Items.Add(drow(0).ToString)
                Next
                For Each drow In FilterDS.Tables(2).Rows
                    cboTransfer.Items.Add(drow(0).ToString)
                Next
            Case "288"
                For Each drow In FilterDS.Tables(3).Rows
                    CboShipper.Items.Add(drow(0).ToString)
                Next
                For Each drow In FilterDS.Tables(4).Rows
                    cboReceiver.Items.Add(drow(0).ToString)
                Next

                For Each drow In FilterDS.Tables(5).Rows
                    cboTransfer.Items.Add(drow(0).ToString)
                Next
            Case "2588"
                For Each drow In FilterDS.Tables(3).Rows
                    CboShipper.Items.Add(drow(0).ToString)
                Next
                For Each drow In FilterDS.Tables(4).Rows
                    cboReceiver.Items.Add(drow(0).ToString)
                Next

                For Each drow In FilterDS.Tables(5).Rows
                    cboTransfer.Items.Add(drow(0).ToString)
                Next
        End Select
    End Sub
    Private ReportType As String
    Private ShipperRIS As String
    Private ReceiverRIS As String
    Private TransferNumber As String
    Private mdiMainForm As mdiMain
    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        ' Only the type is required; empty shipper, receiver or transfer values are passed on as
        ' they are.
        If cbo_IAEAType.Text.Length = 0 Then
            MsgBox("ERROR:" & vbCrLf & "You Must Select A Report Type")
            Exit Sub
        End If
        ReportType = cbo_IAEAType.Text

        ShipperRIS = CboShipper.Text
        ReceiverRIS = cboReceiver.Text
        TransferNumber = cboTransfer.Text

        LoadIAEAExclusionGrid()
        Exit Sub
    End Sub
   
    Private Sub btnExclude_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If GridDS Is Nothing Then Exit Sub
        LogAction(LogActionType.Save, "")

        ' Only rows the user edited since the last AcceptChanges are picked, so untouched rows are
        ' skipped.
        For Each row As DataRow In GridDS.Tables(0).Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent)
            ' A modified row with a negative ID is reset and re-marked as added, so SaveDataSet
            ' treats it as an insert, not an update. CInt needs a non-null ID on every modified
            ' row.
            If row.RowState = DataRowState.Modified And CInt(row.Item("IAEAExclusionID")) < 0 Then
                row.AcceptChanges()
                row.SetAdded()
            End If
        Next
        Me.MyMain.Presentation.SaveDataSet(GridDS)
        ' Reloading replaces GridDS, so the grid shows the stored state after the save.
        LoadIAEAExclusionGrid()
        LogAction(LogActionType.Exit, "")
    End Sub
    Private FilterDS As DataSet
    Private GridDS As DataSet
    Private Sub LoadIAEAExclusionGrid()
        Dim rowIndex = 0
        request = New ReportRequest("Get_IAEAExclusionGridLoad")
        request.ProcedureName = "Get_IAEAExclusionGridLoad"
        request.Parameters.Add("ReportType", cbo_IAEAType.Text)
        request.Parameters.Add("ShipperRIS", CboShipper.Text)
        request.Parameters.Add("ReceiverRIS", cboReceiver.Text)
        ' Transfer numbers are zero-padded to eight characters, e.g. "123" becomes "00000123". An
        ' empty value stays empty rather than becoming "00000000".
        request.Parameters.Add("TransferNumber", CStr(IIf(cboTransfer.Text.Length > 0, cboTransfer.Text.PadLeft(8, "0"c), cboTransfer.Text)))

        GridDS = Me.MyMain.Presentation.GetReport(request)
        GridDS.Tables(0).TableName = "IAEAExclusion"
        SetExtendedProperties(GridDS.Tables(0))
        ' TableIndex counts 0, 1, 2 in row order. AcceptChanges after each assignment stops that
        ' write from marking the row Modified, which would otherwise make Save treat every row as
        ' edited.
        For Each row As DataRow In GridDS.Tables(0).Rows
            row.Item("TableIndex") = rowIndex
            rowIndex = rowIndex + 1
            row.AcceptChanges()
        Next

        ' Clearing before AssignDataSet drops the rows of the previous load.
        Collection.Clear()
        Collection.AssignDataSet(GridDS)
        With grdIAEAExclusion
            .MyCollection = Collection
            .Errors = Errors
            .FormName = "IAEAExclusionForm"
            .GridName = "IAEAExclusion"
            .InitGrid(APPLICATIONNAME)
        End With

        Collection.Refresh(False)
        grdIAEAExclusion.Rebind()
    End Sub

    Private Sub IAEAExclusionForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Keeps the grid 32 pixels narrower than the form at every resize.
        grdIAEAExclusion.Width = Me.Width - 32
    End Sub

    Private Sub btnFindData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindData.Click
        Dim rowIndex = 0
        Dim dt As DataTable
        ' All three values are needed here, unlike Load, so the transfer number is always padded
        ' below.
        If String.IsNullOrEmpty(CboShipper.Text) Or String.IsNullOrEmpty(cboReceiver.Text) Or String.IsNullOrEmpty(cboTransfer.Text) Then
            MsgBox("You must enter ShipperRIS, ReceiverRIS and TransferNumber in order to find data.")
            Exit Sub
        End If
        request = New ReportRequest("Get_IAEAExclusionData")
        request.ProcedureName = "Get_IAEAExclusionData"
        request.Parameters.Add("ReportType", cbo_IAEAType.Text)
        request.Parameters.Add("ShipperRIS", CboShipper.Text)
        request.Parameters.Add("ReceiverRIS", cboReceiver.Text)
        request.Parameters.Add("TransferNumber", cboTransfer.Text.PadLeft(8, "0"c))

        GridDS = Me.MyMain.Presentation.GetReport(request)
        GridDS.Tables(0).TableName = "IAEAExclusion"
        dt = GridDS.Tables(0)
        SetExtendedProperties(dt)
        GridDS.Tables(0).ExtendedProperties.Item(0) = "IAEAExclusionID"
        For Each row As DataRow In GridDS.Tables(0).Rows
            row.Item("TableIndex") = rowIndex
            rowIndex = rowIndex + 1
            row.AcceptChanges()
        Next

        Collection.Clear()
        Collection.AssignDataSet(GridDS)
        With grdIAEAExclusion
            .MyCollection = Collection
            .Errors = Errors
            .FormName = "IAEAExclusionForm"
            .GridName = "IAEAExclusion"
            .InitGrid(APPLICATIONNAME)
        End With

        Collection.Refresh(False)
        grdIAEAExclusion.Rebind()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Matching is case-insensitive through ToUpper; any other table name leaves the table
    ''' unchanged. Item(0) writes the key column name under the integer key 0 of the table's
    ''' ExtendedProperties.
    ''' </summary>
    Private Sub SetExtendedProperties(ByRef TempTable As DataTable)
        ' get the table name and standardize
        Dim TableName As String = TempTable.TableName.ToUpper
        Select Case TableName
            Case "IAEAEXCLUSION"
                TempTable.ExtendedProperties.Item(0) = "IAEAExclusionID"
        End Select
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Removal is left to the grid's own method. This form does no deleting of its own.
        grdIAEAExclusion.DeleteSelectedRows()
    End Sub
End Class
