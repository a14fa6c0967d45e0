' Searches material balance records by RIS, material type and owner code, and shows them in a grid
' that can be filtered, searched in place and exported. The two search buttons read the combo
' boxes and radio buttons. They then call the five-argument PopulateGrid with report type "sum" or
' "details", which runs either the obligation query or the inventory query through LookUp and
' binds the resulting table. DataBindingComplete refreshes the filtered count after each bind, and
' Export writes the rows the grid currently holds to a tab-separated file. The two radio handlers
' keep the pair in step and disable owner code for obligations.
Imports System.Data.SqlClient
Imports System.Text
Imports CALVALIO
Imports NS_Utility.Utility

Public Class MaterialBalanceSearch
    Private adg As New Zuby.ADGV.AdvancedDataGridView

    Private Sub MaterialBalanceSearch_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        dgvMainLookUp.AutoGenerateColumns = True
        cbOwnerCode.DataSource = LookUp.GetOwnerCode
        cbOwnerCode.ValueMember = "Ownercode"
        ' Selects the first owner code, which throws if the lookup returns no rows.
        cbOwnerCode.SelectedIndex = 0

        Dim mattypes As DataTable = LookUp.GetMaterialType
        ' The placeholder row carries an empty key under the label "Select". Setting SelectedValue
        ' to "" below shows it by default, and the search handlers then pass that empty string on
        ' as the material type.
        Dim newRow As DataRow = mattypes.NewRow
        newRow("GenericMaterialType") = ""
        newRow("name") = "Select"

        mattypes.Rows.Add(newRow)

        cbMaterialType.DataSource = mattypes
        cbMaterialType.ValueMember = "GenericMaterialType"
        cbMaterialType.DisplayMember = "name"
        cbMaterialType.SelectedValue = ""
    End Sub

    ''' <summary>
    ''' Binds every row GetAllCodes returns for the given source; unlike the other overload, it
    ''' leaves the count labels and Export untouched.
    ''' </summary>
    Public Sub PopulateGrid(ByVal dataSource As String)
        Dim clsLookup As New LookUp
        Dim bindingSource As New BindingSource
        bindingSource.DataSource = clsLookup.GetAllCodes(dataSource)
        dgvMainLookUp.DataSource = bindingSource
        dgvMainLookUp.SelectionMode = DataGridViewSelectionMode.FullRowSelect
    End Sub

    Public Sub PopulateGrid(ByVal RIS As String, materialType As String, ByVal Ownercode As String, reportType As String, ByVal type As String)
        Dim clsLookup As New LookUp
        Dim bindingSource As New BindingSource
        Dim table As DataTable
        ' "obl" gets a DataTable directly. Any other type runs MBSearch, which must return results
        ' in table 0 and at least one row with lastDate in table 1; an empty table 1 throws, and
        ' the calling button's Catch reports it. The label uses txtRIS rather than the RIS
        ' argument.
        If type = "obl" Then
            table = clsLookup.MBOblSearch(RIS, materialType, Ownercode, reportType)
        Else
            Dim dsResults As DataSet = clsLookup.MBSearch(RIS, materialType, Ownercode, reportType)
            table = dsResults.Tables(0)
            lblLastMB.Text = "Last close date for " + txtRIS.Text.ToUpper + " is: " + dsResults.Tables(1).Rows(0).Item("lastDate").ToString
        End If
        ' When the query returns Nothing, the binding source stays unbound with Count 0, so the
        ' labels keep their old text and Export is not enabled by this search.
        If IsNothing(table) = False Then
            bindingSource.DataSource = table
            dgvMainLookUp.DataSource = bindingSource
            lblTotCount.Text = "TOTAL records found: " + bindingSource.Count.ToString
        End If
        If bindingSource.Count > 0 Then
            btnExport.Enabled = True
        End If
    End Sub

    Private Sub adgSearchToolBar_Search(sender As System.Object, e As Zuby.ADGV.AdvancedDataGridViewSearchToolBarSearchEventArgs)
        Dim startColumn As Integer = 0
        Dim startRow As Integer = 0
        Dim isWrapped As Boolean = True
        If Not e.FromBegin Then
            ' These flags test whether the current cell is in the last column and the last row. A
            ' "find next" then starts one cell to the right, or at column 0 of the next row when
            ' the column is the last one.
            Dim endOfGridReached As Boolean = (dgvMainLookUp.CurrentCell.ColumnIndex + 1) >= dgvMainLookUp.ColumnCount
            Dim endOfGridReachedY As Boolean = (dgvMainLookUp.CurrentCell.RowIndex + 1) >= dgvMainLookUp.RowCount
            ' At the bottom-right cell there is nothing after it, so the search restarts on that
            ' cell itself. Example: in a 3-column, 5-row grid, current cell (row 4, column 2)
            ' gives start (4, 2), while (1, 2) gives start (2, 0).
            If endOfGridReached AndAlso endOfGridReachedY Then
                startColumn = dgvMainLookUp.CurrentCell.ColumnIndex
                startRow = dgvMainLookUp.CurrentCell.RowIndex
            Else
                startColumn = If(endOfGridReached, 0, dgvMainLookUp.CurrentCell.ColumnIndex + 1)
                startRow = dgvMainLookUp.CurrentCell.RowIndex + If(endOfGridReached, 1, 0)
            End If
        End If

        ' A column name of Nothing lets FindCell look in every column.
        Dim output As DataGridViewCell = dgvMainLookUp.FindCell(
            e.ValueToSearch,
            If(e.ColumnToSearch IsNot Nothing, e.ColumnToSearch.Name, Nothing),
            startRow,
            startColumn,
            e.WholeWord,
            e.CaseSensitive)

        ' isWrapped is always True, so a miss from the start point always retries from row 0, column 0.
        ' This makes the search wrap around the grid.
        If output Is Nothing AndAlso isWrapped Then
            output = dgvMainLookUp.FindCell(
            e.ValueToSearch,
            If(e.ColumnToSearch IsNot Nothing, e.ColumnToSearch.Name, Nothing),
            0,
            0,
            e.WholeWord,
            e.CaseSensitive)
        End If
        If output IsNot Nothing Then
            dgvMainLookUp.CurrentCell = output

        End If

    End Sub

    Private Sub dgvMainLookUp_FilterStringChanged(sender As System.Object, e As Zuby.ADGV.AdvancedDataGridView.FilterEventArgs) Handles dgvMainLookUp.FilterStringChanged

    End Sub

    Private Sub dgvMainLookUp_SortStringChanged(sender As System.Object, e As Zuby.ADGV.AdvancedDataGridView.SortEventArgs) Handles dgvMainLookUp.SortStringChanged

    End Sub

    Private Sub btnSumSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSumSearch.Click

        Try
            Dim ownercode As String
            Dim materialType As String
            Dim type As String

            ' SelectedValue being Nothing would throw here, and the Catch below turns that into a
            ' message box. Either branch yields the same string, so an empty key passes through as
            ' "".
            If cbOwnerCode.SelectedValue.ToString.Length > 0 Then
                ownercode = cbOwnerCode.SelectedValue.ToString
            Else
                ownercode = ""
            End If

            If cbMaterialType.SelectedValue.ToString.Length > 0 Then
                materialType = cbMaterialType.SelectedValue.ToString
            Else
                materialType = ""
            End If

            If rbObligations.Checked Then
                type = "obl"
            Else
                type = "inventory"
            End If
            ' The wait cursor is reset on both the success path and the error path.
            Me.Cursor = Cursors.WaitCursor
            PopulateGrid(txtRIS.Text, materialType, ownercode, "sum", type)
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("Error Searching " & ex.Message)
        End Try
    End Sub
    Private Sub btnExport_Click(sender As System.Object, e As System.EventArgs) Handles btnExport.Click
        Try
            Dim loopCounter As Integer 'Defines loopCounter as integer
            Dim theString As String = ""
            Dim detailString As String = ""


            ' The timestamp goes down to seconds, so two exports in the same second produce the
            ' same name, and FileMode.Create below overwrites the first file.
            Dim pathName As String = "MELBERIASearchResults" & DateTime.Now.ToString("MM-dd-yyyy_HHmmss") & ".xls"

            Dim ExcelString As String
            ' The batch report path is joined to the file name with no separator added, so the
            ' parameter value must already end with one.
            ExcelString = GetGlobalParameter(mdiMain.Presentation, "BatchReportPath")

            'This for loop places the column contents/headers in a variable
            'create the header
            For loopCounter = 0 To dgvMainLookUp.Columns.Count - 1
                ' Each header and each cell value is followed by a tab, so every line ends with a
                ' trailing tab before the newline.
                detailString = detailString + dgvMainLookUp.Columns(loopCounter).HeaderText + Chr(9)
            Next
            theString = theString + detailString + vbNewLine

            'This for loop does the detailed data
            For loopCounter = 0 To dgvMainLookUp.RowCount - 1
                'define the string as detailstring
                detailString = ""
                'Loops through and fills columns contents into the detailsting with tabs right then newlines at the end of the columns
                For loopCounter2 As Integer = 0 To dgvMainLookUp.Rows(loopCounter).Cells.Count - 1
                    ' Convert.ToString turns Nothing or DBNull cell values into an empty string,
                    ' which keeps the columns aligned.
                    detailString = detailString + Convert.ToString(dgvMainLookUp.Rows(loopCounter).Cells(loopCounter2).Value) + Chr(9)
                Next

                theString = theString + detailString + vbNewLine
            Next
            'Writes to file
            Dim encoding As System.Text.Encoding = System.Text.Encoding.GetEncoding(1254) 'select encoding
            ' The text is encoded with the code page fetched above. Characters that code page
            ' cannot represent are substituted, not kept.
            Dim byteArray() As Byte = encoding.GetBytes(theString)
            Dim fileStream As New System.IO.FileStream(ExcelString & pathName, System.IO.FileMode.Create)

            Dim binaryWriter As System.IO.BinaryWriter
            binaryWriter = New System.IO.BinaryWriter(fileStream)
            binaryWriter.Write(byteArray, 0, byteArray.Length)
            binaryWriter.Flush()
            binaryWriter.Close()
            fileStream.Close()

            ' The tab-separated file, named .xls, is handed to Internet Explorer by its full path.
            Process.Start("IExplore.exe", ExcelString & pathName)

        Catch ex As Exception
            MsgBox("Error Exporting " & ex.Message)
        End Try
    End Sub

    Private Sub btnFilterClear_Click(sender As System.Object, e As System.EventArgs) Handles btnFilterClear.Click
        dgvMainLookUp.CleanFilterAndSort()
    End Sub

    Private Sub lblInvDateHelp_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblInvDateHelp.LinkClicked
        MessageBox.Show("The ending material balance report will sum up last material balance reported and all transactions greater then the material balance end date, by material type  ")
    End Sub

    ''' <summary>
    ''' Builds the same arguments as the summary search but requests the "details" report.
    ''' </summary>
    Private Sub btnDetails_Click(sender As System.Object, e As System.EventArgs) Handles btnDetails.Click
        Try
            Dim ownercode As String
            Dim materialType As String
            Dim type As String

            If cbOwnerCode.SelectedValue.ToString.Length > 0 Then
                ownercode = cbOwnerCode.SelectedValue.ToString
            Else
                ownercode = ""
            End If

            If cbMaterialType.SelectedValue.ToString.Length > 0 Then
                materialType = cbMaterialType.SelectedValue.ToString
            Else
                materialType = ""
            End If

            If rbObligations.Checked Then
                type = "obl"
            Else
                type = "inventory"
            End If
            Me.Cursor = Cursors.WaitCursor
            PopulateGrid(txtRIS.Text, materialType, ownercode, "details", type)
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("Error Searching " & ex.Message)
        End Try
    End Sub

    Private Sub dgvMainLookUp_DataBindingComplete(sender As System.Object, e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvMainLookUp.DataBindingComplete
        ' RowCount is read after each binding, including rebinding after filter changes, so this
        ' shows how many rows remain visible.
        lblFiltCount.Text = "TOTAL after filters: " + dgvMainLookUp.RowCount.ToString
    End Sub

    Private Sub rbObligations_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbObligations.CheckedChanged
        ' Setting the other button raises its handler, which then sets this button to the value it
        ' already has, so no further event fires. In either branch, owner code stays enabled only
        ' while Inventory is selected.
        If rbObligations.Checked Then
            rbInventory.Checked = False
            cbOwnerCode.Enabled = False
        Else
            rbInventory.Checked = True
            cbOwnerCode.Enabled = True
        End If
    End Sub

    Private Sub rbInventory_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbInventory.CheckedChanged
        ' Mirror of the obligations handler; both must keep the same enable rule for owner code,
        ' or whichever handler runs last wins.
        If rbInventory.Checked Then
            rbObligations.Checked = False
            cbOwnerCode.Enabled = True
        Else
            rbObligations.Checked = True
            cbOwnerCode.Enabled = False
        End If
    End Sub
End Class
