' Loads report lines into a results grid, lets the user queue deleted, corrected or added copies
' of lines in a changes grid, and writes both grids back through `IAEA288REport` merges.
' `BindGrid` and `BindMBRGrid` read the first row's `submittedDate` to set the submit button and
' decide which columns stay editable. The cell-click handler sends each queued copy through
' `copyrow`, which appends to the same `DataTable` the changes grid is bound to. On save,
' `ChangesToDT` and `MainChangesToDT` turn the two grids into tables, which are merged into
' separate targets. Every data call is keyed by the value selected in `cbRIS`.
Imports GalnoNix
Imports Utility = GalnoNix.Utility
Imports LSExtensionMethods
Imports CALVALIO
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports LSPresentation
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports CyviLio
Imports System.Deployment.Application
Imports NS_Interface
Imports LSBase.LSPresenterInfo
Imports LSExtensionMethods.DataGridViewExtensionMethods
Imports BraroMex
Imports NS_Utility
Imports LSCalendar
Imports BriraRel
Imports System.Runtime.Remoting

Partial Public Class IAEA288
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs two independent saves: queued copies from the changes grid first, then edited rows of
    ''' the results grid. Either can succeed without the other.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Try
            If IsSaveValid() Then
                'need to get the changes from datagridview & write them to the database

                Dim dtChanges As DataTable = ChangesToDT(dgvChanges)
                ' An open report's grid (it has the Changed column) is read now, before the forced
                ' merge below reloads the form and unbinds it; a submitted one is read after.
                Dim dtMainChanges As DataTable = If(dgvResults.Columns.Contains("Changed"), MainChangesToDT(dgvResults), Nothing)


                ' `ChangesToDT` returns a table with no columns when the changes grid has no rows,
                ' so this empty branch means nothing is queued.
                If dtChanges.Columns.Count < 1 Then
                Else
                    ' Forced rows from the changes grid are merged first, into a different target
                    ' from the main results.
                    If IAEA288REport.Merge288Report(dtChanges, "IAEA288DataNewForce") Then
                        ' A successful forced merge reloads the form and unbinds both grids, so
                        ' the results grid may be empty by the time the main save runs.
                        InitializeForm()
                        MessageBox.Show("Forced Rows - Changes Saved")
                        dgvChanges.DataSource = Nothing
                        dgvResults.DataSource = Nothing
                    End If
                End If
                ' If the results grid had no `Changed` column before the forced merge, it is read
                ' now instead.
                dtChanges = If(dtMainChanges, MainChangesToDT(dgvResults))

                ' A table with no rows means no main result row was changed.
                If dtChanges.Rows.Count < 1 Then
                    MessageBox.Show("No Changes Detected in Main Results")
                    Exit Sub
                End If
                ' After the main merge, lines for the selected RIS are renumbered starting from
                ' the last report number returned for it.
                If IAEA288REport.Merge288Report(dtChanges, "IAEA288DataNew") Then
                    IAEA288REport.Renumber(IAEA288REport.GetLast288(cbRIS.SelectedValue.ToString), cbRIS.SelectedValue.ToString)
                    InitializeForm()
                    MessageBox.Show("Main Results - Changes Saved")
                    dgvChanges.DataSource = Nothing
                    dgvResults.DataSource = Nothing
                End If
            End If
        Catch ex As Exception
            ' Any failure in either merge or in building the tables ends here, so the second save
            ' is skipped if the first throws.
            MessageBox.Show("Error Occurred saving change" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Search box text that still equals its prompt (for example "Batch") is sent as an empty
    ''' filter.
    ''' </summary>
    Private Sub btnFind_Click_1(ByVal sender As Object, ByVal e As EventArgs)
        Dim ctl As New IAEA288REport
        Dim iRepNo As Integer
        Dim shiprisv As String
        Dim recrisv As String
        Dim batchv As String
        Dim transferv As String
        Dim dt As DataTable

        shiprisv = If(txtShipRIS.Text = "Shipper RIS", "", txtShipRIS.Text)
        recrisv = If(txtRec.Text = "Receiver RIS", "", txtRec.Text)
        batchv = If(txtBatch.Text = "Batch", "", txtBatch.Text)
        transferv = If(txtTransfer.Text = "Transfer No", "", txtTransfer.Text)

        ' A report number that cannot be parsed leaves 0 in `iRepNo`, which is passed on as is.
        Int32.TryParse(txtPastReport.Text, iRepNo)
        dt = IAEA288REport.Get288Report(iRepNo, cbRIS.SelectedValue.ToString, shiprisv, recrisv, batchv, transferv)

        Dim iaea As New IAEA288REport
        BindGrid(dt)
        ' Clears queued copies, since they refer to the previously shown report.
        dgvChanges.DataSource = Nothing

    End Sub
    ''' <summary>
    ''' Rebinds the results grid, and uses only the first row to decide whether the whole report
    ''' counts as submitted. A table with no rows leaves the submit button unchanged.
    ''' </summary>
    Private Sub BindGrid(ByVal dtSource As DataTable)
        dgvResults.Columns.Clear()
        Dim bsSource As New BindingSource
        Dim r As DataRow
        If Not dtSource Is Nothing Then
            bsSource.DataSource = dtSource
            dgvResults.DataSource = bsSource
            lblTotal.Text = "TOTAL records found: " & bsSource.Count.ToString
            r = dtSource.Select.FirstOrDefault
            If Not IsNothing(r) Then
                ' A null date (`DBNull`) gives empty text, so it counts as not submitted. A
                ' submitted report is shown fully locked.
                If r("submittedDate").ToString <> "" Then
                    btnIAEASubmit.Enabled = False
                    btnIAEASubmit.Text = "Submitted"
                    ADD_Column(dgvResults, True)
                    FormatColumns(dgvResults, True)
                Else
                    btnIAEASubmit.Enabled = True
                    btnIAEASubmit.Text = "Mark Submitted"
                    ADD_Column(dgvResults, False)
                    FormatColumns(dgvResults, False)
                End If
            End If

        Else
            MsgBox("No Results Found")
        End If
    End Sub
    ''' <summary>
    ''' Same pattern for the MBR grid, but the flag is inverted: a submitted report passes
    ''' `AllowEdit = False`.
    ''' </summary>
    Private Sub BindMBRGrid(ByVal dtSource As DataTable)
        dgvMBR.Columns.Clear()
        Dim bsSource As New BindingSource
        Dim r As DataRow
        If Not dtSource Is Nothing Then
            bsSource.DataSource = dtSource
            dgvMBR.DataSource = bsSource

            r = dtSource.Select.FirstOrDefault
            If Not IsNothing(r) Then
                If Not String.IsNullOrEmpty(r("submittedDate").ToString) Then
                    btnSubmitMBR.Enabled = False
                    btnSubmitMBR.Text = "Submitted"
                    FormatMBRColumns(dgvMBR, False)
                Else
                    btnSubmitMBR.Enabled = True
                    btnSubmitMBR.Text = "Mark Submitted"
                    FormatMBRColumns(dgvMBR, True)
                End If
            End If

        Else
            MsgBox("No Results Found")
        End If
    End Sub
    ''' <summary>
    ''' When `submitted` is `False`, only the listed columns and those whose names start with `TAG`
    ''' remain editable. All others are locked and shaded gray.
    ''' </summary>
    Public Sub FormatColumns(ByVal dgv As DataGridView, Optional submitted As Boolean = False)
        Dim row As DataGridViewRow
        Try
            For Each col As DataGridViewColumn In dgv.Columns

                If submitted Then
                    col.ReadOnly = True
                    col.DefaultCellStyle.BackColor = Color.LightGray
                Else
                    ' Names are compared in upper case, so column-name casing does not matter
                    ' here.
                    Select Case col.Name.ToUpper
                        Case "T003_IAEAREPORTDATE", "T015_EARLIESTACTDATE_LATESTACTDATE",
                        "T370_IAEASHIPPERRIS", "T372_IAEARECEIVERRIS", "T430_IAEACOMPCODE",
                         "T447_SHIPPERBATCHNAME", "ACTIVE", "T309_ENTRYSTATUS_REFLINE_REFREPORT"
                        Case Else
                            If col.Name.ToUpper.StartsWith("TAG") Then
                                'Dont set read only
                            Else
                                col.ReadOnly = True
                                col.DefaultCellStyle.BackColor = Color.LightGray
                            End If
                    End Select

                End If

            Next
            ' Rows whose `forceonreport` cell reads "True" are drawn in indigo. A grid without
            ' that column, or a row with no value in it, throws and ends in the generic message
            ' below.
            For Each row In dgv.Rows
                If row.Cells("forceonreport").Value.ToString = "True" Then
                    row.DefaultCellStyle.ForeColor = Color.Indigo
                End If
            Next
        Catch ex As Exception
            MessageBox.Show("Error Formatting Columns")
        End Try
    End Sub
    ''' <summary>
    ''' Locking sets read-only and gray on the grid as a whole, not per column, so the editable path
    ''' must reset both.
    ''' </summary>
    Public Sub FormatMBRColumns(ByVal dgv As DataGridView, Optional AllowEdit As Boolean = True)
        Try
            If Not AllowEdit Then
                dgv.ReadOnly = True
                dgv.DefaultCellStyle.BackColor = Color.LightGray
                Exit Sub
            End If
            ' A submitted report shown before left the whole grid locked and gray.
            dgv.ReadOnly = False
            dgv.DefaultCellStyle.BackColor = SystemColors.Window
            For Each row As DataGridViewRow In dgv.Rows
                ' Rows with use code "MF" are never flagged. For any other code, a minus sign in
                ' any of the four weight cells (for example `TagIsotopeWeight` = "-3.2") turns the
                ' row red.
                If row.Cells("T411_UseCode").Value.ToString <> "MF" Then
                    If row.Cells("TagElementWeight").Value.ToString.Contains("-") _
                        Or row.Cells("TagToElementWeight").Value.ToString.Contains("-") _
                        Or row.Cells("TagIsotopeWeight").Value.ToString.Contains("-") _
                        Or row.Cells("TagToIsotopeWeight").Value.ToString.Contains("-") Then
                        row.DefaultCellStyle.ForeColor = Color.Red
                    End If
                End If

            Next
        Catch ex As Exception
            MessageBox.Show("Error Formatting Columns")
        End Try
    End Sub

    ''' <summary>
    ''' Marks the shown report as submitted, records its version and line statistics, then reloads
    ''' it so `BindGrid` disables the button.
    ''' </summary>
    Private Sub btnIAEASubmit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnIAEASubmit.Click
        Dim repNo As Integer
        Try
            ' The report number comes from the first row; a value that is not a number leaves 0 and
            ' reports an error. With no row (none shown yet, or after a save) the catch reports it.
            Integer.TryParse(dgvResults.Rows(0).Cells("IAEAReportNumber").Value.ToString, repNo)
            If repNo > 0 Then
                IAEA288REport.Update288SubmittedDate(repNo, cbRIS.SelectedValue.ToString)
                IAEA288REport.Update288Version(repNo, cbRIS.SelectedValue.ToString)
                ' Active lines are those whose `active` cell text is exactly "True". For example,
                ' 10 rows with 7 active send 7 and 10 to the statistics update.
                Dim activeLines = From row As DataGridViewRow In dgvResults.Rows
                                     Where row.Cells("active").Value.ToString = "True"
                                     Select row
                Dim activecount = activeLines.Count
                Dim totalLines = dgvResults.RowCount
                CALVALIO.IAEAReport.updateRepNumberStats(cbRIS.SelectedValue.ToString, activecount, totalLines, repNo, "ICR-288")
                ' Reloads with all text filters empty, so every line of the report is shown after
                ' submitting.
                BindGrid(IAEA288REport.Get288Report(repNo, cbRIS.SelectedValue.ToString, "", "", "", ""))
            Else
                MessageBox.Show("Error Getting Report ID")
            End If
        Catch ex As Exception
            MessageBox.Show("Error Updating Submitted Date")

        End Try

    End Sub

    ''' <summary>
    ''' Clicks in the `Delete`, `Correct` and `Copy` button columns queue a copy of the clicked row,
    ''' tagged "D/U;", "C/U;" or "A/U;". Clicks in any other column do nothing.
    ''' </summary>
    Private Sub dgvResults_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvResults.CellContentClick
        Dim dtCopy As DataTable = Nothing
        Try
            If dgvResults.Columns(e.ColumnIndex).Name = "Delete" Then
                Dim row As DataGridViewRow = dgvResults.Rows(e.RowIndex)
                Dim tag309 As String = "D/U;"
                dtCopy = copyrow(row, tag309)

            ElseIf dgvResults.Columns(e.ColumnIndex).Name = "Correct" Then
                Dim row As DataGridViewRow = dgvResults.Rows(e.RowIndex)
                Dim tag309 As String = "C/U;"
                dtCopy = copyrow(row, tag309)


            ElseIf dgvResults.Columns(e.ColumnIndex).Name = "Copy" Then
                Dim row As DataGridViewRow = dgvResults.Rows(e.RowIndex)
                Dim tag309 As String = "A/U;"

                dtCopy = copyrow(row, tag309)

            End If

            ' `copyrow` returns the table already behind the changes grid when it has rows, so
            ' rebinding here shows the appended row along with the earlier ones.
            If Not dtCopy Is Nothing Then
                'set binding source so that we only update the datasource & not rebind the whole grid
                Dim bs As New BindingSource
                bs.DataSource = dtCopy
                dgvChanges.DataSource = bs
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Returns the `DataTable` the grid is bound to, stamped with audit values. With no rows, it
    ''' returns an empty table with no columns.
    ''' </summary>
    Private Function ChangesToDT(ByVal dgv As DataGridView) As DataTable
        ChangesToDT = New DataTable
        Dim sourceBind As BindingSource
        Dim sourceDT As DataTable
        Dim colDT As Type

        'if no changes exit
        If dgv.Rows.Count < 1 Then Exit Function

        'create dt - column list comes from grid on default
        '          - data comes from datasource of gridview
        For Each c As DataGridViewColumn In dgv.Columns
            colDT = c.ValueType
            If Not colDT Is Nothing Then
                ChangesToDT.Columns.Add(c.DataPropertyName, c.ValueType)
            End If
        Next

        ' Requires the grid to be bound through a `BindingSource` over a `DataTable`. The columns
        ' built above are then replaced by that bound table itself.
        sourceBind = dgv.DataSource
        sourceDT = sourceBind.DataSource

        ChangesToDT = sourceDT


        'add audit columns to dt that aren't already added (view the sp used to create dt to see if header added)

        If Not ChangesToDT.Columns.Contains("changedInfo") Then ChangesToDT.Columns.Add("changedInfo", Type.GetType("System.String"))
        If Not ChangesToDT.Columns.Contains("changedBy") Then ChangesToDT.Columns.Add("changedBy", Type.GetType("System.String"))
        If Not ChangesToDT.Columns.Contains("changedDate") Then ChangesToDT.Columns.Add("changedDate", Type.GetType("System.String"))
        If Not ChangesToDT.Columns.Contains("changedComment") Then ChangesToDT.Columns.Add("changedComment", Type.GetType("System.String"))

        'iterate through rows of ChangesToDT and update the changed info columns for changed lines
        For Each ln As DataRow In ChangesToDT.Rows
            ' Only rows with non-empty `changedInfo` (for example "NEW" from `copyrow`) are
            ' stamped. Clearing the field afterwards stops a later save from stamping them again.
            If ln("changedInfo").ToString.Length > 0 Then
                ln("changedBy") = Utility.USERNAME
                ln("changedDate") = DateTime.Now.ToShortDateString
                ' Grids whose names contain "MBR" take their comment from the MBR comment box.
                If dgv.Name.Contains("MBR") Then
                    ln("changedComment") = txtMBRChangeComments.Text
                Else
                    ln("changedComment") = txtChangeComments.Text
                End If

                ln("changedInfo") = ""

            End If
        Next

    End Function
    ''' <summary>
    ''' Builds a table from results-grid rows whose `Changed` cell holds any value. The schema comes
    ''' from the grid columns that have a value type.
    ''' </summary>
    Private Function MainChangesToDT(ByVal dgv As DataGridView) As DataTable
        MainChangesToDT = New DataTable
        Dim colDT As Type
        Dim i As Integer

        'if no changes exit
        If MainChangesToDT.Rows.Count > 0 Then Exit Function

        'create dt - column list comes from grid on default
        '          - data comes from datasource of gridview
        For Each c As DataGridViewColumn In dgv.Columns
            colDT = c.ValueType
            If Not colDT Is Nothing Then
                MainChangesToDT.Columns.Add(c.DataPropertyName, c.ValueType)
            End If
        Next

        i = 0

        ' `i` tracks the table row being filled, because skipped rows add nothing. For example,
        ' grid rows 0, 2 and 4 become table rows 0, 1 and 2.
        For Each r As DataGridViewRow In dgv.Rows

            'dont add header rows or blank separator rows to MainChangesToDT
            If r.Cells("Changed").Value Is Nothing Then
                Continue For
            End If

            'add row
            MainChangesToDT.Rows.Add()
            ' Table column k receives grid cell k+1, so the table needs at least `Cells.Count - 1`
            ' columns, including the audit columns set here.
            For cell As Integer = 0 To r.Cells.Count - 2     'Leave out last changed column 
                MainChangesToDT.Rows(i).Item(cell) = r.Cells(cell + 1).Value
                MainChangesToDT.Rows(i).Item("changedBy") = Utility.USERNAME
                MainChangesToDT.Rows(i).Item("changedDate") = DateTime.Now.ToShortDateString
                MainChangesToDT.Rows(i).Item("changedComment") = txtChangeComments.Text
            Next

            i = i + 1

        Next

    End Function
    ''' <summary>
    ''' Adds one queued copy of a results row and returns the table that now holds it. It appends to
    ''' the changes grid's existing table when that grid has rows, and otherwise builds a new table
    ''' with the results grid's schema.
    ''' </summary>
    Private Function copyrow(ByVal row As DataGridViewRow, ByVal tag309 As String) As DataTable

        copyrow = New DataTable
        Dim repNo As Integer
        Dim lineNo As Integer
        Dim drNew As DataRow
        Dim changesSource As BindingSource
        Dim i As Integer

        'see if dt already contains any changes - if so append
        If dgvChanges.Rows.Count > 0 Then
            changesSource = dgvChanges.DataSource
            copyrow = changesSource.DataSource
        Else
            'create dt with schema of columns from master results grid
            For Each col As DataGridViewColumn In dgvResults.Columns
                If Not col.ValueType Is Nothing Then
                    copyrow.Columns.Add(col.DataPropertyName, col.ValueType)
                End If
            Next
        End If


        'get rep no & lineno from row & pass into 'get grid change
        Integer.TryParse(row.Cells("IAEAREPORTNUMBER").Value.ToString, repNo)
        Integer.TryParse(row.Cells("IAEALINENUMBER").Value.ToString, lineNo)

        ' Added lines get a new line number from `GetLineNo` instead of the source line's own
        ' number.
        If tag309 = "A/U;" Then
            lineNo = GetLineNo(repNo)
        End If
        'add a row & set changed info
        drNew = copyrow.NewRow

        For i = 0 To copyrow.Columns.Count - 1
            Select Case copyrow.Columns(i).ColumnName.ToUpper
                Case "T309_ENTRYSTATUS_REFLINE_REFREPORT"
                    drNew(i) = tag309 & repNo.ToString & "/" & lineNo.ToString
                Case "T309_REFREPORT"
                    drNew(i) = repNo.ToString
                Case "T309_REFLINE"
                    drNew(i) = lineNo.ToString
                ' Marking the copy as forced is what sends it to the forced merge and draws it in
                ' indigo.
                Case "FORCEONREPORT"
                    drNew(i) = 1
                ' Report, line and submitted fields are cleared so the merge assigns them anew.
                Case "SUBMITTEDDATE", "IAEAREPORTNUMBER", "IAEALINENUMBER", "T001_IAEAREPORTNUMBER", "T002_IAEALINENUMBER_TOTALENTRIES", "T003_IAEAREPORTDATE"
                    drNew(i) = DBNull.Value
                Case "CHANGEDINFO"
                    drNew(i) = "NEW"

                Case Else
                    ' Other columns are copied from the cell of the same name in the clicked row.
                    ' A column with no such cell throws, and the click handler shows that error.
                    drNew(i) = row.Cells(copyrow.Columns(i).ColumnName.ToUpper).Value
            End Select
        Next
        copyrow.Rows.Add(drNew)


    End Function
    Private Function GetLineNo(ByVal repNo As Integer) As Integer
        Dim maxline As Integer


        ' get the last line number from changes that has the correct rep number else return new line number
        For Each r As DataGridViewRow In dgvChanges.Rows


            If r.Cells("T309_RefReport").Value.ToString = repNo.ToString And r.Cells("T309_EntryStatus_RefLine_refreport").Value.ToString.Contains("A/U") Then
                Dim ln As Integer
                Integer.TryParse(r.Cells("T309_RefLine").Value.ToString, ln)
                maxline = ln + 1
            End If
        Next
        ' With no matching queued add, the result is the results-grid row count plus one. For
        ' example, 20 rows give 21.
        If maxline = 0 Then Integer.TryParse((dgvResults.Rows.Count + 1).ToString, maxline)
        GetLineNo = maxline
    End Function

    ''' <summary>
    ''' Shows forced reports for the selected RIS in the changes grid, which `copyrow` will then
    ''' append to.
    ''' </summary>
    Private Sub lblForce_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lblForce.LinkClicked
        Dim dt As DataTable
        dgvChanges.Columns.Clear()


        dt = IAEA288REport.getForcedReports(cbRIS.SelectedValue.ToString)
        If Not dt Is Nothing Then
            Dim bsSource As New BindingSource
            bsSource.DataSource = dt
            dgvChanges.DataSource = bsSource

            ' Uses the not-submitted formatting, so TAG and listed columns stay editable and
            ' forced rows are drawn in indigo.
            FormatColumns(dgvChanges)

        End If
    End Sub


End Class
