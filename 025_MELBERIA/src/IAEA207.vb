' Generates, reviews, corrects and exports a periodic report whose lines arrive as DataTables from
' IAEA207Report. Two grids carry the working state. dgvResults holds the lines of one report and
' is bound by BindGrid. dgvChanges holds staged Delete, Correct and Copy/New lines, which copyrow
' builds from result rows or lblForce loads as forced lines. btnSave_Click reads both grids,
' merging the staged lines first and the ticked result lines second, and InitializeForm re-reads
' the header counters after each step that changes stored data. Whether dgvResults can be edited,
' and which button or checkbox columns it gets, depends on the first row's submittedDate and on
' txtPastReport holding a number; a second tab lists CN rows from IAEA207CN and exports them as
' tagged text.
Imports System.IO
Imports System.Text
Imports GalnoNix.Utility
Imports CALVALIO
Imports NS_Utility
Imports System.String
Imports System.Data
Imports System.Linq
Imports System.Windows.Forms

Public Class IAEA207
    Private Sub IAEA207_Load(sender As Object, e As EventArgs) Handles Me.Load
        InitializeForm()
    End Sub

    ''' <summary>
    ''' Refreshes only the header labels, from the forced-line count and last report number that
    ''' IAEA207Report returns. It binds no grid, so callers clear or rebind grids themselves. It
    ''' runs on load and again after generating, saving and deleting, so the labels follow the
    ''' stored data.
    ''' </summary>
    Public Sub InitializeForm()
        dgvResults.AutoGenerateColumns = True
        lblForce.Text = IAEA207Report.getForcedCount.ToString & " line(s) will be forced onto the next report"
        lblLastReport.Text = "Latest Report Number: " & IAEA207Report.GetLast207.ToString
        lblUser.Text = GalnoNix.Utility.USERNAME
    End Sub

    ''' <summary>
    ''' Generates a report for the typed date range and binds it. It then records a statistics row
    ''' holding the returned row count and the report number found in the first returned row.
    ''' </summary>
    Private Sub btnProcess_Click(sender As Object, e As EventArgs) Handles btnProcess.Click
        If IsProcessValid() = True Then
            Dim dtStart As Date, dtEnd As Date

            ' IsProcessValid has already passed both strings through IsDate, which follows the
            ' same current-culture rules, so these parses are expected to fill both dates.
            Date.TryParse(txtStartDate.Text, dtStart)
            Date.TryParse(txtEndDate.Text, dtEnd)

            Dim oIAEA207 As New IAEA207Report

            Me.Cursor = Cursors.WaitCursor
            Dim intReportNumber As Integer
            Dim dt As DataTable = oIAEA207.IAEA207(dtStart, dtEnd)
            If dt Is Nothing = False Then
                BindGrid(dt)
                If dt.Rows.Count > 0 Then
                    ' A non-numeric or empty report number leaves intReportNumber at 0, and that 0
                    ' is both shown and stored in the statistics row.
                    Integer.TryParse(dt.Rows(0)("IAEAReportNumber").ToString, intReportNumber)
                    MessageBox.Show(intReportNumber.ToString)
                    ' Example: 12 returned rows of report 345 record count 12 and number 345 under
                    ' the "ICR-207" code, with both range dates and the user name taken from
                    ' lblUser.
                    IAEAReport.insertRepNumberStats("ALL", dt.Rows.Count, "ICR-207", intReportNumber, dtStart, dtEnd, "submitted by " & lblUser.Text, 0)
                Else
                    MessageBox.Show("No data found for the selected date range.")
                End If
            End If
            Me.Cursor = Cursors.Default
            ' RemoveForced runs whatever the generation returned, even Nothing; the staged grid is
            ' then unbound and InitializeForm re-reads the forced count shown in lblForce.
            IAEA207Report.RemoveForced()
            dgvChanges.DataSource = Nothing
            InitializeForm()
        End If
    End Sub

    ''' <summary>
    ''' Re-queries the report-number list each time the tab is entered, binding a new BindingSource
    ''' and making the grid read-only. A Nothing result only shows a message and leaves the previous
    ''' binding in place.
    ''' </summary>
    Private Sub TabPage5_Enter(sender As Object, e As EventArgs) Handles tpReportNumbers.Enter
        Dim bsReportNumbers As New BindingSource
        Dim dtReportNumbers As DataTable

        dtReportNumbers = IAEAReport.GetReportNumbers("207")
        If dtReportNumbers Is Nothing = False Then
            dgvReportNumber.AutoGenerateColumns = True
            bsReportNumbers.DataSource = dtReportNumbers
            dgvReportNumber.DataSource = bsReportNumbers
            dgvReportNumber.ReadOnly = True
        Else
            MsgBox("No Results Found")
        End If
    End Sub

    Private Sub ADD_Column(ByVal dgv As DataGridView, Optional submitted As Boolean = False)
        If submitted = True Then
            'add column button
            Dim colDelete As New DataGridViewButtonColumn()
            Dim colCorrect, colCopy As DataGridViewButtonColumn
            With colDelete
                .Width = 80
                .Name = "Delete"
                .Text = "Delete"
                .UseColumnTextForButtonValue = True
            End With
            dgv.Columns.Insert(0, colDelete)

            colCorrect = New DataGridViewButtonColumn()
            With colCorrect
                .Width = 80
                .Name = "Correct"
                .Text = "Correct"
                .UseColumnTextForButtonValue = True
            End With
            dgv.Columns.Insert(0, colCorrect)

            colCopy = New DataGridViewButtonColumn()
            With colCopy
                .Width = 80
                .Name = "Copy"
                .Text = "Copy/New"
                .UseColumnTextForButtonValue = True
            End With
            dgv.Columns.Insert(0, colCopy)
        Else
            Dim colChanged As New DataGridViewCheckBoxColumn
            With colChanged
                .HeaderText = "Changed"
                .Name = "Changed"
                .Width = 80
            End With
            dgv.Columns.Insert(0, colChanged)
        End If
    End Sub

    ''' <summary>
    ''' Writes every column of dgvResults, including any action or Changed column, as tab-separated
    ''' text. The first line holds the HeaderText values and each grid row follows on its own line,
    ''' with every field followed by a tab. The file name gets a month-day-year_hourminutesecond
    ''' stamp and the .xls extension. It is appended to the BatchReportPath parameter with no
    ''' separator added, so that parameter must end in one.
    ''' </summary>
    Private Sub btnToExcel_Click(sender As Object, e As EventArgs) Handles btnToExcel.Click
        Try
            Dim buffer As String = ""
            Dim header As String = ""
            Dim filename As String = "MELBERIASearchResults" & System.DateTime.Now.ToString("MM-dd-yyyy_HHmmss") & ".xls"
            Dim strFilePath As String = NS_Utility.Utility.GetGlobalParameter(mdiMain.Presentation, "BatchReportPath")

            'add header   
            For count As Integer = 0 To dgvResults.Columns.Count - 1
                header = header & dgvResults.Columns(count).HeaderText & vbTab
            Next
            buffer = buffer & header & vbCrLf

            'add rows/items  
            For i As Integer = 0 To dgvResults.RowCount - 1
                Dim item As String = ""

                For j As Integer = 0 To dgvResults.Rows(i).Cells.Count - 1
                    ' Convert.ToString turns Nothing into an empty string, so empty cells still
                    ' get their tab and the columns stay aligned.
                    item &= Convert.ToString(dgvResults.Rows(i).Cells(j).Value) & vbTab
                Next

                buffer &= item & vbCrLf
            Next

            ' The text is encoded with code page 1254 and written as raw bytes, so the file
            ' carries no byte-order mark.
            Dim enc As Encoding = Encoding.GetEncoding(1254)
            Dim bytes() As Byte = enc.GetBytes(buffer)

            Dim fs = New FileStream(strFilePath & filename, FileMode.Create)
            Dim bw = New BinaryWriter(fs)
            bw.Write(bytes, 0, bytes.Length)
            bw.Flush()
            bw.Close()
            fs.Close()
            ' The finished file is opened by starting IExplore.exe with the full path as its
            ' argument; any failure here or above is reported by the catch with the exception
            ' text.
            Process.Start("IExplore.exe", strFilePath & filename)

        Catch ex As Exception
            MsgBox("Error Exporting " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' When the row being left has uncommitted edits, it is tinted and its Changed cell is set
    ''' True; MainChangesToDT later saves every row whose Changed value is not Nothing. The Changed
    ''' column exists only when BindGrid called ADD_Column with submitted False.
    ''' </summary>
    Private Sub dgvResults_RowValidating(sender As Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvResults.RowValidating
        If dgvResults.IsCurrentRowDirty Then
            'Changed
            dgvResults.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.AliceBlue
            dgvResults.CurrentRow.Cells("Changed").Value = True
        End If
    End Sub

    ''' <summary>
    ''' Marks an edited staged row with changedInfo "updated". ChangesToDT later stamps user, date
    ''' and comment onto rows with a non-empty changedInfo and then clears that flag.
    ''' </summary>
    Private Sub dgvChanges_RowValidating(sender As Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvChanges.RowValidating
        If dgvChanges.IsCurrentRowDirty Then
            'Changed
            dgvChanges.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.AliceBlue
            dgvChanges.Rows(e.RowIndex).Cells("changedInfo").Value = "updated"
        End If
    End Sub

    ''' <summary>
    ''' A save needs a comment because ChangesToDT and MainChangesToDT copy txtChangeComments into
    ''' every row they stamp; a single space already passes this check.
    ''' </summary>
    Private Function IsSaveValid() As Boolean
        If txtChangeComments.Text.Length < 1 Then
            MessageBox.Show("Comment required to save")
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Both dates must pass IsDate, which follows the current culture, so the mm/dd/yyyy in the
    ''' messages describes the expected input rather than the only accepted one.
    ''' </summary>
    Private Function IsProcessValid() As Boolean

        If IsDate(txtStartDate.Text) = False Or txtStartDate.Text.Length < 1 Then
            MessageBox.Show("start Date - blank or wrong format (mm/dd/yyyy).")
            Return False
        End If
        If IsDate(txtEndDate.Text) = False Or txtEndDate.Text.Length < 1 Then
            MessageBox.Show("end Date - blank or wrong format (mm/dd/yyyy).")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Saves in two phases inside one try. First, staged lines from dgvChanges are merged under
    ''' "IAEA207DataNewForce". Second, changed result lines are merged under "IAEA207DataNew" and
    ''' the latest report is renumbered. Each phase that succeeds refreshes the labels and unbinds
    ''' both grids. Any exception ends the save with a message, so a failure in the second phase
    ''' leaves the first phase's merge in place.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim oIAEA207 As New IAEA207Report
        Try
            If IsSaveValid() = True Then
                Dim dt As DataTable = ChangesToDT(dgvChanges)
                ' An open report's grid (it has the Changed column) is read now, before the forced
                ' merge below reloads the form and unbinds it; a submitted one is read after.
                Dim dtMain As DataTable = If(dgvResults.Columns.Contains("Changed"), MainChangesToDT(dgvResults), Nothing)
                If dt.Columns.Count() < 1 Then
                Else
                    If IAEA207Report.Merge207Report(dt, "IAEA207DataNewForce") Then
                        InitializeForm()
                        MessageBox.Show("Forced Rows - Changes Saved")
                        dgvChanges.DataSource = Nothing
                        dgvResults.DataSource = Nothing
                    End If
                End If
                ' For a submitted report dtMain is Nothing, so the main table is built here from
                ' dgvResults as it is now. If the forced merge above succeeded, the grid is
                ' already unbound and has no rows, which leads to the "No Changes" message.
                dt = If(dtMain, MainChangesToDT(dgvResults))
                If dt.Rows.Count < 1 Then
                    MessageBox.Show("No Changes Detected in Main Results")
                Else

                    If IAEA207Report.Merge207Report(dt, "IAEA207DataNew") Then
                        ' Renumber receives the latest report number from GetLast207 once the main
                        ' lines are merged, before the labels are refreshed.
                        IAEA207Report.Renumber(IAEA207Report.GetLast207)
                        InitializeForm()
                        MessageBox.Show("Main Results - Changes Saved")
                        dgvChanges.DataSource = Nothing
                        dgvResults.DataSource = Nothing
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error Occurred saving change" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Placeholder texts that were never changed become empty strings, so a box still showing its
    ''' hint adds no filter. A report number that does not parse, including the "Report Number"
    ''' hint, reaches Get207Report as 0. BindGrid reads txtPastReport again for its editing rules,
    ''' so results found without a number are shown read-only.
    ''' </summary>
    Private Sub btnFind_Click_1(sender As Object, e As EventArgs) Handles btnFind.Click
        Dim oIAEA207 As New IAEA207Report
        Dim intLast207 As Integer
        Dim strShipper As String = If(txtShipRIS.Text = "Shipper RIS", "", txtShipRIS.Text)
        Dim strReceiver As String = If(txtRec.Text = "Receiver RIS", "", txtRec.Text)
        Dim strBatch As String = If(txtBatch.Text = "Batch", "", txtBatch.Text)
        Dim strTransfer As String = If(txtTransfer.Text = "Transfer No", "", txtTransfer.Text)

        Integer.TryParse(txtPastReport.Text, intLast207)
        Dim dt As DataTable = IAEA207Report.Get207Report(intLast207, strShipper, strReceiver, strBatch, strTransfer)
        Dim oIAEA207Report As New IAEA207Report
        BindGrid(dt)
        dgvChanges.DataSource = Nothing

    End Sub

    ''' <summary>
    ''' Clears all columns first so action or Changed columns from the previous binding do not pile
    ''' up, then binds a new BindingSource and shows its count. The first row picks the layout. A
    ''' submitted report with a numeric txtPastReport gets Copy/New, Correct and Delete buttons on a
    ''' gray read-only grid. An open report with a numeric txtPastReport gets the Changed checkbox
    ''' and editable columns. Without a number, the grid is read-only and Submit disabled. An empty
    ''' table changes no button.
    ''' </summary>
    Private Sub BindGrid(ByVal dtSource As DataTable)
        dgvResults.Columns.Clear()
        Dim source As New BindingSource()
        If dtSource Is Nothing = False Then
            source.DataSource = dtSource
            dgvResults.DataSource = source
            lblTotal.Text = "TOTAL records found: " & source.Count.ToString

            Dim firstRow As DataRow = dtSource.Select.FirstOrDefault
            If IsNothing(firstRow) = False Then

                ' DBNull and empty values both give "", so only a non-empty submittedDate counts
                ' as submitted.
                If firstRow("submittedDate").ToString <> "" Then
                    btnIAEASubmit.Enabled = False
                    btnIAEASubmit.Text = "Submitted"
                    If IsNumeric(txtPastReport.Text) = True Then
                        ADD_Column(dgvResults, True)
                        FormatColumns(dgvResults, True)
                    Else
                        FormatColumns(dgvResults, True)
                        btnIAEASubmit.Enabled = False
                    End If
                Else
                    btnIAEASubmit.Enabled = True
                    btnIAEASubmit.Text = "Mark Submitted"
                    If IsNumeric(txtPastReport.Text) = True Then
                        ADD_Column(dgvResults, False)
                        FormatColumns(dgvResults, False)
                    Else
                        FormatColumns(dgvResults, True)
                        btnIAEASubmit.Enabled = False
                    End If
                End If
            End If
        Else
            MsgBox("No Results Found")
        End If
    End Sub

    ''' <summary>
    ''' In submitted mode every column turns read-only and gray. Otherwise only the listed
    ''' upper-cased names stay editable, and all others, including the report and line numbers and
    ''' the Changed checkbox, become read-only and gray. Each listed column except ACTIVE has a
    ''' length warning in dgvResults_CellLeave. The grid passed in must have a forceonreport column,
    ''' because the second loop reads it on every row.
    ''' </summary>
    Public Sub FormatColumns(ByVal dgv As DataGridView, Optional submitted As Boolean = False, Optional changes As Boolean = False)
        For Each col As DataGridViewColumn In dgv.Columns
            If submitted = True Then
                col.ReadOnly = True
                col.DefaultCellStyle.BackColor = Color.LightGray
            Else
                'ReadOnly
                Select Case col.Name.ToUpper
                    ' An empty case keeps the column's default ReadOnly of False; BindGrid and
                    ' lblForce_LinkClicked clear the columns first, so every column here is
                    ' freshly created.
                    Case "T003_IAEAREPORTDATE", "T015_EARLIESTACTDATE_LATESTACTDATE",
                         "T370_IAEASHIPPERRIS", "T372_IAEARECEIVERRIS", "T430_IAEACOMPCODE",
                         "T447_SHIPPERBATCHNAME", "ACTIVE", "T309_ENTRYSTATUS_REFLINE_REFREPORT", "T446_BATCHNUMBER",
                         "TAGELEMENT", "TAGELEMENTWEIGHT", "TAGISOTOPE", "TAGISOTOPEWEIGHT", "TAGELEMENTUNIT", "TAGISOTOPEUNIT", "T435_COMPCODE", "T436_COMPDESC", "T470_NUMBEROFITEMS"
                    Case Else
                        col.ReadOnly = True
                        col.DefaultCellStyle.BackColor = Color.LightGray
                End Select
            End If
        Next
        For Each dgvr As DataGridViewRow In dgv.Rows
            ' Forced lines are drawn in indigo. Value.ToString of a True boolean is "True", while
            ' False or DBNull give other text and keep the default colour.
            If dgvr.Cells("forceonreport").Value.ToString = "True" Then
                dgvr.DefaultCellStyle.ForeColor = Color.Indigo
            End If
        Next
    End Sub
    ''' <summary>
    ''' Marks the shown report submitted, taking its number from the first row's IAEAReportNumber; a
    ''' number of 0 or below only shows an error. The first row's T015 value is split on "/" into
    ''' two yyyyMMdd parts, and a value without "/" raises an index error that the catch reports as
    ''' a failed update. After the two updates the report is fetched again by number and rebound, so
    ''' BindGrid can switch layout if the refetched first row now has a submittedDate.
    ''' </summary>
    Private Sub btnIAEASubmit_Click(sender As Object, e As EventArgs) Handles btnIAEASubmit.Click
        Try
            Dim intReportNumber As Integer
            Dim intCount As Integer
            Dim dateStart As Date
            Dim dateEnd As Date
            Dim dateValue As String = dgvResults.Rows(0).Cells("T015_EarliestActDate_LatestActDate").Value.ToString
            Dim arrDates() As String = dateValue.Split("/"c)

            Date.TryParseExact(arrDates(0), "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dateStart)
            Date.TryParseExact(arrDates(1), "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, dateEnd)

            Integer.TryParse(dgvResults.Rows(0).Cells("IAEAReportNumber").Value.ToString, intReportNumber)
            Integer.TryParse(dgvResults.RowCount.ToString, intCount)

            If intReportNumber > 0 Then
                IAEA207Report.Update207SubmittedDate(intReportNumber)
                IAEA207Report.Update207Version(intReportNumber)
                BindGrid(IAEA207Report.Get207Report(intReportNumber, "", "", "", ""))
            Else
                MessageBox.Show("Error Getting Report ID")
            End If
        Catch ex As Exception
            MessageBox.Show("Error Updating Submitted Date")
        End Try
    End Sub

    ''' <summary>
    ''' Checks the edited text against per-column length caps when the cursor leaves a cell. It only
    ''' warns: the value is neither cut nor rejected, so text over the cap stays in the grid and can
    ''' be saved. Example: leaving T446_BatchNumber with 26 characters shows a maximum of 25 and
    ''' keeps all 26. EditedFormattedValue is used so text still being typed is measured.
    ''' </summary>
    Private Sub dgvResults_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles dgvResults.CellLeave
        Dim cell As DataGridViewCell = dgvResults(e.ColumnIndex, e.RowIndex)
        ' Under Mono, clearing a grid's columns raises CellLeave for a cell already taken off it.
        If cell.OwningColumn Is Nothing Then Exit Sub
        Dim columnName As String = cell.OwningColumn.Name.ToUpper
        Select Case columnName
            Case "T015_EARLIESTACTDATE_LATESTACTDATE"
                If cell.EditedFormattedValue.ToString.Length > 30 Then
                    MessageBox.Show("Max Length of " & cell.OwningColumn.Name & " is 30 ")
                End If
            Case "T003_IAEAREPORTDATE", "TAGELEMENTWEIGHT", "TAGISOTOPEWEIGHT"
                If cell.EditedFormattedValue.ToString.Length > 20 Then
                    MessageBox.Show("Max Length of " & cell.OwningColumn.Name & " is 20 ")
                End If
            Case "T370_IAEASHIPPERRIS", "T372_IAEARECEIVERRIS", "T309_ENTRYSTATUS_REFLINE_REFREPORT"
                If cell.EditedFormattedValue.ToString.Length > 40 Then
                    MessageBox.Show("Max Length of " & cell.OwningColumn.Name & " is 40 ")
                End If
            Case "T430_IAEACOMPCODE", "TAGELEMENT", "TAGISOTOPE", "T435_COMPCODE"
                If cell.EditedFormattedValue.ToString.Length > 10 Then
                    MessageBox.Show("Max Length of " & cell.OwningColumn.Name & " is 10 ")
                End If
            Case "T447_SHIPPERBATCHNAME", "T446_BATCHNUMBER"
                If cell.EditedFormattedValue.ToString.Length > 25 Then
                    MessageBox.Show("Max Length of " & cell.OwningColumn.Name & " is 25 ")
                End If
            Case "TAGELEMENTUNIT", "TAGISOTOPEUNIT"
                If cell.EditedFormattedValue.ToString.Length > 5 Then
                    MessageBox.Show("Max Length of " & cell.OwningColumn.Name & " is 5 ")
                End If
            Case "T436_COMPDESC"
                If cell.EditedFormattedValue.ToString.Length > 50 Then
                    MessageBox.Show("Max Length of " & cell.OwningColumn.Name & " is 50 ")
                End If
            Case "T470_NUMBEROFITEMS"
                If cell.EditedFormattedValue.ToString.Length > 15 Then
                    MessageBox.Show("Max Length of " & cell.OwningColumn.Name & " is 15 ")
                End If

        End Select

    End Sub


    ''' <summary>
    ''' Turns a click on an action button into a staged line whose T309 prefix names the action:
    ''' Delete gives "D/U;", Correct gives "C/U;" and Copy/New gives "A/U;". copyrow returns the
    ''' changes table with the new line appended, and it is rebound to dgvChanges through a new
    ''' BindingSource. Clicks on any other column leave the staged lines as they were.
    ''' </summary>
    Private Sub dgvResults_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvResults.CellContentClick
        Dim dtChanges As DataTable = Nothing
        Try

            If dgvResults.Columns(e.ColumnIndex).Name = "Delete" Then
                Dim dgvrow As DataGridViewRow = dgvResults.Rows(e.RowIndex)
                Dim strTag309 As String = "D/U;"
                dtChanges = copyrow(dgvrow, strTag309)

            ElseIf dgvResults.Columns(e.ColumnIndex).Name = "Correct" Then
                Dim dgvrow As DataGridViewRow = dgvResults.Rows(e.RowIndex)
                Dim strTag309 As String = "C/U;"
                dtChanges = copyrow(dgvrow, strTag309)
            ElseIf dgvResults.Columns(e.ColumnIndex).Name = "Copy" Then
                Dim dgvrow As DataGridViewRow = dgvResults.Rows(e.RowIndex)
                Dim strTag309 As String = "A/U;"
                dtChanges = copyrow(dgvrow, strTag309)
            End If
            If dtChanges Is Nothing = False Then
                Dim bs = New BindingSource()
                bs.DataSource = dtChanges
                dgvChanges.DataSource = bs
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Gives btnSave the staged lines. With no rows it returns a new table with no columns, which
    ''' btnSave treats as nothing to merge. With rows it returns the DataTable behind the changes
    ''' grid's BindingSource itself, so the stamps are written into the grid's own table. Rows
    ''' flagged "updated" by editing or "NEW" by copyrow get the user, today's short date and the
    ''' comment, and their flag is cleared. Unflagged rows, such as untouched forced lines, are
    ''' returned unstamped.
    ''' </summary>
    Private Function ChangesToDT(ByVal dgv As DataGridView) As DataTable
        Dim dtChanged As New DataTable


        If dgv.Rows.Count < 1 Then
        Else
            dtChanged.Columns.Add("IAEAReportID")
            dtChanged.Columns.Add("active", GetType(System.Boolean))
            dtChanged.Columns.Add("IAEAReportNumber")
            dtChanged.Columns.Add("IAEALineNumber")
            dtChanged.Columns.Add("T001_IAEAReportNumber")
            dtChanged.Columns.Add("T002_IAEALineNumber_TotalEntries")
            dtChanged.Columns.Add("T003_IAEAReportDate")
            dtChanged.Columns.Add("T006_IAEAEncoder")
            dtChanged.Columns.Add("T010_IAEAReportType")
            dtChanged.Columns.Add("T015_EarliestActDate_LatestActDate")
            dtChanged.Columns.Add("T207_FacilityCode")
            dtChanged.Columns.Add("T307_RIS")
            dtChanged.Columns.Add("T309_EntryStatus_RefLine_refreport")
            dtChanged.Columns.Add("T309_RefReport")
            dtChanged.Columns.Add("T309_RefLine")
            dtChanged.Columns.Add("T310_TransferSeries")
            dtChanged.Columns.Add("T370_IAEAShipperRIS")
            dtChanged.Columns.Add("T372_IAEAReceiverRIS")
            dtChanged.Columns.Add("T390_ConciseNoteFlag")
            dtChanged.Columns.Add("T407_KeyMeasurementPoint")
            dtChanged.Columns.Add("T411_UseCode")
            dtChanged.Columns.Add("T412_ActivityDate")
            dtChanged.Columns.Add("T430_IAEACompCode")
            dtChanged.Columns.Add("T435_CompCode")
            dtChanged.Columns.Add("T436_CompDesc")
            dtChanged.Columns.Add("T445_NonLatinAlpahID")
            dtChanged.Columns.Add("T446_BatchNumber")
            dtChanged.Columns.Add("T447_ShipperBatchName")
            dtChanged.Columns.Add("T469_MB_OKMP_MM")
            dtChanged.Columns.Add("T470_NumberOfItems")
            dtChanged.Columns.Add("T600_800_WeightData")
            dtChanged.Columns.Add("TagElement")
            dtChanged.Columns.Add("TagElementWeight")
            dtChanged.Columns.Add("TAGElementunit")
            dtChanged.Columns.Add("TagIsotope")
            dtChanged.Columns.Add("TagIsotopeWeight")
            dtChanged.Columns.Add("TagIsotopeunit")
            dtChanged.Columns.Add("EntryStatus")
            dtChanged.Columns.Add("SeriesID")
            dtChanged.Columns.Add("VersionID")
            dtChanged.Columns.Add("MaterialID")
            dtChanged.Columns.Add("ShipperRIS")
            dtChanged.Columns.Add("ReceiverRIS")
            dtChanged.Columns.Add("TransferNumber")
            dtChanged.Columns.Add("ActionCode")
            dtChanged.Columns.Add("ActivityDate")
            dtChanged.Columns.Add("MaterialType")

            dtChanged.Columns.Add("changedBy")
            dtChanged.Columns.Add("changedDate")
            dtChanged.Columns.Add("changedComment")
            dtChanged.Columns.Add("changedInfo")
            dtChanged.Columns.Add("submittedDate")
            dtChanged.Columns.Add("generatedDate")
            dtChanged.Columns.Add("validLineDate")
            dtChanged.Columns.Add("forceOnReport", GetType(System.Boolean))

            ' The assignment requires dgvChanges to be bound through a BindingSource over a
            ' DataTable, as both dgvResults_CellContentClick and lblForce_LinkClicked bind it.
            Dim bs As BindingSource = dgv.DataSource
            dtChanged = bs.DataSource
            For Each dataR As DataRow In dtChanged.Rows
                If dataR("changedInfo").ToString.Length > 0 Then
                    dataR("changedBy") = GalnoNix.Utility.USERNAME
                    dataR("changedDate") = Date.Now().ToShortDateString
                    dataR("changedComment") = txtChangeComments.Text
                    dataR("changedInfo") = ""
                End If
            Next
        End If
        Return dtChanged
    End Function
    ''' <summary>
    ''' Builds a fixed 55-column table and adds one row for each grid row whose Changed value is not
    ''' Nothing. Cells are copied by position, not by name: grid cell j+1 goes to table column j,
    ''' skipping the Changed column at index 0, so the grid's data columns must come in this table's
    ''' order. The copy stops at the second-last cell, so a grid row may hold at most 56 cells.
    ''' </summary>
    Private Function MainChangesToDT(ByVal dgv As DataGridView) As DataTable
        Dim dtChanged As New DataTable

        If dtChanged.Rows.Count > 0 Then
        Else
            dtChanged.Columns.Add("IAEAReportID")
            dtChanged.Columns.Add("active", GetType(System.Boolean))
            dtChanged.Columns.Add("IAEAReportNumber")
            dtChanged.Columns.Add("IAEALineNumber")
            dtChanged.Columns.Add("T001_IAEAReportNumber")
            dtChanged.Columns.Add("T002_IAEALineNumber_TotalEntries")
            dtChanged.Columns.Add("T003_IAEAReportDate")
            dtChanged.Columns.Add("T006_IAEAEncoder")
            dtChanged.Columns.Add("T010_IAEAReportType")
            dtChanged.Columns.Add("T015_EarliestActDate_LatestActDate")
            dtChanged.Columns.Add("T207_FacilityCode")
            dtChanged.Columns.Add("T307_RIS")
            dtChanged.Columns.Add("T309_EntryStatus_RefLine_refreport")
            dtChanged.Columns.Add("T309_RefReport")
            dtChanged.Columns.Add("T309_RefLine")
            dtChanged.Columns.Add("T310_TransferSeries")
            dtChanged.Columns.Add("T370_IAEAShipperRIS")
            dtChanged.Columns.Add("T372_IAEAReceiverRIS")
            dtChanged.Columns.Add("T390_ConciseNoteFlag")
            dtChanged.Columns.Add("T407_KeyMeasurementPoint")
            dtChanged.Columns.Add("T411_UseCode")
            dtChanged.Columns.Add("T412_ActivityDate")
            dtChanged.Columns.Add("T430_IAEACompCode")
            dtChanged.Columns.Add("T435_CompCode")
            dtChanged.Columns.Add("T436_CompDesc")
            dtChanged.Columns.Add("T445_NonLatinAlpahID")
            dtChanged.Columns.Add("T446_BatchNumber")
            dtChanged.Columns.Add("T447_ShipperBatchName")
            dtChanged.Columns.Add("T469_MB_OKMP_MM")
            dtChanged.Columns.Add("T470_NumberOfItems")
            dtChanged.Columns.Add("T600_800_WeightData")
            dtChanged.Columns.Add("TagElement")
            dtChanged.Columns.Add("TagElementWeight")
            dtChanged.Columns.Add("TAGElementunit")
            dtChanged.Columns.Add("TagIsotope")
            dtChanged.Columns.Add("TagIsotopeWeight")
            dtChanged.Columns.Add("TagIsotopeunit")
            dtChanged.Columns.Add("EntryStatus")
            dtChanged.Columns.Add("SeriesID")
            dtChanged.Columns.Add("VersionID")
            dtChanged.Columns.Add("MaterialID")
            dtChanged.Columns.Add("ShipperRIS")
            dtChanged.Columns.Add("ReceiverRIS")
            dtChanged.Columns.Add("TransferNumber")
            dtChanged.Columns.Add("ActionCode")
            dtChanged.Columns.Add("ActivityDate")
            dtChanged.Columns.Add("MaterialType")

            dtChanged.Columns.Add("changedBy")
            dtChanged.Columns.Add("changedDate")
            dtChanged.Columns.Add("changedComment")
            dtChanged.Columns.Add("changedInfo")
            dtChanged.Columns.Add("submittedDate")
            dtChanged.Columns.Add("generatedDate")
            dtChanged.Columns.Add("validLineDate")
            dtChanged.Columns.Add("forceOnReport", GetType(System.Boolean))

            Dim i As Integer
            i = 0
            For Each dataR As DataGridViewRow In dgv.Rows
                If dataR.Cells("Changed").Value Is Nothing = False Then
                    dtChanged.Rows.Add()
                    ' Example: a 56-cell row runs j from 0 to 54, putting cell 1 into IAEAReportID
                    ' and cell 55 into forceOnReport. A 40-cell row fills only the first 39
                    ' columns and leaves the rest empty.
                    For j As Integer = 0 To dataR.Cells.Count - 2
                        dtChanged.Rows(i)(j) = dataR.Cells(j + 1).Value
                    Next
                    ' These stamps overwrite whatever the grid held in the three columns;
                    ' changedInfo keeps the value copied from the grid.
                    dtChanged.Rows(i)("changedBy") = GalnoNix.Utility.USERNAME
                    dtChanged.Rows(i)("changedDate") = System.DateTime.Now.ToShortDateString
                    dtChanged.Rows(i)("changedComment") = txtChangeComments.Text
                    i = i + 1
                End If
            Next
        End If
        Return dtChanged
    End Function

    Private Function copyrow(ByVal row As DataGridViewRow, tag309 As String) As DataTable
        Dim dt As New DataTable
        Dim intRepNo As Integer, intLineNo As Integer
        Dim bs As BindingSource

        'Get datatable from bindingsource of the changes grid
        If dgvChanges.Rows.Count > 0 Then
            bs = dgvChanges.DataSource
            dt = bs.DataSource
        Else
            'provide datatable columns, else datagridview.rows.add wont transfer cell values
            For Each dgvcolumn As DataGridViewColumn In dgvResults.Columns
                If dgvcolumn.ValueType Is Nothing = False Then
                    dt.Columns.Add(dgvcolumn.DataPropertyName, dgvcolumn.ValueType)
                End If
            Next
        End If
        'get report number and Line no from selected row
        Integer.TryParse(row.Cells("IAEAREPORTNUMBER").Value.ToString, intRepNo)
        Integer.TryParse(row.Cells("IAEALINENUMBER").Value.ToString, intLineNo)

        'Increment lineno if Add new line
        If tag309 = "A/U;" Then
            ' Copy/New replaces the source line number with the next one from GetLineNo, so its
            ' reference names a new line. Delete and Correct keep the source line, and a
            ' non-numeric source cell leaves 0 in the reference.
            intLineNo = GetLineNo(intRepNo)
        End If

        Dim rowNew As DataRow = dt.NewRow()
        For i As Integer = 0 To dt.Columns.Count - 1
            Select Case dt.Columns(i).ColumnName.ToUpper
                Case "T309_ENTRYSTATUS_REFLINE_REFREPORT"
                    rowNew(i) = tag309 & intRepNo.ToString & "/" & intLineNo.ToString
                Case "T309_REFREPORT"
                    rowNew(i) = intRepNo.ToString
                Case "T309_REFLINE"
                    rowNew(i) = intLineNo.ToString
                Case "FORCEONREPORT"
                    rowNew(i) = 1
                Case "SUBMITTEDDATE", "IAEAREPORTNUMBER", "IAEALINENUMBER", "T001_IAEAREPORTNUMBER", "T002_IAEALINENUMBER_TOTALENTRIES", "T003_IAEAREPORTDATE"
                    rowNew(i) = DBNull.Value
                Case "CHANGEDINFO"
                    rowNew(i) = "NEW"
                Case Else
                    ' The source cell is looked up by the upper-cased column name; a column with
                    ' no matching cell in the row raises an error that CellContentClick reports.
                    rowNew(i) = row.Cells(dt.Columns(i).ColumnName.ToUpper).Value
            End Select
        Next
        dt.Rows.Add(rowNew)

        Return dt
    End Function
    ''' <summary>
    ''' Finds the line number for a Copy/New line. It scans the staged rows for A/U lines of the
    ''' same report, comparing RefReport as text, and the last match in grid order sets the result
    ''' to its RefLine plus 1. With no match it returns the result grid's row count plus 1. Example:
    ''' a Rows.Count of 40 gives 41 for the first Copy/New, and a second Copy/New for that report
    ''' finds RefLine 41 and gets 42.
    ''' </summary>
    Private Function GetLineNo(repNo As Integer) As Integer
        Dim intIndex As Integer, intLineNo As Integer

        For Each dgvrow As DataGridViewRow In dgvChanges.Rows
            'Maxline for that report in temp table
            If dgvrow.Cells("T309_RefReport").Value.ToString = repNo.ToString And dgvrow.Cells("T309_EntryStatus_RefLine_refreport").Value.ToString.Contains("A/U") Then
                'Get maxline +1 for A/U row insert
                Integer.TryParse(dgvrow.Cells("T309_RefLine").Value.ToString, intLineNo)
                intIndex = intLineNo + 1
            End If
        Next

        If intIndex = 0 Then
            Integer.TryParse((dgvResults.Rows.Count + 1).ToString, intIndex)
        End If
        Return intIndex
    End Function

    ''' <summary>
    ''' Loads the forced lines that getForcedReports returns into the changes grid, with fresh
    ''' columns and the open-report editing rules. They can then be edited there and saved through
    ''' the first phase of btnSave_Click.
    ''' </summary>
    Private Sub lblForce_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblForce.LinkClicked
        dgvChanges.Columns.Clear()
        Dim ds As DataTable = IAEA207Report.getForcedReports
        If ds Is Nothing = False Then
            Dim source As New BindingSource
            source.DataSource = ds
            dgvChanges.DataSource = source
            FormatColumns(dgvChanges, False, True)
        End If
    End Sub

    ''' <summary>
    ''' Writes active result rows as tagged text, one line per row. Each field is its three-digit
    ''' tag, a colon and the cell text; fields are joined by "#", and every line ends with "#".
    ''' After the fixed tags come the TagElement weight entry and, only for TagElement values 620,
    ''' 610, 800 or 700, the TagIsotope weight entry. Rows whose active cell is not "True",
    ''' including empty ones, are skipped. The file goes to BatchReportPath under a timestamped .txt
    ''' name and is opened with its associated program.
    ''' </summary>
    Private Sub btnCSV_Click(sender As Object, e As EventArgs) Handles btnCSV.Click
        Try
            Dim buffer As String = ""
            Dim header As String = ""
            Dim element As Decimal = 0D
            Dim filename As String = "MELBERIA207TaggedData" & System.DateTime.Now.ToString("MM-dd-yyyy_HHmmss") & ".txt"
            Dim strFilePath As String = NS_Utility.Utility.GetGlobalParameter(mdiMain.Presentation, "BatchReportPath")

            'add rows/items  
            For i As Integer = 0 To dgvResults.RowCount - 1
                Dim item As String = ""
                If Convert.ToString(dgvResults.Rows(i).Cells("active").Value) = "True" Then
                    item = "001:" & Convert.ToString(dgvResults.Rows(i).Cells("T001_IAEAReportNumber").Value)
                    item = item & "#002:" & Convert.ToString(dgvResults.Rows(i).Cells("T002_IAEALineNumber_TotalEntries").Value)
                    item = item & "#003:" & Convert.ToString(dgvResults.Rows(i).Cells("T003_IAEAReportDate").Value)
                    item = item & "#006:" & Convert.ToString(dgvResults.Rows(i).Cells("T006_IAEAEncoder").Value)
                    item = item & "#010:" & Convert.ToString(dgvResults.Rows(i).Cells("T010_IAEAReportType").Value)
                    item = item & "#015:" & Convert.ToString(dgvResults.Rows(i).Cells("T015_EarliestActDate_LatestActDate").Value)
                    item = item & "#207:" & Convert.ToString(dgvResults.Rows(i).Cells("T207_FacilityCode").Value)
                    item = item & "#307:" & Convert.ToString(dgvResults.Rows(i).Cells("T307_RIS").Value)
                    item = item & "#309:" & Convert.ToString(dgvResults.Rows(i).Cells("T309_EntryStatus_RefLine_refreport").Value)
                    item = item & "#310:" & Convert.ToString(dgvResults.Rows(i).Cells("T310_TransferSeries").Value)
                    item = item & "#370:" & Convert.ToString(dgvResults.Rows(i).Cells("T370_IAEAShipperRIS").Value)
                    item = item & "#372:" & Convert.ToString(dgvResults.Rows(i).Cells("T372_IAEAReceiverRIS").Value)
                    item = item & "#390:" & Convert.ToString(dgvResults.Rows(i).Cells("T390_ConciseNoteFlag").Value)
                    item = item & "#407:" & Convert.ToString(dgvResults.Rows(i).Cells("T407_KeyMeasurementPoint").Value)
                    item = item & "#411:" & Convert.ToString(dgvResults.Rows(i).Cells("T411_UseCode").Value)
                    item = item & "#412:" & Convert.ToString(dgvResults.Rows(i).Cells("T412_ActivityDate").Value)
                    item = item & "#430:" & Convert.ToString(dgvResults.Rows(i).Cells("T430_IAEACompCode").Value)
                    item = item & "#435:" & Convert.ToString(dgvResults.Rows(i).Cells("T435_CompCode").Value)
                    item = item & "#436:" & Convert.ToString(dgvResults.Rows(i).Cells("T436_CompDesc").Value)
                    item = item & "#446:" & Convert.ToString(dgvResults.Rows(i).Cells("T446_BatchNumber").Value)
                    item = item & "#447:" & Convert.ToString(dgvResults.Rows(i).Cells("T447_ShipperBatchName").Value)
                    item = item & "#469:" & Convert.ToString(dgvResults.Rows(i).Cells("T469_MB_OKMP_MM").Value)
                    item = item & "#470:" & Convert.ToString(dgvResults.Rows(i).Cells("T470_NumberOfItems").Value)

                    ' Decimal.TryParse leaves 0 on failure, so an unreadable weight is written as
                    ' 0.00. The value is shown with two decimals and its comma group separators
                    ' removed. Example: 1234.5 formats as "1,234.50" and is written as "1234.50",
                    ' followed directly by the unit text.
                    Decimal.TryParse(Convert.ToString(dgvResults.Rows(i).Cells("TagElementWeight").Value), element)
                    item = item & "#" & Convert.ToString(dgvResults.Rows(i).Cells("TagElement").Value) & ": " & FormatNumber(element, 2).Replace(",", "") & Convert.ToString(dgvResults.Rows(i).Cells("TagElementunit").Value)

                    ' The isotope weight reuses the element variable; TryParse overwrites it, so
                    ' an unreadable isotope weight also becomes 0.00 rather than the element's
                    ' value.
                    Select Case Convert.ToString(dgvResults.Rows(i).Cells("TagElement").Value)
                        Case "620", "610", "800", "700"
                            Decimal.TryParse(Convert.ToString(dgvResults.Rows(i).Cells("TagIsotopeWeight").Value), element)
                            item = item & "#" & Convert.ToString(dgvResults.Rows(i).Cells("TagIsotope").Value) & ": " & FormatNumber(element, 2).Replace(",", "") & Convert.ToString(dgvResults.Rows(i).Cells("TagIsotopeunit").Value)
                    End Select
                    buffer = buffer & item & "#" & vbCrLf
                End If
            Next

            Dim enc As Encoding = Encoding.GetEncoding(1254)
            Dim bytes() As Byte = enc.GetBytes(buffer)

            Dim fs = New FileStream(strFilePath & filename, FileMode.Create)
            Dim bw = New BinaryWriter(fs)
            bw.Write(bytes, 0, bytes.Length)
            bw.Flush()
            bw.Close()
            fs.Close()

            If IO.File.Exists(strFilePath & filename) = True Then
                Process.Start(strFilePath & filename)
            End If


        Catch ex As Exception
            MsgBox("Error Exporting " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the report whose number is typed in txtReportNumber, after a Yes confirmation; a
    ''' non-numeric entry becomes 0 and is still passed on. When is207Closed returns a date, the
    ''' report counts as closed and nothing is deleted. Otherwise Delete207Report's row count is
    ''' shown, the result grid's columns are cleared and the labels refreshed.
    ''' </summary>
    Private Sub btnDelete_Click_1(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim result As DialogResult = MessageBox.Show("Are you sure you want to delete this report?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = DialogResult.Yes Then
            Dim intReportNumber As Integer
            Integer.TryParse(txtReportNumber.Text, intReportNumber)
            Dim dtCloseDate As Date? = IAEA207Report.is207Closed(intReportNumber)
            If dtCloseDate.HasValue = True Then
                MessageBox.Show(intReportNumber.ToString & " was closed on " & dtCloseDate.ToString & " and cannot be deleted")
            Else
                Dim intRowsDeleted As Integer = IAEA207Report.Delete207Report(intReportNumber)
                dgvResults.Columns.Clear()
                MessageBox.Show("Deleted " & intRowsDeleted.ToString & " rows. Report number " & intReportNumber.ToString)
                InitializeForm()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Hint-text pattern shared by the search boxes below. Entering a box that shows its gray hint
    ''' clears it and switches to black text, and leaving it empty puts the gray hint back. The
    ''' search handlers turn these exact hint strings into empty filters or a report number of 0, so
    ''' typing a hint word by hand is read the same way.
    ''' </summary>
    Private Sub txtPastReport_Enter(sender As Object, e As EventArgs) Handles txtPastReport.Enter
        If txtPastReport.Text = "Report Number" Then
            txtPastReport.Text = ""
            txtPastReport.ForeColor = Color.Black
        End If
    End Sub

    Private Sub txtPastReport_Leave(sender As Object, e As EventArgs) Handles txtPastReport.Leave
        If txtPastReport.Text = "" Then
            txtPastReport.Text = "Report Number"
            txtPastReport.ForeColor = Color.Gray
        End If
    End Sub

    Private Sub txtBatch_Enter(sender As Object, e As EventArgs) Handles txtBatch.Enter
        If txtBatch.Text = "Batch" Then
            txtBatch.Text = ""
            txtBatch.ForeColor = Color.Black
        End If
    End Sub

    Private Sub txtBatch_Leave(sender As Object, e As EventArgs) Handles txtBatch.Leave
        If txtBatch.Text = "" Then
            txtBatch.Text = "Batch"
            txtBatch.ForeColor = Color.Gray
        End If
    End Sub

    Private Sub txtTransfer_Enter(sender As Object, e As EventArgs) Handles txtTransfer.Enter
        If txtTransfer.Text = "Transfer No" Then
            txtTransfer.Text = ""
            txtTransfer.ForeColor = Color.Black
        End If
    End Sub

    Private Sub txtTransfer_Leave(sender As Object, e As EventArgs) Handles txtTransfer.Leave
        If txtTransfer.Text = "" Then
            txtTransfer.Text = "Transfer No"
            txtTransfer.ForeColor = Color.Gray
        End If
    End Sub

    Private Sub txtRec_Enter(sender As Object, e As EventArgs) Handles txtRec.Enter
        If txtRec.Text = "Receiver RIS" Then
            txtRec.Text = ""
            txtRec.ForeColor = Color.Black
        End If
    End Sub

    Private Sub txtRec_Leave(sender As Object, e As EventArgs) Handles txtRec.Leave
        If txtRec.Text = "" Then
            txtRec.Text = "Receiver RIS"
            txtRec.ForeColor = Color.Gray
        End If
    End Sub

    Private Sub txtShipRIS_Enter(sender As Object, e As EventArgs) Handles txtShipRIS.Enter
        If txtShipRIS.Text = "Shipper RIS" Then
            txtShipRIS.Text = ""
            txtShipRIS.ForeColor = Color.Black
        End If
    End Sub

    Private Sub txtShipRIS_Leave(sender As Object, e As EventArgs) Handles txtShipRIS.Leave
        If txtShipRIS.Text = "" Then
            txtShipRIS.Text = "Shipper RIS"
            txtShipRIS.ForeColor = Color.Gray
        End If
    End Sub

    Private Sub llFindInfo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llFindInfo.LinkClicked
        MessageBox.Show("If you need to make a change to a previously submitted report, search by Report Number only.")
    End Sub

    ''' <summary>
    ''' Refreshes the CN counters from IAEA207CN each time the tab is entered.
    ''' </summary>
    Private Sub TabPage2_Enter(sender As Object, e As EventArgs) Handles TabPage2.Enter
        lblLastReportCN.Text = "Last Report with CN: " & IAEA207CN.GetLast207CN.ToString
        lblTotalCNs.Text = "Total Number of CNs to date: " & IAEA207CN.TotalCN.ToString
        dgvCN.AutoGenerateColumns = True
    End Sub

    ''' <summary>
    ''' Same hint handling as the main search: hint texts become empty filters and an unparsed
    ''' report number becomes 0. A Nothing result keeps the previous grid binding and shows a
    ''' message.
    ''' </summary>
    Private Sub btnFindCN_Click(sender As Object, e As EventArgs) Handles btnFindCN.Click
        Dim bsCN As New BindingSource
        Dim dt As DataTable
        Dim intLast207 As Integer
        Dim strShipper As String = If(txtCNSRIS.Text = "Shipper RIS", "", txtCNSRIS.Text)
        Dim strReceiver As String = If(TXTCNRRIS.Text = "Receiver RIS", "", TXTCNRRIS.Text)

        Integer.TryParse(txtCNReportNumber.Text, intLast207)
        dt = IAEA207CN.GetCN(intLast207, strShipper, strReceiver)
        If dt Is Nothing = False Then
            dgvCN.AutoGenerateColumns = True
            bsCN.DataSource = dt
            dgvCN.DataSource = bsCN
        Else
            MsgBox("No Results Found")
        End If
    End Sub

    ''' <summary>
    ''' Writes every CN grid row, with no active filter, as "#"-joined tagged fields ending in "#".
    ''' Cells are read from columns named by the tag numbers themselves, so the CN query must return
    ''' the seven columns named here. Encoding, file location and opening follow btnCSV_Click.
    ''' </summary>
    Private Sub btnToTxtCN_Click(sender As Object, e As EventArgs) Handles btnToTxtCN.Click
        Try
            Dim buffer As String = ""
            Dim header As String = ""
            Dim filename As String = "CN-207" & System.DateTime.Now.ToString("MM-dd-yyyy_HHmmss") & ".txt"
            Dim strFilePath As String = NS_Utility.Utility.GetGlobalParameter(mdiMain.Presentation, "BatchReportPath")

            'add rows/items  
            For i As Integer = 0 To dgvCN.RowCount - 1
                Dim item As String = ""

                item = "001:" & Convert.ToString(dgvCN.Rows(i).Cells("001").Value)
                item = item & "#002:" & Convert.ToString(dgvCN.Rows(i).Cells("002").Value)
                item = item & "#003:" & Convert.ToString(dgvCN.Rows(i).Cells("003").Value)
                item = item & "#010:" & Convert.ToString(dgvCN.Rows(i).Cells("010").Value)
                item = item & "#099:" & Convert.ToString(dgvCN.Rows(i).Cells("099").Value)
                item = item & "#207:" & Convert.ToString(dgvCN.Rows(i).Cells("207").Value)
                item = item & "#391:" & Convert.ToString(dgvCN.Rows(i).Cells("391").Value) & "#"

                buffer = buffer & item & vbCrLf

            Next

            Dim enc As Encoding = Encoding.GetEncoding(1254)
            Dim bytes() As Byte = enc.GetBytes(buffer)

            Dim fs = New FileStream(strFilePath & filename, FileMode.Create)
            Dim bw = New BinaryWriter(fs)
            bw.Write(bytes, 0, bytes.Length)
            bw.Flush()
            bw.Close()
            fs.Close()

            If IO.File.Exists(strFilePath & filename) = True Then
                Process.Start(strFilePath & filename)
            End If

        Catch ex As Exception
            MsgBox("Error Exporting " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same gray-hint pattern as the main search boxes, applied to the CN search fields.
    ''' </summary>
    Private Sub txtCNReportNumber_Enter(sender As Object, e As EventArgs) Handles txtCNReportNumber.Enter
        If txtCNReportNumber.Text = "Report Number" Then
            txtCNReportNumber.Text = ""
            txtCNReportNumber.ForeColor = Color.Black
        End If
    End Sub

    Private Sub txtCNReportNumber_Leave(sender As Object, e As EventArgs) Handles txtCNReportNumber.Leave
        If txtCNReportNumber.Text = "" Then
            txtCNReportNumber.Text = "Report Number"
            txtCNReportNumber.ForeColor = Color.Gray
        End If
    End Sub

    Private Sub TXTCNRRIS_Enter(sender As Object, e As EventArgs) Handles TXTCNRRIS.Enter
        If TXTCNRRIS.Text = "Receiver RIS" Then
            TXTCNRRIS.Text = ""
            TXTCNRRIS.ForeColor = Color.Black
        End If
    End Sub

    Private Sub TXTCNRRIS_Leave(sender As Object, e As EventArgs) Handles TXTCNRRIS.Leave
        If TXTCNRRIS.Text = "" Then
            TXTCNRRIS.Text = "Receiver RIS"
            TXTCNRRIS.ForeColor = Color.Gray
        End If
    End Sub

    Private Sub txtCNSRIS_Enter(sender As Object, e As EventArgs) Handles txtCNSRIS.Enter
        If txtCNSRIS.Text = "Shipper RIS" Then
            txtCNSRIS.Text = ""
            txtCNSRIS.ForeColor = Color.Black
        End If
    End Sub

    Private Sub txtCNSRIS_Leave(sender As Object, e As EventArgs) Handles txtCNSRIS.Leave
        If txtCNSRIS.Text = "" Then
            txtCNSRIS.Text = "Shipper RIS"
            txtCNSRIS.ForeColor = Color.Gray
        End If

    End Sub

    Private Sub llSubmitInfo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llSubmitInfo.LinkClicked
        MessageBox.Show("Once the report is marked submitted, it can no longer be modified via IAEA screen, nor the transaction edit screen.")
    End Sub

End Class
