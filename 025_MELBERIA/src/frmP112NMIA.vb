''' <summary>
''' Lets the user run P-112 inventory searches and reports, shows the resulting DataTable in an
''' advanced filterable grid, and exports the grid contents to a tab-separated file. The Search,
''' Show Selected and Inv Details buttons each validate the RIS and date text boxes, then call a
''' CALVALIO.LookUp query. Each binds the returned table through a new BindingSource, which replaces
''' whatever the grid showed before. Those three paths also update the record-count label and enable
''' Export once rows exist. Export reads only what the grid currently holds, so it reflects the last
''' query run.
''' </summary>
Public Class frmP112NMIA
    Inherits System.Windows.Forms.Form

    Private adg As New Zuby.ADGV.AdvancedDataGridView

    Private Sub frmP112NMIA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Columns are generated from whatever table is bound, because the three queries return
        ' tables of different shapes.
        Me.dgvMainLookUp.AutoGenerateColumns = True
    End Sub

    ''' <summary>
    ''' Binds every code returned for the given source name and switches to whole-row selection;
    ''' unlike the other overload, it leaves the count label and Export button untouched.
    ''' </summary>
    Public Sub PopulateGrid(ByVal dataSource As String)
        Dim clsLookup As New CALVALIO.LookUp
        Dim bindingSource As New BindingSource

        'Create the data source 
        bindingSource.DataSource = clsLookup.GetAllCodes(dataSource)

        'Load the DataGridView it's data source 
        Me.dgvMainLookUp.DataSource = bindingSource
        Me.dgvMainLookUp.SelectionMode = DataGridViewSelectionMode.FullRowSelect
    End Sub
    ''' <summary>
    ''' Builds the grid from InvSearchP112. A Nothing result leaves the previous grid and label as
    ''' they were.
    ''' </summary>
    Public Sub PopulateGrid(ByVal recRIS As String, invDt As String, invClosedDt As String, searchType As String, openOnly As Char, includeGenerated As Char)
        Dim clsLookup As New CALVALIO.LookUp
        Dim bindingSource As New BindingSource

        'Create the data source 
        Dim InvTable As DataTable
        InvTable = clsLookup.InvSearchP112(recRIS, invDt, invClosedDt, searchType, openOnly, includeGenerated)
        If InvTable IsNot Nothing Then
            bindingSource.DataSource = InvTable
            'Load the DataGridView it's data source 
            Me.dgvMainLookUp.DataSource = bindingSource
            Me.lblTotCount.Text = "TOTAL records found: " & bindingSource.Count.ToString
        End If
        ' If the query returned Nothing, the BindingSource never got a data source, so Count is 0
        ' and the Export button keeps its earlier state; nothing here disables it.
        If bindingSource.Count > 0 Then Me.btnExport.Enabled = True
    End Sub
    Private Sub adgSearchToolBar_Search(ByVal sender As Object, ByVal e As Zuby.ADGV.AdvancedDataGridViewSearchToolBarSearchEventArgs)
        Dim isWrapped As Boolean = True
        Dim hcIndex As Integer = 0
        Dim hrIndex As Integer = 0

        ' With FromBegin the search starts at row 0, column 0; otherwise it starts at the cell
        ' after the current one, reading left to right, then down.
        If Not e.FromBegin Then
            Dim eCol As Boolean = dgvMainLookUp.CurrentCell.ColumnIndex + 1 >= dgvMainLookUp.ColumnCount
            Dim eRow As Boolean = dgvMainLookUp.CurrentCell.RowIndex + 1 >= dgvMainLookUp.RowCount

            ' On the very last cell there is no next cell, so the search starts at the current
            ' cell itself.
            If eCol AndAlso eRow Then
                hcIndex = dgvMainLookUp.CurrentCell.ColumnIndex
                hrIndex = dgvMainLookUp.CurrentCell.RowIndex
            Else
                ' Example: with 3 columns and current cell at column 2, row 4, eCol is true, so
                ' the search starts at column 0 of row 5; at column 1 it starts at column 2 of row
                ' 4.
                hcIndex = If(eCol, 0, dgvMainLookUp.CurrentCell.ColumnIndex + 1)
                hrIndex = dgvMainLookUp.CurrentCell.RowIndex + If(eCol, 1, 0)
            End If
        End If

        ' A Nothing column name makes FindCell look across all columns rather than one.
        Dim c As DataGridViewCell = dgvMainLookUp.FindCell(e.ValueToSearch, If(e.ColumnToSearch IsNot Nothing, e.ColumnToSearch.Name, Nothing), hrIndex, hcIndex, e.WholeWord, e.CaseSensitive)

        ' When nothing is found after the start point, the search retries from the top-left cell
        ' so matches above the current cell are still reached.
        If (c Is Nothing) AndAlso isWrapped Then
            c = dgvMainLookUp.FindCell(e.ValueToSearch, If(e.ColumnToSearch IsNot Nothing, e.ColumnToSearch.Name, Nothing), 0, 0, e.WholeWord, e.CaseSensitive)
        End If

        If c IsNot Nothing Then
            dgvMainLookUp.CurrentCell = c
        End If
    End Sub
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Re-raises the grid's filter-changed event so the filter is reapplied from the current
        ' text.
        dgvMainLookUp.TriggerFilterStringChanged()
    End Sub
    Private Sub dgvMainLookUp_FilterStringChanged(ByVal sender As Object, ByVal e As Zuby.ADGV.AdvancedDataGridView.FilterEventArgs) Handles dgvMainLookUp.FilterStringChanged
    End Sub
    Private Sub dgvMainLookUp_SortStringChanged(ByVal sender As Object, ByVal e As Zuby.ADGV.AdvancedDataGridView.SortEventArgs) Handles dgvMainLookUp.SortStringChanged
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Try
            ' And binds tighter than Or, so this reads as (inventory date given and not a date) or
            ' (closed date given and not a date); blank date fields pass and are sent as empty
            ' strings.
            If txtInvDt.Text.Length > 0 And Not IsDate(txtInvDt.Text) Or txtInvClosedDt.Text.Length > 0 And Not IsDate(txtInvClosedDt.Text) Then
                MsgBox("Check Inventory and/or Closed date format")
            Else
                ' Defaults sent to InvSearchP112 are the "recent" search and "N" for both flags;
                ' each control only switches its value to "all" or "Y".
                Dim searchType As String = "recent"
                Dim openOnly As Char = "N"c
                Dim includeGenerated As Char = "N"c

                If rbAll.Checked = True Then
                    searchType = "all"
                End If
                If chkOpenOnly.Checked = True Then
                    openOnly = "Y"c
                End If
                If cbGenerated.Checked = True Then
                    includeGenerated = "Y"c
                End If
                ' The wait cursor is reset on success here and in the Catch block, so a failed
                ' query does not leave it stuck.
                Cursor = (Cursors.WaitCursor)
                Call PopulateGrid(txtRepRIS.Text, txtInvDt.Text, txtInvClosedDt.Text, searchType, openOnly, includeGenerated)

                Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Cursor = Cursors.Default
            MsgBox("Error Searching " & ex.Message)
        End Try

    End Sub

    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExport.Click
        Dim stOutputString As String = ""
        Dim stString As String = ""
        Dim stReportName As String = "MELBERIASearchResults.xls"
        Dim strDirectory As String = NS_Utility.Utility.GetGlobalParameter(mdiMain.Presentation, "BatchReportPath")

        ' Header row: each column's header text followed by a tab, so every line ends with a
        ' trailing tab.
        For counter2 As Integer = 0 To Me.dgvMainLookUp.Columns.Count - 1
            stString = stString & dgvMainLookUp.Columns.Item(counter2).HeaderText & vbTab
        Next
        stOutputString = stOutputString & stString & vbCrLf

        For counter As Integer = 0 To Me.dgvMainLookUp.RowCount - 1
            Dim stRowString As String = ""
            For counter2 As Integer = 0 To Me.dgvMainLookUp.Rows(counter).Cells.Count - 1
                ' Convert.ToString turns a Nothing or DBNull cell value into an empty string, so
                ' empty cells still keep their tab position.
                stRowString = stRowString & Convert.ToString(dgvMainLookUp.Rows(counter).Cells(counter2).Value) & vbTab

            Next
            stOutputString = stOutputString & stRowString & vbCrLf

        Next

        ' The text is turned into bytes with code page 1254; characters that code page cannot
        ' represent are replaced.
        Dim oEncoder As System.Text.Encoding = System.Text.Encoding.GetEncoding(1254)
        Dim arrOutput() As Byte = oEncoder.GetBytes(stOutputString)

        Dim writer As System.IO.FileStream
        ' The directory value is joined directly to the file name, so it needs a trailing path
        ' separator. FileMode.Create overwrites any earlier export of the same name.
        writer = New System.IO.FileStream(strDirectory & stReportName, System.IO.FileMode.Create)

        Dim oWriter As System.IO.BinaryWriter = New System.IO.BinaryWriter(writer)
        oWriter.Write(arrOutput, 0, arrOutput.Length)
        oWriter.Flush()
        oWriter.Close()
        writer.Close()
        ' The written file is handed to IExplore.exe to open.
        Process.Start("IExplore.exe", strDirectory & stReportName)

    End Sub
    Private Sub chkOpenOnly_CheckedChanged(sender As Object, e As EventArgs) Handles chkOpenOnly.CheckedChanged
        ' With open-only checked, the closed-date box is disabled, but any text left in it is
        ' still validated and passed by btnSearch_Click.
        If chkOpenOnly.Checked = True Then
            txtInvClosedDt.Enabled = False
        Else
            txtInvClosedDt.Enabled = True
        End If
    End Sub

    Private Sub btnShowSelected_Click(sender As Object, e As EventArgs) Handles btnShowSelected.Click
        Try
            ' Both RIS and inventory date are required here, unlike the free-form search, and the
            ' date must parse with IsDate.
            If txtInvDt.Text.Length = 0 Or txtRepRIS.Text.Length = 0 Then
                MsgBox("RIS and Inventory Date are required to run this report")
            ElseIf Not IsDate(txtInvDt.Text) Then
                MsgBox("check Inventory Date format.")
            Else
                Dim clsLookup As New CALVALIO.LookUp
                Dim ris As String = txtRepRIS.Text
                Dim invDt As String = txtInvDt.Text
                Dim bindingSource As New BindingSource
                Dim InvTable As DataTable
                ' False is the only argument that differs from btnInvDetails_Click, which calls
                ' the same query with True.
                InvTable = clsLookup.GetInvTransPostInvDate(ris, invDt, False)
                If IsNothing(InvTable) = False Then
                    bindingSource.DataSource = InvTable
                    'Load the DataGridView it's data source 
                    Me.dgvMainLookUp.DataSource = bindingSource
                    Me.lblTotCount.Text = "TOTAL records found: " & bindingSource.Count.ToString
                End If
                If bindingSource.Count > 0 Then Me.btnExport.Enabled = True
            End If
        Catch ex As Exception
            MsgBox("ERROR " + vbCrLf + ex.Message)
        End Try
    End Sub

    Private Sub btnInvDetails_Click(sender As Object, e As EventArgs) Handles btnInvDetails.Click
        Try
            If txtInvDt.Text.Length = 0 Or txtRepRIS.Text.Length = 0 Then
                MsgBox("RIS and Inventory Date are required to run this report")
            ElseIf Not IsDate(txtInvDt.Text) Then
                MsgBox("check Inventory Date format.")
            Else
                Dim clsLookup As New CALVALIO.LookUp
                Dim ris As String = txtRepRIS.Text
                Dim invDt As String = txtInvDt.Text
                Dim bindingSource As New BindingSource
                Dim InvTable As DataTable
                ' Same query as btnShowSelected_Click, with the flag set to True.
                InvTable = clsLookup.GetInvTransPostInvDate(ris, invDt, True)
                If IsNothing(InvTable) = False Then
                    bindingSource.DataSource = InvTable
                    'Load the DataGridView it's data source 
                    Me.dgvMainLookUp.DataSource = bindingSource
                    Me.lblTotCount.Text = "TOTAL records found: " & bindingSource.Count.ToString
                End If
                If bindingSource.Count > 0 Then Me.btnExport.Enabled = True

            End If
        Catch ex As Exception
            MsgBox("ERROR " + vbCrLf + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows fixed descriptive text about the report's criteria; no query runs here.
    ''' </summary>
    Private Sub llHelp_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llHelp.LinkClicked
        MsgBox("P-112 Report Includes the following criteria: " + Environment.NewLine + Environment.NewLine +
               "NRC Inventories that are: " + Environment.NewLine +
               "-Not Privately Owned (J)" + Environment.NewLine +
               "-Not Generated" + Environment.NewLine +
               "-Inventory Date is equal to or before the report date provided" + Environment.NewLine + Environment.NewLine +
               "NRC Transactions that take place, based on the process period date, after the last inventory, but before the date provided are rolled up where:" + Environment.NewLine +
               "-the isotope and element weights are negated if the NRC code is below 40 and it is an M action code, OR if the Action code is A, C, or X" + Environment.NewLine + Environment.NewLine +
               "DOE Inventories that are: " + Environment.NewLine +
               "-Not Generated" + Environment.NewLine +
               "- And the Inventory Date is equal to report date provided" + Environment.NewLine + Environment.NewLine +
               "*The report exlucdes Comp Codes: 899,963, 922 and 923")
    End Sub

    Private Sub btnFilterClear_Click(sender As Object, e As EventArgs) Handles btnFilterClear.Click
        ' Removes any column filter and sort the user applied in the grid, leaving the bound data
        ' unchanged.
        dgvMainLookUp.CleanFilterAndSort()
    End Sub
End Class
