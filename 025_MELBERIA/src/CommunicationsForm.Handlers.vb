' Runs the editing screen for a collection of communication headers and the child grids under the
' current header. The constructor takes the header collection and an error collection, and the
' Load event restores the saved window layout before the first LoadClick. LoadClick is the one
' path for loading: it resolves pending changes, logs the search criteria, fills the collection
' through FindData and rebinds the header grid. SaveClick checks for duplicates, writes the data
' set and then reloads through LoadClick. Add and validate raise a flag on the collection's
' ProcessData only while the grid call runs, and every load copies the run number and work date
' into ProcessData.
Imports LSBase
Imports NS_Communications.Communications
Imports NS_Base.NSBase
Imports TelmeNo.Errors
Imports System.Configuration

Partial Public Class CommunicationsForm
    Inherits NS_TemplateForm

    ''' <summary>
    ''' Takes the header collection and error collection the form edits; every click handler below
    ''' reads Collection, so it must be set before the form loads.
    ''' </summary>
    Public Sub New(ByVal Collection As ComHeader.Collection, ByVal Errors As TelmeNo.Errors.Collection)

        ' Call the normal Windows Forms designer code
        Me.New()

        Me.Collection = Collection
        Me.Errors = Errors
        ' Runs after Me.New so the grid built by the designer already exists when its columns are
        ' set up.
        InitGrid() 'Initializes the grid columns.
    End Sub

#Region " Properties "

    Protected Property Collection() As ComHeader.Collection
        Get
            Return mvarCollection
        End Get
        Set(ByVal Value As ComHeader.Collection)
            mvarCollection = Value
        End Set
    End Property

    Protected Property Errors() As TelmeNo.Errors.Collection
        Get
            Return mvarErrors
        End Get
        Set(ByVal Value As TelmeNo.Errors.Collection)
            mvarErrors = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns an empty string here. ValidateClick reads it before validating, so a derived form
    ''' can override it to supply derived grid fields.
    ''' </summary>
    Public Overridable ReadOnly Property DerivedFields() As String
        Get
            'If you want to add a derived field to the grid, code the logic in this overridable function
            Return ""
        End Get
    End Property
#End Region

#Region " Event Methods "

    ''' <summary>
    ''' Sets AddButton to True only for the length of AddDefault, so code that reacts while the grid
    ''' adds its default row can tell the add came from the button.
    ''' </summary>
    Protected Overridable Sub AddClick()
        Collection.ProcessData.AddButton = True

        grdComHeader.AddDefault()

        Collection.ProcessData.AddButton = False
    End Sub

    Private Sub xAddProcessRecord()

    End Sub

    ''' <summary>
    ''' Pastes the items of the header grid's current item collection through PasteHeader, then
    ''' rebinds so the grid shows the pasted headers.
    ''' </summary>
    Protected Overridable Sub CopyHeaderClick()

        Dim copiedCollection As ComHeader.Collection = CType(grdComHeader.CurrentItemCollection, ComHeader.Collection)
        PasteHeader(copiedCollection)

        grdComHeader.Rebind()

    End Sub

    Protected Overridable Sub DeleteClick()

        grdComHeader.DeleteSelectedRows()

    End Sub

    Protected Overridable Sub LoadForm()

        ' Keeps the window from being sized below 780 by 740.
        Me.MinimumSize = New Size(780, 740)

        Dim AppName As String = NS_Utility.Utility.APPLICATIONNAME
        Dim FormId As String = grdComHeader.FormName
        Dim FormSize As Size = Size
        Dim FormLocation As Point = Location
        Dim FormState As FormWindowState = WindowState

        ' The locals start from the form's current size, location and state, and the values read
        ' back after this call are applied below.
        DrataNix.UserPreferences.GetFormPreferences(AppName, FormId, FormSize, FormLocation, FormState)

        ' The window state is applied first, then the location and size.
        WindowState = FormState
        Location = FormLocation
        Size = FormSize

        grdComHeader.FormName = FormId

        ' Loading the form must not advance the run number, so the flag is cleared before the
        ' first load.
        IncrementRunNumber = False

        LoadClick()


    End Sub


    ''' <summary>
    ''' Saves only when there are no duplicates and the save action was logged; after writing, it
    ''' reloads through LoadClick and then logs success.
    ''' </summary>
    Protected Overridable Sub SaveClick()
        If CheckForDuplicates() Then
            Exit Sub
        End If

        ' A False result from LogAction skips the whole save, so nothing is written and nothing is
        ' reloaded.
        If LogAction(NS_Utility.Utility.LogActionType.Save, "CommunicationsEdit") Then
            Dim ssRowIndex As Integer = 0
            Dim ssTableIndex As Integer = 0
            Dim ssSaveSuccessful As Boolean = False

            ' For the three transit match tables, AcceptChanges marks added and modified rows as
            ' unchanged, so their edits no longer count as changes in the data set handed to
            ' SaveDataSet.
            For Each ssTable As DataTable In Collection.Data.Tables
                If ssTable.TableName = "ComTransitMatchMass" OrElse ssTable.TableName = "ComTransitMatchBatch" OrElse _
                   ssTable.TableName = "ComTransitMatchObl" Then
                    ' The filter "1 = 1" matches every row that Select returns, but Select leaves
                    ' out deleted rows, so deletions in these tables stay pending.
                    For Each ssRow As DataRow In ssTable.Select("1 = 1")
                        ssRow.AcceptChanges()
                    Next
                End If
            Next

            MyMain.Presentation.SaveDataSet(Collection.Data)

            ' Reloads after writing. Because the collection is no longer dirty at this point, no
            ' pending-changes prompt appears.
            LoadClick()
            LogAction(NS_Utility.Utility.LogActionType.SaveSuccessful, "CommunicationsEdit")

        End If
    End Sub

    Private Sub RefreshRunNumberWorkDate()
    End Sub

    Private Sub IncrementRunNumberWorkDate()
    End Sub

    Protected Overridable Sub UnDeleteClick()

        grdComHeader.UnDeleteSelectedRows()

    End Sub

    ''' <summary>
    ''' Validates only when the collection holds changes, and raises ValidateButton only for the
    ''' length of the grid's Validate call.
    ''' </summary>
    Protected Overridable Sub ValidateClick()

        IncrementRunNumber = False
        If Collection.Dirty Then
            Collection.ProcessData.ValidateButton = True
            Dim DM As String = DerivedFields.ToString
            ' The form's run number and work date go to the grid's validation.
            grdComHeader.Validate(mvarRunNumber, mvarWorkDate, False) 'False indicates ByRef Active change.
            Collection.ProcessData.ValidateButton = False

        End If

    End Sub

    ''' <summary>
    ''' Before reloading, a dirty collection prompts the user. Save saves first, Ignore drops the
    ''' changes by reloading over them, and Cancel leaves the data as it is.
    ''' </summary>
    Protected Overridable Sub LoadClick()

        If Collection IsNot Nothing Then
            If Collection.Dirty Then
                Dim dlg As New TelmeNo.ChangesPendingForm
                With dlg
                    .ShowDialog(Me)
                    Select Case .Response
                        Case TelmeNo.ChangesPendingForm.UserResponse.Save
                            ' SaveClick ends with its own LoadClick, so after a Save choice the
                            ' data is loaded once there and again when this call carries on. A
                            ' save stopped by the duplicate check or the log leaves the changes
                            ' pending, and they stay on the screen, not reloaded.
                            Me.SaveClick()
                            If Collection.Dirty Then Exit Sub
                        Case TelmeNo.ChangesPendingForm.UserResponse.Ignore
                            ' Keep on loading...
                        Case TelmeNo.ChangesPendingForm.UserResponse.Cancel
                            ' Cancel returns before the cursor changes, so nothing is logged or
                            ' reloaded.
                            Exit Sub
                    End Select

                End With
            End If
        End If

        Me.Cursor = Cursors.WaitCursor

        Dim sLogData As String = ""
        ' A serial number that is not an integer is logged as 0. For example, "42" logs as 42 and
        ' "4x" logs as 0, while FindData still receives the raw text.
        sLogData &= " SerialNumberFrom: " & CInt(IIf(Integer.TryParse(txtSerialNumberFrom.Text, Nothing), txtSerialNumberFrom.Text, 0))
        sLogData &= " SerialNumberTo: " & CInt(IIf(Integer.TryParse(txtSerialNumberTo.Text, Nothing), txtSerialNumberTo.Text, 0))
        sLogData &= " ActivityStartDate: " & cboActivityStartDate.DateSelected
        sLogData &= " ActivityEndDate: " & cboActivityEndDate.DateSelected
        sLogData &= " CaptureStartDate: " & cboCaptureStartDate.DateSelected
        sLogData &= " CaptureEndDate: " & cboCaptureEndDate.DateSelected

        LogAction(NS_Utility.Utility.LogActionType.Load, sLogData, "")

        With Collection
            ' The last argument is "N" here, while btnAdd_Click passes "Y" when it fetches a
            ' single record into an empty collection.
            .FindData("", Now, "", "", txtSerialNumberFrom.Text, txtSerialNumberTo.Text, cboActivityStartDate.DateSelected, _
                         cboActivityEndDate.DateSelected, cboCaptureStartDate.DateSelected, cboCaptureEndDate.DateSelected, GalnoNix.Utility.USERNAME, "N")

            .Refresh(False)
            ' Refresh runs first, then the form's run number and work date are copied into
            ' ProcessData, so every load leaves them matching the form.
            .ProcessData.RunNumber = mvarRunNumber
            .ProcessData.WorkDate = mvarWorkDate
        End With

        grdComHeader.Rebind()

        LogAction(NS_Utility.Utility.LogActionType.LoadSuccessful, "")
        Me.Cursor = Cursors.Default

    End Sub

#End Region

    ''' <summary>
    ''' With no headers loaded, first runs the same search with the single-record flag "Y", without
    ''' the pending-changes prompt or logging, so the new row has a loaded collection to go into.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        If Collection.Count = 0 Then
            'Find 1 record
            Me.Cursor = Cursors.WaitCursor

            With Collection

                .FindData("", Now, "", "", txtSerialNumberFrom.Text, txtSerialNumberTo.Text, cboActivityStartDate.DateSelected, _
                             cboActivityEndDate.DateSelected, cboCaptureStartDate.DateSelected, cboCaptureEndDate.DateSelected, GalnoNix.Utility.USERNAME, "Y")

                .Refresh(False)
                .ProcessData.RunNumber = mvarRunNumber
                .ProcessData.WorkDate = mvarWorkDate
                ' Unlike LoadClick, this path also copies the current process period into
                ' ProcessData.
                .ProcessData.CurrentProcessPeriod = CurrentProcessPeriod

            End With

            grdComHeader.Rebind()
            Me.Cursor = Cursors.Default
        End If
        AddClick()

    End Sub

    Private Sub btnHeaderAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHeaderAdd.Click
        ' The child add buttons do nothing until at least one header is loaded.
        If Collection.Count = 0 Then Exit Sub

        grdComLink741Header.AddDefault()
    End Sub
    Private Sub btnMaterialAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaterialAdd.Click
        If Collection.Count = 0 Then Exit Sub

        grdComLink741Material.AddDefault()
    End Sub
    Private Sub btnObligationAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Collection.Count = 0 Then Exit Sub

        grdComLink741Obligation.AddDefault()
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        DeleteClick()
    End Sub

    Private Sub btnHeaderDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHeaderDelete.Click
        grdComLink741Header.DeleteSelectedRows()
    End Sub
    Private Sub btnMaterialDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaterialDelete.Click
        grdComLink741Material.DeleteSelectedRows()
    End Sub
    Private Sub btnObligationDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnObligationDelete.Click
        grdComLink741Obligation.DeleteSelectedRows()
    End Sub
    Private Sub btnUnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnDelete.Click
        UnDeleteClick()

    End Sub

    Private Sub btnHeaderUnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHeaderUndelete.Click
        grdComLink741Header.UnDeleteSelectedRows()
    End Sub
    Private Sub btnMaterialUnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaterialUnDelete.Click
        grdComLink741Material.UnDeleteSelectedRows()
    End Sub
    Private Sub btnObligationUnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnObligationUnDelete.Click
        grdComLink741Obligation.UnDeleteSelectedRows()
    End Sub
    Private Sub btnCopyHeader_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopy741Header.Click
        ' Copies the 741 header items from the grid's current item collection under every header
        ' that is selected in the grid.
        Dim copiedCollection As ComLink741Header.Collection = CType(grdComLink741Header.CurrentItemCollection, ComLink741Header.Collection)

        Dim CollectionIndex As Integer = 0

        Dim CollCount As Integer = 0

        Dim myCollection As ComLink741Header.Collection

        'Go to the grid itself to get the list of selected rows. The collection passed in might be from
        'another grid, or it might contain a blank grid row as the result of the grid add row process.
        myCollection = grdComLink741Header.SelectedItems
        ' The loop runs from 0 to MyCount - 1, so an empty selection pastes nothing.
        For CollCount = 0 To myCollection.MyCount - 1 'MyCount IS the number of items in myCollection.
            Dim CollSourceHeaderId As Integer = myCollection(CollCount).HeaderId
            ' Looks up the selected header's HeaderId in the ComHeader table and reads its
            ' TableIndex. For example, HeaderId 57 on a row whose TableIndex is 3 pastes into
            ' Collection(3). If no row has that HeaderId, indexing the empty result with (0)
            ' throws.
            Dim CollSourceCollectionIndex As Integer = Convert.ToInt32(Collection.Data.Tables("ComHeader").Select( _
                                                "HeaderId = " & CollSourceHeaderId.ToString)(0)("TableIndex"))
            Dim OriginalRowFilter As String = Collection.Data.Tables("ComHeader").DefaultView.RowFilter
            ' Clears the header filter before the index is used to reach the header.
            Collection.Filter("")
            Dim sourceCollectionDestination As ComLink741Header.Collection
            sourceCollectionDestination = Collection(CollSourceCollectionIndex).ComLink741Headers
            ' The paste receives the copied items, the target header's id and its index in the
            ' collection.
            PasteComLink741Header(copiedCollection, CollSourceHeaderId, CollSourceCollectionIndex)
        Next
        grdComLink741Header.Rebind()

    End Sub


    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LoadClick()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        LoadClick()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveClick()
    End Sub


    Private Sub btnValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnValidate.Click
        ValidateClick()
    End Sub

    Private Sub btnBatchAddClick() Handles btnBatchAdd.Click
        grdComBatch.AddDefault()
    End Sub
    Private Sub btnBatchDeleteClick() Handles btnBatchDelete.Click
        grdComBatch.DeleteSelectedRows()
    End Sub
    Private Sub btnBatchUnDeleteClick() Handles btnBatchUndelete.Click
        grdComBatch.UnDeleteSelectedRows()
    End Sub
    Private Sub btnComMaterialAddClick() Handles btnComMaterialAdd.Click
        grdComMaterial.AddDefault()
    End Sub
    Private Sub btnComMaterialDeleteClick() Handles btnComMaterialDelete.Click
        grdComMaterial.DeleteSelectedRows()
    End Sub
    Private Sub btnComMaterialUnDeleteClick() Handles btnComMaterialUnDelete.Click
        grdComMaterial.UnDeleteSelectedRows()
    End Sub
    Private Sub btnComLinkComAddClick() Handles btnComLinkComAdd.Click
        grdComLinkCom.AddDefault()
    End Sub
    Private Sub btnComLinkComDeleteClick() Handles btnComLinkComDelete.Click
        grdComLinkCom.DeleteSelectedRows()
    End Sub
    Private Sub btnComLinkComUnDeleteClick() Handles btnComLinkComUnDelete.Click
        grdComLinkCom.UnDeleteSelectedRows()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
    End Sub

    Private Sub btnZProcessCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Casts the batch grid's current item to a Process.Obj, so the current item must be of
        ' that type. The code is set to "Z", and Rebind shows the change.
        CType(grdComBatch.CurrentItem, NS_Transaction.Transaction.Process.Obj).ProcessCode = "Z"
        grdComBatch.Rebind()
    End Sub

    Private Sub btnToggleProcessCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Swaps A and C on the current batch item; any other code is left as it is.
        Select Case CType(grdComBatch.CurrentItem, NS_Transaction.Transaction.Process.Obj).ProcessCode
            Case "Z"
                CType(grdComBatch.CurrentItem, NS_Transaction.Transaction.Process.Obj).ProcessCode = "Z"
            Case "A"
                CType(grdComBatch.CurrentItem, NS_Transaction.Transaction.Process.Obj).ProcessCode = "C"
            Case "C"
                CType(grdComBatch.CurrentItem, NS_Transaction.Transaction.Process.Obj).ProcessCode = "A"
        End Select

        grdComBatch.Rebind()
    End Sub

    Private Sub CommunicationsForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
    End Sub

    Private Sub BaseForm_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        CloseForm(e, grdComHeader)
    End Sub


    Private Sub BaseForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' In the designer, the saved layout and data are not loaded.
        If Not Me.DesignMode Then LoadForm()

        ' Application names other than SAMS and MELBERIA leave HelpNamespace unset, so only the
        ' navigator and keyword are applied.
        If NS_Utility.Utility.APPLICATIONNAME = "SAMS" Then
            HelpProvider1.HelpNamespace = ConfigurationManager.AppSettings("SAMSHelpContextLocation")
        ElseIf NS_Utility.Utility.APPLICATIONNAME = "MELBERIA" Then
            HelpProvider1.HelpNamespace = ConfigurationManager.AppSettings("HelpContextLocation")
        End If

        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)

        HelpProvider1.SetHelpKeyword(Me, "Transaction Edit Form")
    End Sub

    ''' <summary>
    ''' Pads a non-empty value to eight digits with leading zeros; for example, "123" becomes
    ''' "00000123". Values containing "%", empty values and values of eight or more characters are
    ''' left unchanged.
    ''' </summary>
    Private Sub FormatTransferNumber(ByRef txtTransferNumber As String)
        If txtTransferNumber.Length > 0 AndAlso Not txtTransferNumber.Contains("%") Then
            txtTransferNumber = txtTransferNumber.PadLeft(8, "0"c)
        End If
    End Sub

    Private Sub grdHeader_RowChanged() Handles grdComMaterial.RowChanged

    End Sub

End Class
