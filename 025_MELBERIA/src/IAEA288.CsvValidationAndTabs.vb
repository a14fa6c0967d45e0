' Exports the checked rows of the results grid to a tagged text file, warns when grid cells exceed
' length limits, deletes a report that is not closed, manages placeholder text in the search
' boxes, and refreshes labels and grids when tab pages are entered. The export walks dgvResults
' row by row and builds one line of numbered "tag:value" fields per active row. It then writes the
' whole buffer in one pass to the directory named by the BatchReportPath global parameter and
' opens the file. Most handlers pass cbRIS.SelectedValue to the data layer, so that combo must
' have a selection before they run.
Imports GalnoNix
Imports System.IO
Imports System.Text
Imports NS_Utility
Imports NS_Base
Imports CALVALIO
Imports NS_Transaction

Partial Public Class IAEA288
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the export in memory first and writes to disk only after every row has been
    ''' formatted. A failure while reading a row therefore writes no file at all.
    ''' </summary>
    Private Sub btnCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCSV.Click
        Try
            Dim buffer As String = "", sF As String = ""
            Dim sReturn As String = ""
            ' Shared by every weight parse below. Decimal.TryParse sets it to 0 when the text does
            ' not parse, so a blank or non-numeric weight is written as 0.00 and not as the
            ' previous row's value.
            Dim sNum As Decimal = Nothing

            ' The name is stamped with local time to the second. Two exports within the same
            ' second get the same name, and FileMode.Create below overwrites the first file.
            Dim sFileName As String = "MELBERIA288TaggedData" & DateTime.Now.ToString("MM-dd-yyyy_HHmmss") & ".txt"


            ' The directory is joined to the file name by plain concatenation, so the parameter
            ' value must end with a path separator.
            Dim NuclearDir As String = NS_Utility.Utility.GetGlobalParameter(mdiMain.Presentation, "BatchReportPath")

            For i = 0 To dgvResults.RowCount - 1
                sReturn = ""
                ' A checked Boolean cell converts to "True". An unchecked, empty or DBNull cell
                ' converts to something else, and that row is skipped.
                If Convert.ToString(dgvResults.Rows(i).Cells("active").Value) = "True" Then
                    ' Each fixed field is written as its three-digit tag, a colon and the raw cell
                    ' text, with "#" between fields. An empty cell still produces its tag with
                    ' nothing after the colon.
                    sReturn = "001:" & Convert.ToString(dgvResults.Rows(i).Cells("T001_IAEAReportNumber").Value)
                    sReturn &= "#002:" & Convert.ToString(dgvResults.Rows(i).Cells("T002_IAEALineNumber_TotalEntries").Value)
                    sReturn &= "#003:" & Convert.ToString(dgvResults.Rows(i).Cells("T003_IAEAReportDate").Value)
                    sReturn &= "#006:" & Convert.ToString(dgvResults.Rows(i).Cells("T006_IAEAEncoder").Value)
                    sReturn &= "#010:" & Convert.ToString(dgvResults.Rows(i).Cells("T010_IAEAReportType").Value)
                    sReturn &= "#015:" & Convert.ToString(dgvResults.Rows(i).Cells("T015_EarliestActDate_LatestActDate").Value)
                    sReturn &= "#207:" & Convert.ToString(dgvResults.Rows(i).Cells("T207_FacilityCode").Value)
                    sReturn &= "#307:" & Convert.ToString(dgvResults.Rows(i).Cells("T307_RIS").Value)
                    sReturn &= "#309:" & Convert.ToString(dgvResults.Rows(i).Cells("T309_EntryStatus_RefLine_refreport").Value)
                    sReturn &= "#310:" & Convert.ToString(dgvResults.Rows(i).Cells("T310_TransferSeries").Value)
                    sReturn &= "#370:" & Convert.ToString(dgvResults.Rows(i).Cells("T370_IAEAShipperRIS").Value)
                    sReturn &= "#372:" & Convert.ToString(dgvResults.Rows(i).Cells("T372_IAEAReceiverRIS").Value)
                    sReturn &= "#390:" & Convert.ToString(dgvResults.Rows(i).Cells("T390_ConciseNoteFlag").Value)
                    sReturn &= "#407:" & Convert.ToString(dgvResults.Rows(i).Cells("T407_KeyMeasurementPoint").Value)
                    sReturn &= "#411:" & Convert.ToString(dgvResults.Rows(i).Cells("T411_UseCode").Value)
                    sReturn &= "#412:" & Convert.ToString(dgvResults.Rows(i).Cells("T412_ActivityDate").Value)
                    sReturn &= "#430:" & Convert.ToString(dgvResults.Rows(i).Cells("T430_IAEACompCode").Value)
                    sReturn &= "#435:" & Convert.ToString(dgvResults.Rows(i).Cells("T435_CompCode").Value)
                    sReturn &= "#446:" & Convert.ToString(dgvResults.Rows(i).Cells("T446_BatchNumber").Value)
                    sReturn &= "#447:" & Convert.ToString(dgvResults.Rows(i).Cells("T447_ShipperBatchName").Value)
                    sReturn &= "#469:" & Convert.ToString(dgvResults.Rows(i).Cells("T469_MB_OKMP_MM").Value)
                    sReturn &= "#470:" & Convert.ToString(dgvResults.Rows(i).Cells("T470_NumberOfItems").Value)
                    Decimal.TryParse(Convert.ToString(dgvResults.Rows(i).Cells("TagElementWeight").Value), sNum)
                    ' The element's tag number comes from the row's TagElement cell, and ": " adds
                    ' a space that the fixed fields lack. The weight is formatted to two decimals,
                    ' its group separators are removed, and the unit follows with no space. For
                    ' example, 1234.5 with unit "g" gives "1,234.50", which becomes "1234.50g".
                    sReturn &= "#" & Convert.ToString(dgvResults.Rows(i).Cells("TagElement").Value) & ": " & FormatNumber(sNum, 2).Replace(",", "") & Convert.ToString(dgvResults.Rows(i).Cells("TagElementunit").Value)
                    ' Rows with action code "M" get a second element entry built from the "To"
                    ' columns in the same format.
                    If Convert.ToString(dgvResults.Rows(i).Cells("ActionCode").Value) = "M" Then
                        Decimal.TryParse(Convert.ToString(dgvResults.Rows(i).Cells("TagToElementWeight").Value), sNum)
                        sReturn &= "#" & Convert.ToString(dgvResults.Rows(i).Cells("TagToElement").Value) & ": " & FormatNumber(sNum, 2).Replace(",", "") & Convert.ToString(dgvResults.Rows(i).Cells("TagToElementunit").Value)
                    End If
                    ' For element tags 620, 610 and 800, the isotope entries are written only when
                    ' the selected RIS starts with "YK". For any other element tag, they are
                    ' written regardless of the RIS.
                    If Convert.ToString(dgvResults.Rows(i).Cells("TagElement").Value) = "620" Or Convert.ToString(dgvResults.Rows(i).Cells("TagElement").Value) = "610" Or Convert.ToString(dgvResults.Rows(i).Cells("TagElement").Value) = "800" Then
                        If cbRIS.SelectedValue.ToString.StartsWith("YK") Then
                            Decimal.TryParse(Convert.ToString(dgvResults.Rows(i).Cells("TagIsotopeWeight").Value), sNum)
                            sReturn &= "#" & Convert.ToString(dgvResults.Rows(i).Cells("TagIsotope").Value) & ": " & FormatNumber(sNum, 2).Replace(",", "") & Convert.ToString(dgvResults.Rows(i).Cells("TagIsotopeunit").Value)
                            If Convert.ToString(dgvResults.Rows(i).Cells("ActionCode").Value) = "M" Then
                                Decimal.TryParse(Convert.ToString(dgvResults.Rows(i).Cells("TagToIsotopeWeight").Value), sNum)
                                sReturn &= "#" & Convert.ToString(dgvResults.Rows(i).Cells("TagToIsotope").Value) & ": " & FormatNumber(sNum, 2).Replace(",", "") & Convert.ToString(dgvResults.Rows(i).Cells("TagToIsotopeunit").Value)
                            End If
                        End If

                    Else
                        Decimal.TryParse(Convert.ToString(dgvResults.Rows(i).Cells("TagIsotopeWeight").Value), sNum)
                        sReturn &= "#" & Convert.ToString(dgvResults.Rows(i).Cells("TagIsotope").Value) & ": " & FormatNumber(sNum, 2).Replace(",", "") & Convert.ToString(dgvResults.Rows(i).Cells("TagIsotopeunit").Value)
                        If Convert.ToString(dgvResults.Rows(i).Cells("ActionCode").Value) = "M" Then
                            Decimal.TryParse(Convert.ToString(dgvResults.Rows(i).Cells("TagToIsotopeWeight").Value), sNum)
                            sReturn &= "#" & Convert.ToString(dgvResults.Rows(i).Cells("TagToIsotope").Value) & ": " & FormatNumber(sNum, 2).Replace(",", "") & Convert.ToString(dgvResults.Rows(i).Cells("TagToIsotopeunit").Value)
                        End If
                    End If
                    ' Every exported row ends with a trailing "#" and a line break, and all rows
                    ' go into one string.
                    buffer &= sReturn & "#" & vbNewLine
                End If


            Next
            ' The text is encoded with code page 1254 so the bytes on disk follow that single-byte
            ' page and not the UTF-8 that .NET text writers use by default.
            Dim enc As Encoding = Encoding.GetEncoding(1254)
            Dim bytes() As Byte = enc.GetBytes(buffer)

            Dim fstream = New FileStream(NuclearDir & sFileName, FileMode.Create)
            Dim bw As New BinaryWriter(fstream)

            bw.Write(bytes, 0, bytes.Length)
            bw.Flush()
            ' Closing the BinaryWriter also closes the FileStream it wraps, so the file is
            ' complete before the existence check and the launch.
            bw.Close()
            fstream.Close()
            If File.Exists(NuclearDir & sFileName) Then
                ' Process.Start on a file path opens it with the application the shell associates
                ' with .txt files.
                Process.Start(NuclearDir & sFileName)
            End If
        Catch ex As Exception
            ' Any failure along the way ends here, including a missing directory or an empty cbRIS
            ' selection, and only the exception text is shown.
            MsgBox("Error Exporting " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only warns. A message box appears, but the edit is neither cancelled nor trimmed, so the
    ''' long value stays in the cell. Column names are upper-cased before matching, so the checks
    ''' ignore case.
    ''' </summary>
    Private Sub ValidateCell(ByVal cell As DataGridViewCell)
        ' Under Mono, clearing a grid's columns raises CellLeave for a cell already taken off it.
        If cell.OwningColumn Is Nothing Then Exit Sub
        Dim colName = cell.OwningColumn.Name.ToUpper()
        Select Case colName
            Case "T015_EARLIESTACTDATE_LATESTACTDATE"
                ' EditedFormattedValue holds the text still in the editor, so the check measures
                ' what the user typed even before it is committed.
                If cell.EditedFormattedValue.ToString.Length > 30 Then MessageBox.Show("Max Length of " & cell.OwningColumn.Name & " is 30 ")
            Case "T003_IAEAREPORTDATE"
                If cell.EditedFormattedValue.ToString.Length > 20 Then MessageBox.Show("Max Length of " & cell.OwningColumn.Name & " is 20 ")
            Case "TAGELEMENTWEIGHT", "TAGISOTOPEWEIGHT"
                If cell.EditedFormattedValue.ToString.Length > 20 Then MessageBox.Show("Max Length of " & cell.OwningColumn.Name & " is 20 ")
            Case "T370_IAEASHIPPERRIS", "T372_IAEARECEIVERRIS", "T309_ENTRYSTATUS_REFLINE_REFREPORT"
                If cell.EditedFormattedValue.ToString.Length > 40 Then MessageBox.Show("Max Length of " & cell.OwningColumn.Name & " is 40 ")
            Case "T430_IAEACOMPCODE", "TAGELEMENT", "TAGISOTOPE", "T435_COMPCODE"
                If cell.EditedFormattedValue.ToString.Length > 10 Then MessageBox.Show("Max Length of " & cell.OwningColumn.Name & " is 10 ")
            Case "T447_SHIPPERBATCHNAME", "T446_BATCHNUMBER"
                If cell.EditedFormattedValue.ToString.Length > 25 Then MessageBox.Show("Max Length of " & cell.OwningColumn.Name & " is 25 ")
            Case "TAGELEMENTUNIT", "TAGISOTOPEUNIT"
                If cell.EditedFormattedValue.ToString.Length > 5 Then MessageBox.Show("Max Length of " & cell.OwningColumn.Name & " is 5 ")
            Case "T436_COMPDESC"
                If cell.EditedFormattedValue.ToString.Length > 50 Then MessageBox.Show("Max Length of " & cell.OwningColumn.Name & " is 50 ")
            Case "T470_NUMBEROFITEMS"
                If cell.EditedFormattedValue.ToString.Length > 15 Then MessageBox.Show("Max Length of " & cell.OwningColumn.Name & " is 15 ")
            Case "TAGTOELEMENT", "TAGTOISOTOPE"
                If cell.EditedFormattedValue.ToString.Length > 10 Then MessageBox.Show("Max Length of " & cell.OwningColumn.Name & " is 10 ")
        End Select
        ' These suffix rules run after the Select. They also cover columns not listed above, such
        ' as TagToElementWeight at 20 characters and TagToElementUnit at 5. A column matched both
        ' by a Case and by a suffix is checked twice.
        If cell.OwningColumn.Name.ToUpper.EndsWith("WEIGHT") Then
            If cell.EditedFormattedValue.ToString.Length > 20 Then MessageBox.Show("Max Length of " & cell.OwningColumn.Name & " is 20 ")
        End If
        If cell.OwningColumn.Name.ToUpper.EndsWith("UNIT") Then
            If cell.EditedFormattedValue.ToString.Length > 5 Then MessageBox.Show("Max Length of " & cell.OwningColumn.Name & " is 5 ")
        End If
    End Sub
    Private Sub dgvChanges_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles dgvChanges.CellLeave
        ' The event's column and row indexes identify the cell being left, so that cell is
        ' validated and not the one gaining focus.
        Dim currentCell As DataGridViewCell = dgvChanges.Item(e.ColumnIndex, e.RowIndex)
        ValidateCell(currentCell) 'CHECK FOR LENGTH

    End Sub
    Private Sub dgvResults_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles dgvResults.CellLeave
        'THIS RUNS CHECKS ON CELL

        Dim currentCell As DataGridViewCell = dgvResults.Item(e.ColumnIndex, e.RowIndex)
        ValidateCell(currentCell) 'CHECK FOR LENGTH

    End Sub

    ''' <summary>
    ''' Deletion goes ahead only when the user confirms and the report is not closed. Afterwards the
    ''' form is reset so no deleted rows stay visible.
    ''' </summary>
    Private Sub btnDelete_Click_1(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim dR As DialogResult = MessageBox.Show("Are you sure you want to delete this report?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        Dim ReportNumber As Integer
        Dim RowsEffected As Integer
        If dR = Windows.Forms.DialogResult.Yes Then
            ' A report number that does not parse leaves ReportNumber at 0, and 0 is passed on to
            ' the closed check and the delete.
            Integer.TryParse(txtReportNumber.Text, ReportNumber)
            ' A returned date means the report is closed. Exit Sub then leaves the grid and the
            ' form untouched.
            Dim ClosedDate As Date? = IAEA288REport.is288Closed(ReportNumber, cbRIS.SelectedValue.ToString)
            If ClosedDate.HasValue Then
                MessageBox.Show(ReportNumber.ToString & " was closed on " & ClosedDate.ToString & " and cannot be deleted")
                Exit Sub
            Else
                RowsEffected = IAEA288REport.Delete288Report(ReportNumber, cbRIS.SelectedValue.ToString)
            End If
            ' The result columns are cleared before the form is re-initialised, so the stale grid
            ' layout is gone before ClearGrids runs.
            dgvResults.Columns.Clear()
            MessageBox.Show("Deleted " & RowsEffected.ToString & " rows. Report number " & ReportNumber.ToString)
            InitializeForm()
            ClearGrids()
        End If
    End Sub

    ''' <summary>
    ''' This handler and the matching Leave handlers below form placeholder pairs. Enter clears the
    ''' box and turns the text black only when it exactly equals the placeholder. Leave puts the
    ''' gray placeholder back when the box is empty.
    ''' </summary>
    Private Sub txtPastReport_Enter(sender As Object, e As EventArgs)
        If txtPastReport.Text = "Report Number" Then
            txtPastReport.Text = ""
            txtPastReport.ForeColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' The placeholder is restored only when the box is fully empty, so a box holding spaces keeps
    ''' them.
    ''' </summary>
    Private Sub txtPastReport_Leave(sender As Object, e As EventArgs)
        If txtPastReport.Text = "" Then
            txtPastReport.Text = "Report Number"
            txtPastReport.ForeColor = Color.Gray
        End If
    End Sub
    Private Sub txtBatch_Enter(sender As Object, e As EventArgs)
        If txtBatch.Text = "Batch" Then
            txtBatch.Text = ""
            txtBatch.ForeColor = Color.Black
        End If
    End Sub
    Private Sub txtBatch_Leave(sender As Object, e As EventArgs)
        If txtBatch.Text = "" Then
            txtBatch.Text = "Batch"
            txtBatch.ForeColor = Color.Gray
        End If
    End Sub
    Private Sub txtTransfer_Enter(sender As Object, e As EventArgs)
        If txtTransfer.Text = "Transfer No" Then
            txtTransfer.Text = ""
            txtTransfer.ForeColor = Color.Black
        End If
    End Sub
    Private Sub txtTransfer_Leave(sender As Object, e As EventArgs)
        If txtTransfer.Text = "" Then
            txtTransfer.Text = "Transfer No"
            txtTransfer.ForeColor = Color.Gray
        End If
    End Sub
    Private Sub txtRec_Enter(sender As Object, e As EventArgs)
        If txtRec.Text = "Receiver RIS" Then
            txtRec.Text = ""
            txtRec.ForeColor = Color.Black
        End If
    End Sub
    Private Sub txtRec_Leave(sender As Object, e As EventArgs)
        If txtRec.Text = "" Then
            txtRec.Text = "Receiver RIS"
            txtRec.ForeColor = Color.Gray
        End If
    End Sub
    Private Sub txtShipRIS_Enter(sender As Object, e As EventArgs)
        If txtShipRIS.Text = "Shipper RIS" Then
            txtShipRIS.Text = ""
            txtShipRIS.ForeColor = Color.Black
        End If
    End Sub
    Private Sub txtShipRIS_Leave(sender As Object, e As EventArgs)
        If txtShipRIS.Text = "" Then
            txtShipRIS.Text = "Shipper RIS"
            txtShipRIS.ForeColor = Color.Gray
        End If
    End Sub

    Private Sub llFindInfo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        MessageBox.Show("If you need to make a change to a previously submitted report, search by Report Number only.")

    End Sub

    ''' <summary>
    ''' The label shows the last report with a concise note for the selected RIS each time the tab
    ''' is entered.
    ''' </summary>
    Private Sub tpCN_Enter(sender As Object, e As EventArgs) Handles tpCN.Enter
        dgvCN.AutoGenerateColumns = True
        lblLastReportCN.Text = "Last Report with CN: " & IAEA288CN.GetLast288CN(cbRIS.SelectedValue.ToString).ToString
    End Sub

    Private Sub tpMBR_Enter(sender As Object, e As EventArgs) Handles tpMBR.Enter
        lblMBRUser.Text = GalnoNix.Utility.USERNAME
        ' The same lookup runs twice: True feeds the "Last Submitted" label and False feeds the
        ' "Last Generated" label.
        lblMBRLastSubmitted.Text = "Last Submitted MBR: " & IAEA288MBR.GetLastMBR(cbRIS.SelectedValue.ToString, True).ToString
        lblMBRLast.Text = "Last Generated MBR: " & IAEA288MBR.GetLastMBR(cbRIS.SelectedValue.ToString, False).ToString
        ' The MBR grid is emptied on every entry to the tab, so results from an earlier visit are
        ' not shown.
        dgvMBR.DataSource = Nothing

        ' Any positive count from CheckIfAllSubmitted disables MBR generation, and zero enables
        ' it.
        If IAEA288MBR.CheckIfAllSubmitted(cbRIS.SelectedValue.ToString) > 0 Then
            btnGenMBR.Enabled = False
        Else
            btnGenMBR.Enabled = True
        End If
    End Sub

    Private Sub tpICR_Enter(sender As Object, e As EventArgs) Handles tpICR.Enter
        ' Like the other tab handlers, this refreshes its label from the data layer each time the
        ' tab is entered, so it reflects changes made on other tabs.
        lblLastReport.Text = "Latest Report Number: " & IAEA288REport.GetLast288(cbRIS.SelectedValue.ToString).ToString
        setForcedText()
        lblUser.Text = GalnoNix.Utility.USERNAME

    End Sub

    Private Sub TabPage4_Enter(sender As Object, e As EventArgs)
        dgvTR.AutoGenerateColumns = True
    End Sub

    Private Sub btnFindCN_Click(sender As Object, e As EventArgs) Handles btnFindCN.Click
        Dim sShipRIS As String
        Dim sRecRIS As String
        Dim CNRNumber As Integer


        ' The table is bound through a BindingSource and not assigned to the grid directly.
        Dim CNS As New BindingSource()

        ' Placeholder text is turned into an empty string so it is never sent as a filter value.
        sShipRIS = If(txtCNSRIS.Text = "Shipper RIS", "", txtCNSRIS.Text)
        sRecRIS = If(TXTCNRRIS.Text = "Receiver RIS", "", TXTCNRRIS.Text)
        ' An unparsable report number becomes 0 and is still passed to GetCN.
        Integer.TryParse(txtCNReportNumber.Text, CNRNumber)


        Dim DT As DataTable = CALVALIO.IAEA288CN.GetCN(CNRNumber, cbRIS.SelectedValue.ToString, sShipRIS, sRecRIS)

        ' Only a Nothing result counts as "no results". A returned table with zero rows is bound
        ' silently and shows an empty grid.
        If Not DT Is Nothing Then
            dgvCN.AutoGenerateColumns = True
            CNS.DataSource = DT
            dgvCN.DataSource = CNS
        Else
            MsgBox("No Results Found")
        End If

    End Sub

End Class
