Imports NS_Utility.Utility

''' <summary>
''' SAMS Transaction Historical screen (TRANSHIST): lists the transactions already moved to historical
''' (SAMS_Get_TransactionHistoricalData, chosen by NSDataLogic from this form's name); Export XML
''' writes the selected series to an XML file again (NS_Transaction.Export).
''' </summary>
Public Class SAMSTransactionHistoricalForm

    ''' <summary>
    ''' Own key, so layouts, size and location are stored apart from the export screen's even though
    ''' the grid names are the same.
    ''' </summary>
    Private Const FORMNAME As String = "SAMSTransactionHistoricalForm"
    ''' <summary>
    ''' Holds the historical transfers in the same TransactionErrorFree item type the export screen
    ''' uses.
    ''' </summary>
    Private mvarCollection As NS_Transaction.Transaction.TransactionErrorFree.Collection
    Private mvarErrors As TelmeNo.Errors.Collection
    Private mvarAppPath As String

    ''' <summary>
    ''' Used on its own only by mdiMain's grid reset, which needs resetGridDefaults.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' CType throws InvalidCastException for any other collection type; a Nothing argument stays
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByVal Collection As NS_Base.NSBase.NSBaseCollection, ByVal AppPath As String, ByVal Errors As TelmeNo.Errors.Collection)
        Me.New()
        Me.Collection = CType(Collection, NS_Transaction.Transaction.TransactionErrorFree.Collection)
        Me.Errors = Errors
        Me.AppPath = AppPath
        ' InitGrid binds the grids to Collection and Errors, so both are set first.
        Call InitGrid()
    End Sub

    Private Property Collection() As NS_Transaction.Transaction.TransactionErrorFree.Collection
        Get
            Return mvarCollection
        End Get
        Set(ByVal Value As NS_Transaction.Transaction.TransactionErrorFree.Collection)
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

    Private Property AppPath() As String
        Get
            Return mvarAppPath
        End Get
        Set(ByVal Value As String)
            mvarAppPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Same layout as the export screen: parent grid with grdHeader as child "TransactionHeaders",
    ''' then two RIS combos each with its own list; runs once per constructed form.
    ''' </summary>
    Protected Sub InitGrid()
        With grdData
            .MyCollection = Collection
            .Errors = Errors
            .FormName = FORMNAME
            .GridName = "TransactionErrorFree"
            .InitGrid(APPLICATIONNAME)
            .ChildGrids.Add("TransactionHeaders", grdHeader)
        End With
        With grdHeader
            ' The header grid starts on its own empty collection.
            .MyCollection = New NS_Transaction.Transaction.Header.Collection
            .Errors = Errors
            .FormName = FORMNAME
            .GridName = "TransactionHeader"
            .InitGrid(APPLICATIONNAME)
        End With

        Dim ShipperRISList As New RalraLor.RIS.Collection
        ShipperRISList.Refresh()
        Dim ReceiverRISList As New RalraLor.RIS.Collection
        ReceiverRISList.Refresh()
        With cboShipperRIS
            .AddNullEntry = True
            .InitializeCombo(APPLICATIONNAME, ShipperRISList, "RIS")
        End With
        With cboReceiverRIS
            .AddNullEntry = True
            .InitializeCombo(APPLICATIONNAME, ReceiverRISList, "RIS")
        End With
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes both grid layouts stored under this form's key; pSaveForm True also saves size and
    ''' location with a Normal state.
    ''' </summary>
    Public Sub resetGridDefaults(Optional ByVal pSaveForm As Boolean = False)
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, FORMNAME, "TransactionErrorFree")
        DrataNix.UserPreferences.DeleteGridPreferences(APPLICATIONNAME, FORMNAME, "TransactionHeader")
        If pSaveForm Then DrataNix.UserPreferences.SaveFormPreferences(APPLICATIONNAME, FORMNAME, Me.Size, Me.Location, FormWindowState.Normal)
    End Sub

    ''' <summary>
    ''' Same filters as the export screen's search (shipper, receiver, transfer number and fiscal
    ''' year), here returning the historical list.
    ''' </summary>
    Private Sub LoadClick()
        Me.Cursor = Cursors.WaitCursor
        Collection.Clear()
        With Collection
            ' A blank or non-numeric fiscal year is sent as 0, which means any year.
            Dim FiscalYear As Integer
            ' As on the export screen, " 2015 " parses to 2015 and "FY15" leaves 0.
            Integer.TryParse(txtFiscalYear.Text, FiscalYear)
            .FindData("", Now, "", "", cboShipperRIS.Text, cboReceiverRIS.Text, Now, Now, 0, "", "", "", "", txtTransferNumber.Text, FiscalYear, 0, GalnoNix.Utility.USERNAME, "N")
            .Refresh(False)
        End With
        grdData.Rebind()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Only exports: no option boxes, no LogAction entries, nothing moved or reloaded.
    ''' </summary>
    Private Sub ExecuteClick()
        Dim Selected As NS_Transaction.Transaction.TransactionErrorFree.Collection = CType(grdData.SelectedItems, NS_Transaction.Transaction.TransactionErrorFree.Collection)
        If Selected.Count = 0 Then
            MsgBox("One or more transfers must be selected")
            Exit Sub
        End If
        ' The Boolean result is ignored: a cancel ends the click with no message, a failure after
        ' its own message.
        ExportXML(Selected)
    End Sub

    ''' <summary>
    ''' False on a cancelled dialog or a failed ExportToXML, True only after a reported success.
    ''' </summary>
    Private Function ExportXML(ByVal Selected As NS_Transaction.Transaction.TransactionErrorFree.Collection) As Boolean
        Dim FileName As String = GetXMLFilename(MyMain.Presentation, "741")
        If String.IsNullOrEmpty(FileName) Then Return False
        ' Export writes the items whose Tag is set: here every selected series.
        For i As Integer = 0 To Selected.Count - 1
            Selected.Item(i).Tag = True
        Next
        Dim WriteXML As New NS_Transaction.Export
        ' The selected collection itself is written; no temp table or query is involved for
        ' transactions.
        If WriteXML.ExportToXML(FileName, Selected) Then
            MessageBox.Show("Export to " & FileName & " Successful")
            Return True
        End If
        MessageBox.Show("Export to " & FileName & " Failed")
        Return False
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

    Private Sub SAMSTransactionHistoricalForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseForm(e, grdData)
    End Sub

    Private Sub SAMSTransactionHistoricalForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Preferences and help are set up only at run time, not when the designer hosts the form.
        If Not DesignMode Then
            DrataNix.UserPreferences.GetFormPreferences(APPLICATIONNAME, FORMNAME, Me.Size, Me.Location, Me.WindowState)
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
            HelpProvider1.SetHelpKeyword(Me, "Transaction Historical Form")
        End If
    End Sub

End Class
