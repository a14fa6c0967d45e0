''' <summary>
''' Windows form that lets a user pick an IAEA report type (207, 288 or 2588), narrow it by RIS,
''' shipper, receiver and transfer number, load matching exclusion rows into an editable grid and
''' save them back. At construction a lookup report fills FilterDS with filter values, and choosing
''' a type copies one group of three tables into the shipper, receiver and transfer lists. Load and
''' Find each run a report into GridDS, rename and number its first table, and hand it to the shared
''' Collection that the grid is bound to. Save turns edited rows with negative IDs into inserts,
''' saves GridDS through the presentation layer, then reloads the grid. The constructor must set
''' Collection and Errors before InitGrid, which binds the grid to them.
''' </summary>
Public Class IAEA2015ExclusionForm
    Inherits MELBERIA.NS_TemplateForm

    Dim mvarCollection As NS_IAEA.IAEA.Exclusion2015.Collection
    ''' <summary>
    ''' Collection the grid is bound to; each load clears it and assigns the newest GridDS, so it
    ''' always reflects the last query.
    ''' </summary>
    Private Property Collection() As NS_IAEA.IAEA.Exclusion2015.Collection
        Get
            Collection = mvarCollection
        End Get
        Set(ByVal Value As NS_IAEA.IAEA.Exclusion2015.Collection)
            mvarCollection = Value
        End Set
    End Property

    Dim mvarErrors As TelmeNo.Errors.Collection
    ''' <summary>
    ''' Same error collection is handed to Collection and to the grid, so all three report into one
    ''' place.
    ''' </summary>
    Private Property Errors() As TelmeNo.Errors.Collection
        Get
            Errors = mvarErrors
        End Get
        Set(ByVal Value As TelmeNo.Errors.Collection)
            mvarErrors = Value
        End Set
    End Property
    ''' <summary>
    ''' Replaced by a new request for every query, so parameters from an earlier query never carry
    ''' over.
    ''' </summary>
    Dim reportRequest As LSInterface.ReportRequest
    Dim FilterDS As DataSet
    Dim GridDS As DataSet
    ''' <summary>
    ''' These four are set by the Load button only; LoadIAEAExclusionGrid reads the combo texts
    ''' directly rather than these fields.
    ''' </summary>
    Dim ReportType As String
    Dim ShipperRIS As String
    Dim ReceiverRIS As String
    Dim TransferNumber As String
    Dim mainForm As mdiMain
    Dim DS As NS_DataLogic.NSDataLogic


    Public Sub New(ByVal Collection As NS_Base.NSBase.NSBaseCollection, ByVal Errors As TelmeNo.Errors.Collection)

        ' Runs the parameterless constructor first so the designer controls exist before they are
        ' filled below.
        Me.New()
        Me.Collection = Collection
        Me.Errors = Errors

        ' Must follow the two assignments above, since InitGrid passes Collection and Errors to
        ' the grid.
        InitGrid()

        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        HelpProvider1.SetHelpKeyword(Me, "IAEA Exclude IAEA 207/288/2588 Record Form")

        Dim cboRISCollection As New RalraLor.RIS.Collection
        cboRISCollection.Refresh()
        With Me.cboRIS
            ' A null entry lets the user leave the RIS filter blank, which reaches the queries as
            ' an empty IAEARIS parameter.
            .AddNullEntry = True
            .InitializeCombo(NS_Utility.Utility.APPLICATIONNAME, cboRISCollection, "RIS")
        End With

    End Sub
    Protected Sub InitGrid()
        Me.cbo_IAEAType.Items.Add("207")
        Me.cbo_IAEAType.Items.Add("288")
        Me.cbo_IAEAType.Items.Add("2588")
        Me.reportRequest = New LSInterface.ReportRequest("get_IAEA2015ExclusionFormLoad")
        ' FilterDS must hold at least six tables, since the type selection indexes tables 0
        ' through 5.
        Me.FilterDS = mdiMain.Presentation.GetReport(Me.reportRequest)

        With Me.Collection
            .Errors = Errors

        End With

        With grdIAEAExclusion
            .MyCollection = Collection

            .Errors = Errors
            .FormName = "IAEA2015ExclusionForm"
            .GridName = "IAEA2015Exclusion"
            .InitGrid(NS_Utility.Utility.APPLICATIONNAME)
        End With

    End Sub

    Private Sub cbo_IAEAType_SelectedIndexChanged(ByVal sender As System.Object, _
                                                  ByVal e As System.EventArgs) _
                                                  Handles cbo_IAEAType.SelectedIndexChanged
        Dim myDR As DataRow
        Dim myDR2 As DataRow
        Dim myDR3 As DataRow
        Me.cboReceiver.Items.Clear()
        Me.CboShipper.Items.Clear()
        Me.cboTransfer.Items.Clear()
        ' Type 207 reads tables 0-2; 288 and 2588 share tables 3-5. Each table gives shipper,
        ' receiver and transfer values in that order, taken from the first column of each row. Any
        ' other text leaves all three lists empty.
        Select Case cbo_IAEAType.Text
            Case "207"
                For Each myDR In FilterDS.Tables(0).Rows
                    Me.CboShipper.Items.Add(myDR(0).ToString)
                Next
                For Each myDR2 In FilterDS.Tables(1).Rows
                    Me.cboReceiver.Items.Add(myDR2(0).ToString)
                Next
                For Each myDR3 In FilterDS.Tables(2).Rows
                    Me.cboTransfer.Items.Add(myDR3(0).ToString)
                Next
            Case "288"

                For Each myDR In FilterDS.Tables(3).Rows
                    Me.CboShipper.Items.Add(myDR(0).ToString)
                Next
                For Each myDR2 In FilterDS.Tables(4).Rows
                    Me.cboReceiver.Items.Add(myDR2(0).ToString)
                Next
                For Each myDR3 In FilterDS.Tables(5).Rows
                    Me.cboTransfer.Items.Add(myDR3(0).ToString)
                Next

            Case "2588"
                For Each myDR In FilterDS.Tables(3).Rows
                    Me.CboShipper.Items.Add(myDR(0).ToString)
                Next
                For Each myDR2 In FilterDS.Tables(4).Rows
                    Me.cboReceiver.Items.Add(myDR2(0).ToString)
                Next
                For Each myDR3 In FilterDS.Tables(5).Rows
                    Me.cboTransfer.Items.Add(myDR3(0).ToString)
                Next
        End Select

    End Sub
    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
        If Me.cbo_IAEAType.Text.Length = 0 Then
            MsgBox("ERROR:" & vbCrLf & _
                   "You Must Select A Report Type")
        Else
            Me.ReportType = Me.cbo_IAEAType.Text
            Me.ShipperRIS = Me.CboShipper.Text
            Me.ReceiverRIS = Me.cboReceiver.Text
            Me.TransferNumber = Me.cboTransfer.Text
            LoadIAEAExclusionGrid()
        End If
    End Sub
    Private Sub btnExclude_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim myDR As DataRow
        ' Nothing to save until Load or Find has produced GridDS.
        If Me.GridDS Is Nothing Then Exit Sub
        LogAction(NS_Utility.Utility.LogActionType.MODIFY, "")
        ' Select returns an array, so changing row states inside the loop does not disturb the
        ' iteration.
        For Each myDR In Me.GridDS.Tables(0).Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent)
            ' A negative IAEAExclusionID marks a row with no stored record yet; AcceptChanges then
            ' SetAdded turns the edit into an insert instead of an update of a row that does not
            ' exist.
            If myDR.RowState = DataRowState.Modified _
              And CInt(myDR("IAEAExclusionID")) < 0 Then
                myDR.AcceptChanges()
                myDR.SetAdded()
            End If
        Next
        MyMain.Presentation.SaveDataSet(Me.GridDS)
        ' Reloading after the save picks up the stored keys and clears the saved row states.
        LoadIAEAExclusionGrid()
        Me.LogAction(NS_Utility.Utility.LogActionType.SAVE, "")
    End Sub
    Private Sub LoadIAEAExclusionGrid()
        Dim myRow As DataRow
        Dim i As Integer = 0
        Me.reportRequest = New LSInterface.ReportRequest("Get_IAEA2015ExclusionGridLoad")
        reportRequest.ProcedureName = "Get_IAEA2015ExclusionGridLoad"

        Me.reportRequest.Parameters.Add("ReportType", Me.cbo_IAEAType.Text)
        Me.reportRequest.Parameters.Add("IAEARIS", Me.cboRIS.Text)
        Me.reportRequest.Parameters.Add("ShipperRIS", Me.CboShipper.Text)
        Me.reportRequest.Parameters.Add("ReceiverRIS", Me.cboReceiver.Text)
        ' A non-empty transfer number is zero-padded to eight characters, e.g. "123" becomes
        ' "00000123"; an empty one is passed unchanged so the filter stays blank.
        Me.reportRequest.Parameters.Add("TransferNumber", CStr(IIf(Me.cboTransfer.Text.Length > 0, Me.cboTransfer.Text.PadLeft(8, "0"c), Me.cboTransfer.Text)))
        Me.GridDS = MyMain.Presentation.GetReport(Me.reportRequest)
        ' The rename is needed for SetExtendedProperties to match this table and for it to line up
        ' with the grid's name.
        Me.GridDS.Tables(0).TableName = "IAEA2015Exclusion"
        SetExtendedProperties(Me.GridDS.Tables(0))
        ' TableIndex numbers rows 0, 1, 2...; AcceptChanges after each write keeps this numbering
        ' from marking every row Modified, which would otherwise make Save resend all of them.
        For Each myRow In Me.GridDS.Tables(0).Rows
            myRow("TableIndex") = i
            i = i + 1
            myRow.AcceptChanges()
        Next
        Me.Collection.Clear()
        Me.Collection.AssignDataSet(Me.GridDS)


        Me.grdIAEAExclusion.MyCollection = Me.Collection
        Me.grdIAEAExclusion.Errors = Me.Errors
        Me.grdIAEAExclusion.FormName = "IAEA2015ExclusionForm"
        Me.grdIAEAExclusion.GridName = "IAEA2015Exclusion"
        Me.grdIAEAExclusion.InitGrid(NS_Utility.Utility.APPLICATIONNAME)

        ' Refresh and Rebind run after the grid is reinitialised so it shows the new rows.
        Me.Collection.Refresh(False)
        Me.grdIAEAExclusion.Rebind()
    End Sub


    Private Sub IAEAExclusionForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps the grid 32 pixels narrower than the form as it resizes.
        Me.grdIAEAExclusion.Width = Me.Width - 32
    End Sub

    Private Sub btnFindData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindData.Click
        Dim myRow As DataRow
        Dim myTable As DataTable
        Dim i As Integer = 0
        ' Unlike Load, report type is not checked here, but all three transfer filters must be
        ' filled.
        If (String.IsNullOrEmpty(Me.CboShipper.Text) Or String.IsNullOrEmpty(cboReceiver.Text) _
            Or String.IsNullOrEmpty(Me.cboTransfer.Text)) Then
            MsgBox("You must enter ShipperRIS, ReceiverRIS and TransferNumber in order to find data.")
        Else

            Me.reportRequest = New LSInterface.ReportRequest("Get_IAEA2015ExclusionData")
            Me.reportRequest.ProcedureName = "Get_IAEA2015ExclusionData"
            Me.reportRequest.Parameters.Add("ReportType", Me.cbo_IAEAType.Text)
            Me.reportRequest.Parameters.Add("IAEARIS", Me.cboRIS.Text)

            Me.reportRequest.Parameters.Add("ShipperRIS", Me.CboShipper.Text)
            Me.reportRequest.Parameters.Add("ReceiverRIS", Me.cboReceiver.Text)
            ' Padding is unconditional here because the check above guarantees a non-empty
            ' transfer number.
            Me.reportRequest.Parameters.Add("TransferNumber", Me.cboTransfer.Text.PadLeft(8, "0"c))

            Me.GridDS = MyMain.Presentation.GetReport(Me.reportRequest)
            Me.GridDS.Tables(0).TableName = "IAEA2015Exclusion"
            myTable = Me.GridDS.Tables(0)
            SetExtendedProperties(myTable)
            Me.GridDS.Tables(0).ExtendedProperties.Item(0) = "IAEAExclusionID"
            For Each myRow In Me.GridDS.Tables(0).Rows

                myRow("TableIndex") = i
                i += 1
                myRow.AcceptChanges()
            Next
            Me.Collection.Clear()
            Me.Collection.AssignDataSet(Me.GridDS)
            With Me.grdIAEAExclusion
                .MyCollection = Me.Collection
                .Errors = Me.Errors
                .FormName = "IAEA2015ExclusionForm"
                .GridName = "IAEA2015Exclusion"
                .InitGrid(NS_Utility.Utility.APPLICATIONNAME)
            End With
            Me.Collection.Refresh(False)
            Me.grdIAEAExclusion.Rebind()
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    Private Sub SetExtendedProperties(ByRef TempTable As DataTable)


        ' Name is compared in upper case, so any casing of the table name matches; other tables
        ' are left unchanged.
        Select Case TempTable.TableName.ToUpper
            Case "IAEA2015EXCLUSION"

                ' Stores the key column name under entry 0 of the table's extended properties.
                TempTable.ExtendedProperties.Item(0) = "IAEAExclusionID"

        End Select

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Deletion is left to the grid; this handler does not call SaveDataSet, so whether the
        ' deletion is stored depends on the grid.
        Me.grdIAEAExclusion.DeleteSelectedRows()
    End Sub
End Class
