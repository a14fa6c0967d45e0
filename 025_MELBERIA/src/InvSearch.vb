' A search form for inventory records that collects criteria from text boxes, combo boxes and a
' checkbox, passes them to LookUp.InvSearch and binds the returned DataTable into the
' dgvMainLookUp grid. The Load handler fills the owner-code and material-type lists before any
' search runs, and btnSearch_Click checks the date or the last-inventory flag before calling the
' eight-argument PopulateGrid. PopulateGrid sets the total-count label and enables the export
' button. DataBindingComplete keeps a second label in step with the rows left after grid filters.
' Export reads the grid's current rows, not the DataTable, and writes them as tab-separated text.
Imports System.Text
Imports Zuby.ADGV
Imports CALVALIO
Imports CALVALIO.LookUp
Imports NS_Utility

Public Class InvSearch
    Dim adg As New AdvancedDataGridView()

    Private Sub InvSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dgvMainLookUp.AutoGenerateColumns = True

        'Owner Code
        cbOwnerCode.DataSource = LookUp.GetOwnerCode
        cbOwnerCode.ValueMember = "Ownercode"
        ' Preselects the first owner code the lookup returns, so a search always carries an owner
        ' code unless that row's value is empty.
        cbOwnerCode.SelectedIndex = 0

        'Material Type
        Dim dtMaterial As DataTable = LookUp.GetMaterialType
        ' Appends an "All" row whose value is the empty string. Selecting value "" picks it by
        ' default, so a search without a material choice sends "" as the material type.
        Dim materialAll As DataRow = dtMaterial.NewRow()
        materialAll("GenericMaterialType") = ""
        materialAll("name") = "All"
        dtMaterial.Rows.Add(materialAll)
        cbMaterialType.DataSource = dtMaterial
        cbMaterialType.ValueMember = "GenericMaterialType"
        cbMaterialType.DisplayMember = "name"
        cbMaterialType.SelectedValue = ""
    End Sub
    ''' <summary>
    ''' Binds whatever GetAllCodes returns for the given source. Unlike the search overload, it does
    ''' not update the count labels or the export button.
    ''' </summary>
    Sub PopulateGrid(ByVal dataSource As String)
        Dim oLook As New LookUp
        Dim bindingSrc As New BindingSource

        bindingSrc.DataSource = oLook.GetAllCodes(dataSource)
        dgvMainLookUp.DataSource = bindingSrc
        dgvMainLookUp.SelectionMode = DataGridViewSelectionMode.FullRowSelect
    End Sub
    Public Sub PopulateGrid(ByVal RIS As String, ByVal invDate As String, ByVal materialType As String, ByVal compCode As String, ByVal Project As String, ByVal Ownercode As String, ByVal Batch As String, ByVal lastInvOnly As Boolean)
        Try
            Dim oLook As New LookUp
            Dim bindingSrc As New BindingSource
            Dim dt As DataTable
            dt = oLook.InvSearch(RIS, invDate, materialType, compCode, Project, Ownercode, Batch, lastInvOnly)

            ' When the lookup returns Nothing, the grid keeps its previous rows, bindingSrc stays
            ' empty with Count 0, and export is not enabled.
            If Not dt Is Nothing Then
                bindingSrc.DataSource = dt
                dgvMainLookUp.DataSource = bindingSrc
                lblTotCount.Text = "TOTAL records found: " + bindingSrc.Count.ToString
                Dim x As Integer = dgvMainLookUp.Columns.Count
                ' Right-aligns the last five columns. With 12 columns that is indexes 11 down to
                ' 7. With fewer than five columns, the indexing throws, and the Catch below
                ' reports it.
                dgvMainLookUp.Columns(dgvMainLookUp.Columns.Count - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dgvMainLookUp.Columns(dgvMainLookUp.Columns.Count - 2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dgvMainLookUp.Columns(dgvMainLookUp.Columns.Count - 3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dgvMainLookUp.Columns(dgvMainLookUp.Columns.Count - 4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                dgvMainLookUp.Columns(dgvMainLookUp.Columns.Count - 5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If

            ' Export becomes available once a search yields at least one row.
            If bindingSrc.Count > 0 Then
                btnExport.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Error Setting Grid " + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Works out where the next search starts. FromBegin starts at (0,0). Otherwise it starts one
    ''' cell to the right. From the last column it moves to column 0 of the next row. On the grid's
    ''' final cell it restarts on that same cell. Example: with 4 columns and the current cell at
    ''' row 2, column 3 (not the last row), the search starts at row 3, column 0.
    ''' </summary>
    Private Sub adgSearchToolBar_Search(ByVal sender As Object, ByVal e As AdvancedDataGridViewSearchToolBarSearchEventArgs)
        Dim wrap As Boolean = True
        Dim startColumn As Integer = 0
        Dim startRow As Integer = 0
        If Not e.FromBegin Then
            Dim endOfRow As Boolean = dgvMainLookUp.CurrentCell.ColumnIndex + 1 >= dgvMainLookUp.ColumnCount
            Dim endOfGrid As Boolean = dgvMainLookUp.CurrentCell.RowIndex + 1 >= dgvMainLookUp.RowCount

            If endOfRow AndAlso endOfGrid Then
                startColumn = dgvMainLookUp.CurrentCell.ColumnIndex
                startRow = dgvMainLookUp.CurrentCell.RowIndex
            Else
                startColumn = If(endOfRow, 0, dgvMainLookUp.CurrentCell.ColumnIndex + 1)
                startRow = dgvMainLookUp.CurrentCell.RowIndex + If(endOfRow, 1, 0)
            End If
        End If

        ' Passes Nothing as the column name when the toolbar has no column chosen.
        Dim cell As DataGridViewCell = dgvMainLookUp.FindCell(e.ValueToSearch, If(e.ColumnToSearch IsNot Nothing, e.ColumnToSearch.Name, Nothing), startRow, startColumn, e.WholeWord, e.CaseSensitive)
        ' A miss from the computed start is retried from (0,0), so the search wraps around to the
        ' top.
        If cell Is Nothing AndAlso wrap Then
            cell = dgvMainLookUp.FindCell(e.ValueToSearch, If(e.ColumnToSearch IsNot Nothing, e.ColumnToSearch.Name, Nothing), 0, 0, e.WholeWord, e.CaseSensitive)
        End If

        If cell IsNot Nothing Then
            dgvMainLookUp.CurrentCell = cell
        End If
    End Sub
    Private Sub dgvMainLookUp_FilterStringChanged(ByVal sender As Object, ByVal e As Zuby.ADGV.AdvancedDataGridView.FilterEventArgs) Handles dgvMainLookUp.FilterStringChanged

    End Sub

    Private Sub dgvMainLookUp_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvMainLookUp.DataBindingComplete
        ' Runs after every rebind of the grid, so RowCount here reflects rows remaining after the
        ' grid's own filters, alongside the unfiltered total set in PopulateGrid.
        lblFiltCount.Text = "TOTAL after filters: " + dgvMainLookUp.RowCount.ToString

    End Sub

    Private Sub dgvMainLookUp_SortStringChanged(ByVal sender As Object, ByVal e As Zuby.ADGV.AdvancedDataGridView.SortEventArgs) Handles dgvMainLookUp.SortStringChanged

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Dim ownerCode As String
            Dim materialType As String

            ' Both branches yield the selected value's text; the "All" material row arrives here
            ' as "".
            If cbOwnerCode.SelectedValue.ToString.Length > 0 Then
                ownerCode = cbOwnerCode.SelectedValue.ToString
            Else
                ownerCode = ""
            End If

            If cbMaterialType.SelectedValue.ToString.Length > 0 Then
                materialType = cbMaterialType.SelectedValue.ToString
            Else
                materialType = ""
            End If

            ' A search runs either when the date text parses with IsDate or when last-inventory is
            ' checked. In the second case the date text is still passed on unchanged.
            If IsDate(txtInvDt.Text) Or chkLastInv.Checked = True Then
                Me.Cursor = Cursors.WaitCursor
                PopulateGrid(txtRIS.Text, txtInvDt.Text, materialType, txtCompCode.Text, txtProject.Text, ownerCode, txtBatch.Text, chkLastInv.Checked)
                Me.Cursor = Cursors.Default
            Else
                MessageBox.Show("Inventory Date: Incorrect date format (mm/dd/yyyy)")
            End If
        Catch ex As Exception
            ' Restores the cursor on the failure path too, so the wait cursor is not left showing.
            Me.Cursor = Cursors.Default
            MsgBox("Error Searching " + ex.Message)
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            Dim strExcel As String = ""
            Dim strHeader As String = ""
            ' Names the file with a timestamp down to the second. Two exports in the same second
            ' get the same name, and FileMode.Create overwrites the first.
            Dim strFName As String = "MELBERIASearchResults" + DateTime.Now.ToString("MM-dd-yyyy_HHmmss") + ".xls"
            ' The path is joined to the file name by plain concatenation, so the stored parameter
            ' must already end with a directory separator.
            Dim strPath As String = Utility.GetGlobalParameter(mdiMain.Presentation, "BatchReportPath")

            ''''Add Column headers to string
            For x = 0 To dgvMainLookUp.Columns.Count - 1
                ' Each header text is followed by a tab, including the last, and each row ends
                ' with CR LF, giving a tab-delimited sheet.
                strHeader = strHeader + dgvMainLookUp.Columns(x).HeaderText + vbTab
            Next
            strExcel = strExcel & strHeader & vbCr & vbLf

            ''''Add rows
            For j As Integer = 0 To dgvMainLookUp.RowCount - 1
                Dim body As String = ""
                For i As Integer = 0 To dgvMainLookUp.Rows(j).Cells.Count - 1
                    ' Convert.ToString turns Nothing and DBNull cell values into empty strings, so
                    ' blank cells keep their column position.
                    body = body + Convert.ToString(dgvMainLookUp.Rows(j).Cells(i).Value) + vbTab
                Next
                strExcel = strExcel & body & vbCr & vbLf
            Next

            '''''Write file
            Dim Enc As Encoding = System.Text.Encoding.GetEncoding(1254)
            ' The whole text is encoded at once and written as raw bytes, with no byte-order mark.
            Dim arrByte As Byte() = Enc.GetBytes(strExcel)
            Dim str As New System.IO.FileStream(strPath + strFName, IO.FileMode.Create)
            Dim writer = New IO.BinaryWriter(str)
            writer.Write(arrByte, 0, arrByte.Length)
            writer.Flush()
            writer.Close()
            str.Close()
            ' Opens the written file by its full path in IExplore.exe once both the writer and the
            ' stream are closed.
            Process.Start("IExplore.exe", strPath + strFName)
        Catch ex As Exception
            MsgBox("Error Exporting " + ex.Message)
        End Try
    End Sub

    Private Sub btnFilterClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFilterClear.Click
        ' Resets only the filters and sorts set in the grid headers; the bound search result
        ' itself is left as it is.
        dgvMainLookUp.CleanFilterAndSort()
    End Sub


    Private Sub lblInvDateHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblInvDateHelp.LinkClicked
        MessageBox.Show("When Inventory date is populated, the results will include all NRC Inventories that happened on or before selected date, plus Transactions that have a process period is between the last inventory date and the date selected. DOE sites include all inventories reported on the date selected.   ")
    End Sub

    ''' <summary>
    ''' Greys out the date box while last-inventory is checked; btnSearch_Click then skips the date
    ''' check.
    ''' </summary>
    Private Sub chkLastInv_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkLastInv.CheckedChanged
        If chkLastInv.Checked Then
            txtInvDt.Enabled = False
        Else
            txtInvDt.Enabled = True
        End If
    End Sub
End Class
