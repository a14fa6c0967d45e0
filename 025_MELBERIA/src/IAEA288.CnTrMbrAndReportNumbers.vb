' Handles the 288 form's button and tab events for the RIS chosen in cbRIS. The CN, TR and MBR
' grids export to tagged text files, and the search results grid exports to HTML, all written
' under the BatchReportPath global parameter and then opened. Searches and generation go through
' the CALVALIO report classes, each call taking cbRIS.SelectedValue as the RIS, so a RIS has to be
' selected first. Changing the RIS re-runs the Enter handler of whichever tab is showing, so that
' tab reloads for the new RIS. Several text boxes show a gray placeholder that Enter clears and
' Leave restores, and searches read placeholder text as zero or as no filter.
Partial Public Class IAEA288
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one line per CN grid row as tag:value pairs joined by "#". For example, a row with
    ''' 001=12, 002=3 and empty other cells becomes "001:12#002:3#003:#099:#207:#307:#391:#"
    ''' followed by CRLF. Cells are looked up by column name, so the grid must have columns named
    ''' 001, 002, 003, 099, 207, 307 and 391, or the lookup throws and the catch shows the error.
    ''' </summary>
    Private Sub btnToTxtCN_Click(sender As Object, e As EventArgs) Handles btnToTxtCN.Click
        Try
            Dim strbuffer As String = ""
            Dim item As String = ""
            ' The timestamp goes down to the second, so two exports in the same second target the
            ' same name, and FileMode.Create below truncates the earlier file.
            Dim strFile As String = "CN-288" & DateTime.Now.ToString("MM-dd-yyyy_HHmmss") & ".txt"
            ' The path and the file name are joined by plain concatenation, so the parameter value
            ' must end with a directory separator for the file to land inside that folder.
            Dim strpath As String = NS_Utility.Utility.GetGlobalParameter(mdiMain.Presentation, "BatchReportPath")
            For i As Integer = 0 To dgvCN.RowCount - 1

                Dim strRow As String = ""

                ' Convert.ToString turns Nothing or DBNull into an empty string, so an empty cell
                ' still writes its tag with no value, e.g. "001:".
                item = "001:" & Convert.ToString(dgvCN.Rows(i).Cells("001").Value)
                item = item & "#002:" & Convert.ToString(dgvCN.Rows(i).Cells("002").Value)
                item = item & "#003:" & Convert.ToString(dgvCN.Rows(i).Cells("003").Value)
                item = item & "#099:" & Convert.ToString(dgvCN.Rows(i).Cells("099").Value)
                item = item & "#207:" & Convert.ToString(dgvCN.Rows(i).Cells("207").Value)
                item = item & "#307:" & Convert.ToString(dgvCN.Rows(i).Cells("307").Value)
                item = item & "#391:" & Convert.ToString(dgvCN.Rows(i).Cells("391").Value) & "#"

                ' Every line, including the last, ends with CRLF.
                strbuffer = strbuffer & item & vbCrLf

            Next
            ' The text is encoded with code page 1254, not the default encoding, and characters
            ' that code page cannot hold are replaced by the encoder's fallback.
            Dim MyEncoder As System.Text.Encoding = System.Text.Encoding.GetEncoding(1254)
            Dim MyBuffer() As Byte = MyEncoder.GetBytes(strbuffer)

            ' Create makes a new file or truncates an existing one. The writer and the stream are
            ' closed before the file is opened, so the viewer sees the full content.
            Dim FS As New System.IO.FileStream(strpath & strFile, System.IO.FileMode.Create)
            Dim BW As New System.IO.BinaryWriter(FS)
            BW.Write(MyBuffer, 0, MyBuffer.Length)
            BW.Flush()
            BW.Close()
            FS.Close()
            ' Process.Start with only a file path opens the file in the program associated with
            ' .txt files.
            If System.IO.File.Exists(strpath & strFile) Then
                System.Diagnostics.Process.Start(strpath & strFile)
            End If
        Catch ex As Exception
            ' Any failure here ends the export: a missing column, a bad path, a failed write or no
            ' associated program. If the failure happens after the write, the file already exists.
            MsgBox("Error Exporting " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Placeholder pattern: the text is cleared only when it is exactly the gray placeholder, so a
    ''' value the user typed is kept on re-entry.
    ''' </summary>
    Private Sub txtCNReportNumber_Enter(sender As Object, e As EventArgs) Handles txtCNReportNumber.Enter
        If txtCNReportNumber.Text = "Report Number" Then
            txtCNReportNumber.Text = ""
            txtCNReportNumber.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Only a truly empty box gets the placeholder back; spaces count as a value and stay.
    ''' </summary>
    Private Sub txtCNReportNumber_Leave(sender As Object, e As EventArgs) Handles txtCNReportNumber.Leave
        If txtCNReportNumber.Text = "" Then
            txtCNReportNumber.Text = "Report Number"
            txtCNReportNumber.ForeColor = Color.Gray
        End If
    End Sub

    ''' <summary>
    ''' Same placeholder pattern as the report-number box, with "Receiver RIS" as the placeholder
    ''' text.
    ''' </summary>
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

    ''' <summary>
    ''' Shows how many forced lines wait for this RIS and which open report they would go on.
    ''' btnForce is enabled only when that report number is positive, and btnForce_Click calls this
    ''' again afterwards so the label and the button follow the insert.
    ''' </summary>
    Public Sub setForcedText()
        Dim repno As Integer = 0
        ' SelectedValue.ToString throws when cbRIS has no selected value, so this needs a RIS
        ' selected.
        repno = CALVALIO.IAEA288REport.GetForcedReportNumber(cbRIS.SelectedValue.ToString)
        lblForce.Text = CALVALIO.IAEA288REport.getForcedCount(cbRIS.SelectedValue.ToString).ToString & " line(s) will be forced onto report: " & repno.ToString
        If repno <= 0 Then
            btnForce.Enabled = False
        Else
            btnForce.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Reloads whichever tab is visible for the new RIS. The Enter handlers receive Nothing for
    ''' sender and e, so they and anything they pass those arguments on to must work without them. A
    ''' tab whose name is not listed is not reloaded.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbRIS.SelectedIndexChanged


        If tcMain.SelectedTab.Name = "tpICR" Then
            tpICR_Enter(Nothing, Nothing)
        End If
        If tcMain.SelectedTab.Name = "tpCN" Then
            tpCN_Enter(Nothing, Nothing)
        End If
        If tcMain.SelectedTab.Name = "tpTR" Then
            tpTR_Enter(Nothing, Nothing)
        End If
        If tcMain.SelectedTab.Name = "tpReportNumbers" Then
            tpReportNumbers_Enter(Nothing, Nothing)
        End If
        If tcMain.SelectedTab.Name = "tpMBR" Then
            tpMBR_Enter(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' The report number is parsed from the box. Placeholder or non-numeric text leaves rno at 0,
    ''' and that 0 is passed to Get288Report together with empty filters.
    ''' </summary>
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Dim rep As New CALVALIO.IAEA288REport
        Dim rno As Integer
        Integer.TryParse(txtRepNo.Text, rno)

        Dim dt As DataTable = CALVALIO.IAEA288REport.Get288Report(rno, cbRIS.SelectedValue.ToString, "", "", "", "")
        Dim rpt As New CALVALIO.IAEA207Report
        BindGrid(dt)
        ' Clearing the changes grid discards any rows waiting there, including lines added by
        ' btnForceMaterial_Click, so they are not shown against a different report.
        dgvChanges.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Despite its name, this handles the Enter event of txtRepNo, not the search button.
    ''' </summary>
    Private Sub btnSearch_Enter(sender As Object, e As EventArgs) Handles txtRepNo.Enter
        If txtRepNo.Text = "Report Number" Then
            txtRepNo.Text = ""
            txtRepNo.ForeColor = Color.Black
        End If
    End Sub
    Private Sub txtRepNo_Leave(sender As Object, e As EventArgs) Handles txtRepNo.Leave
        If txtRepNo.Text = "" Then
            txtRepNo.Text = "Report Number"
            txtRepNo.ForeColor = Color.Gray
        End If
    End Sub
    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        'Search Tab
        Dim rep As New CALVALIO.IAEA288REport
        ' Unlike btnFindTR_Click, the ship, receiver, batch and transfer boxes are passed exactly
        ' as typed.
        Dim bs As New BindingSource()
        Dim rno As Integer
        Integer.TryParse(txtPastReport.Text, rno)

        Dim dt As DataTable = CALVALIO.IAEA288REport.Get288Report(rno, cbRIS.SelectedValue.ToString, txtShipRIS.Text, txtRec.Text, txtBatch.Text, txtTransfer.Text)
        ' With zero rows the grid is not rebound, so the previous results stay on screen next to
        ' the "No Results Found" message.
        If dt.Rows.Count > 0 Then
            adgSearchResults.AutoGenerateColumns = True
            bs.DataSource = dt
            adgSearchResults.DataSource = bs
            FormatColumns(adgSearchResults, True)
        Else
            MsgBox("No Results Found")
        End If

    End Sub

    ''' <summary>
    ''' Generates a TR report. insertDummy returns the report number for this RIS, GetTR loads its
    ''' rows with no ship or receive filter, and the number is then recorded as a "TR-288" report.
    ''' </summary>
    Private Sub btnGenTR_Click(sender As Object, e As EventArgs) Handles btnGenTR.Click
        Dim reportNumber As Integer = 0
        Dim bs As New BindingSource()
        reportNumber = CALVALIO.IAEA288CN.insertDummy(cbRIS.SelectedValue.ToString())
        Dim dt As DataTable = CALVALIO.IAEA288CN.GetTR(reportNumber, cbRIS.SelectedValue.ToString, "", "")
        If dt IsNot Nothing Then
            ' This runs whenever a table came back, even an empty one, so a report number can be
            ' recorded with a row count of 0. Now.Date drops the time, so the start and end dates
            ' are both today.
            CALVALIO.IAEAReport.insertRepNumberStats(cbRIS.SelectedValue.ToString, dt.Rows.Count, "TR-288", reportNumber, Now.Date, Now.Date, "forced report number, by " & GalnoNix.Utility.USERNAME, 0)
            dgvTR.AutoGenerateColumns = True
            bs.DataSource = dt
            dgvTR.DataSource = bs
        Else
            MsgBox("No Results Found")
        End If

    End Sub



    Private Sub btnFindTR_Click(sender As Object, e As EventArgs) Handles btnFindTR.Click
        Dim bs As New BindingSource()
        Dim rno As Integer
        ' The boxes' Leave handlers write these placeholders back when left empty, and here they
        ' are mapped to "" so an untouched box does not filter.
        Dim shipRIS As String = If(txtTRShipRIS.Text = "Shipper RIS", "", txtTRShipRIS.Text)
        Dim recRIS As String = If(txtTRRecRIS.Text = "Receiver RIS", "", txtTRRecRIS.Text)
        Integer.TryParse(txtTRRepNo.Text, rno)
        ' A placeholder or non-numeric report number reaches GetTR as 0.
        Dim dt As DataTable = CALVALIO.IAEA288CN.GetTR(rno, cbRIS.SelectedValue.ToString, shipRIS, recRIS)
        If dt IsNot Nothing Then
            dgvTR.AutoGenerateColumns = True
            bs.DataSource = dt
            dgvTR.DataSource = bs
        Else
            MsgBox("No Results Found")
        End If


    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        MessageBox.Show("The above number represents M transactions where both Shipper and Receiver are the same,with a CN, that does not yet exists in the 288 Data Table.")
    End Sub

    Private Sub txtTRShipRIS_Enter(sender As Object, e As EventArgs) Handles txtTRShipRIS.Enter
        If txtTRShipRIS.Text = "Shipper RIS" Then
            txtTRShipRIS.Text = ""
            txtTRShipRIS.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' The "Shipper RIS" text restored here is what btnFindTR_Click treats as "no shipper filter".
    ''' </summary>
    Private Sub txtTRShipRIS_Leave(sender As Object, e As EventArgs) Handles txtTRShipRIS.Leave
        If txtTRShipRIS.Text = "" Then
            txtTRShipRIS.Text = "Shipper RIS"

            txtTRShipRIS.ForeColor = Color.Gray
        End If
    End Sub

    Private Sub txtTRRepNo_Enter(sender As Object, e As EventArgs) Handles txtTRRepNo.Enter
        If txtTRRepNo.Text = "Report Number" Then
            txtTRRepNo.Text = ""
            txtTRRepNo.ForeColor = Color.Black
        End If
    End Sub

    Private Sub txtTRRepNo_Leave(sender As Object, e As EventArgs) Handles txtTRRepNo.Leave
        If txtTRRepNo.Text = "" Then
            txtTRRepNo.Text = "Report Number"
            txtTRRepNo.ForeColor = Color.Gray
        End If
    End Sub

    Private Sub txtTRRecRIS_Enter(sender As Object, e As EventArgs) Handles txtTRRecRIS.Enter
        If txtTRRecRIS.Text = "Receiver RIS" Then
            txtTRRecRIS.Text = ""
            txtTRRecRIS.ForeColor = Color.Black
        End If
    End Sub

    Private Sub txtTRRecRIS_Leave(sender As Object, e As EventArgs) Handles txtTRRecRIS.Leave
        If txtTRRecRIS.Text = "" Then
            txtTRRecRIS.Text = "Receiver RIS"
            txtTRRecRIS.ForeColor = Color.Gray
        End If
    End Sub

    ''' <summary>
    ''' Same export as the CN grid, but from dgvTR with a "TR-288" file prefix and an extra 010 tag
    ''' after 003.
    ''' </summary>
    Private Sub btnToExtTR_Click(sender As Object, e As EventArgs) Handles btnToExtTR.Click
        Try
            Dim strbuffer As String = ""
            Dim item As String = ""
            Dim strFile As String = "TR-288" & DateTime.Now.ToString("MM-dd-yyyy_HHmmss") & ".txt"
            Dim strpath As String = NS_Utility.Utility.GetGlobalParameter(mdiMain.Presentation, "BatchReportPath")
            For i As Integer = 0 To dgvTR.RowCount - 1

                Dim strRow As String = ""

                item = "001:" & Convert.ToString(dgvTR.Rows(i).Cells("001").Value)
                item = item & "#002:" & Convert.ToString(dgvTR.Rows(i).Cells("002").Value)
                item = item & "#003:" & Convert.ToString(dgvTR.Rows(i).Cells("003").Value)
                ' Tag 010 appears only in TR lines, so the TR grid needs a column named 010.
                item = item & "#010:" & Convert.ToString(dgvTR.Rows(i).Cells("010").Value)
                item = item & "#099:" & Convert.ToString(dgvTR.Rows(i).Cells("099").Value)
                item = item & "#207:" & Convert.ToString(dgvTR.Rows(i).Cells("207").Value)
                item = item & "#307:" & Convert.ToString(dgvTR.Rows(i).Cells("307").Value)
                item = item & "#391:" & Convert.ToString(dgvTR.Rows(i).Cells("391").Value) & "#"

                strbuffer = strbuffer & item & vbCrLf

            Next
            Dim MyEncoder As System.Text.Encoding = System.Text.Encoding.GetEncoding(1254)
            Dim MyBuffer() As Byte = MyEncoder.GetBytes(strbuffer)

            Dim FS As New System.IO.FileStream(strpath & strFile, System.IO.FileMode.Create)
            Dim BW As New System.IO.BinaryWriter(FS)
            BW.Write(MyBuffer, 0, MyBuffer.Length)
            BW.Flush()
            BW.Close()
            FS.Close()
            If System.IO.File.Exists(strpath & strFile) Then
                System.Diagnostics.Process.Start(strpath & strFile)
            End If
        Catch ex As Exception
            MsgBox("Error Exporting " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Generates a new MBR for the RIS over the typed date range, numbered one past the last 288
    ''' report. For example, if GetLast288 returns 41, the MBR is generated as report 42.
    ''' </summary>
    Private Sub btnGenMBR_Click(sender As Object, e As EventArgs) Handles btnGenMBR.Click
        Dim bs As New BindingSource()
        Dim bs2 As New System.Windows.Forms.BindingSource
        ' Or evaluates both sides, which is harmless here because both sides are plain checks.
        If String.IsNullOrEmpty(txtMBRStartDt.Text) Or String.IsNullOrEmpty(txtMBREndDt.Text) Then
            MessageBox.Show("Blank From/To Dates.")
            Exit Sub
        ElseIf Not IsDate(txtMBRStartDt.Text) Or Not IsDate(txtMBREndDt.Text) Then
            MessageBox.Show("Start or End date in wrong format (mm/dd/yyyy)")
            Exit Sub
        Else
            Dim fDt As Date
            ' These TryParse calls cannot fail once IsDate has passed. Nothing checks that the
            ' start date is before the end date.
            Date.TryParse(txtMBRStartDt.Text, fDt)
            Dim tDt As Date
            Date.TryParse(txtMBREndDt.Text, tDt)

            Dim nReportNumber As Integer = 0
            ' If GetLast288's value does not parse as an integer, nReportNumber stays 0 and the
            ' MBR is generated as report 1.
            Integer.TryParse(CALVALIO.IAEA288REport.GetLast288(cbRIS.SelectedValue.ToString).ToString, nReportNumber)


            Dim ds As DataSet = CALVALIO.IAEA288MBR.GenerateMBR(nReportNumber + 1, cbRIS.SelectedValue.ToString, fDt, tDt)

            ' A DataSet with no tables leaves the grid as it was and shows no message.
            If ds.Tables.Count > 0 Then
                If ds.Tables(0).Rows.Count > 0 Then
                    BindMBRGrid(ds.Tables(0))

                Else
                    MsgBox("No Results Found")
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' MBR lines carry fixed tags 001 to 411, then four weighted pairs, each written as "#name:
    ''' weight unit". For example, a TagElement of E with weight 1234.5 and unit g gives "#E:
    ''' 1234.50g". FormatNumber gives two decimals, and Replace removes the comma grouping that
    ''' FormatNumber adds in cultures using commas for thousands.
    ''' </summary>
    Private Sub btnMBRToTXT_Click(sender As Object, e As EventArgs) Handles btnMBRToTXT.Click
        Try


            Dim strbuffer As String = ""
            Dim item As String = ""

            ' One variable holds all four weights in turn. Decimal.TryParse sets it to 0 when a
            ' cell does not parse, so a blank weight writes 0.00 instead of the previous pair's
            ' value.
            Dim TagElementWeight As Decimal = 0
            ' The MBR export uses its own file prefix but the same folder, timestamp and code page
            ' as the CN and TR exports.
            Dim strFile As String = "MELBERIA288MBRTaggedData" & DateTime.Now.ToString("MM-dd-yyyy_HHmmss") & ".txt"
            Dim strpath As String = NS_Utility.Utility.GetGlobalParameter(mdiMain.Presentation, "BatchReportPath")

            For i As Integer = 0 To dgvMBR.RowCount - 1

                Dim strRow As String = ""

                item = "001:" & Convert.ToString(dgvMBR.Rows(i).Cells("T001_IAEAReportNumber").Value)
                item = item & "#002:" & Convert.ToString(dgvMBR.Rows(i).Cells("T002_IAEALineNumber_TotalEntries").Value)
                item = item & "#003:" & Convert.ToString(dgvMBR.Rows(i).Cells("T003_IAEAReportDate").Value)
                item = item & "#006:" & Convert.ToString(dgvMBR.Rows(i).Cells("T006_IAEAEncoder").Value)
                item = item & "#010:" & Convert.ToString(dgvMBR.Rows(i).Cells("T010_IAEAReportType").Value)
                item = item & "#015:" & Convert.ToString(dgvMBR.Rows(i).Cells("T015_EarliestActDate_LatestActDate").Value)
                item = item & "#207:" & Convert.ToString(dgvMBR.Rows(i).Cells("T207_FacilityCode").Value)
                item = item & "#307:" & Convert.ToString(dgvMBR.Rows(i).Cells("T307_RIS").Value)
                item = item & "#309:" & Convert.ToString(dgvMBR.Rows(i).Cells("T309_EntryStatus_RefLine_refreport").Value)
                item = item & "#411:" & Convert.ToString(dgvMBR.Rows(i).Cells("T411_UseCode").Value)


                Decimal.TryParse(Convert.ToString(dgvMBR.Rows(i).Cells("TagElementWeight").Value), TagElementWeight)
                ' The tag name comes from the TagElement cell itself, so these four pairs have no
                ' fixed tag numbers.
                item = item & "#" & Convert.ToString(dgvMBR.Rows(i).Cells("TagElement").Value) & ": " & FormatNumber(TagElementWeight, 2).Replace(",", "") & Convert.ToString(dgvMBR.Rows(i).Cells("TagElementUnit").Value)

                Decimal.TryParse(Convert.ToString(dgvMBR.Rows(i).Cells("TagToElementWeight").Value), TagElementWeight)
                item = item & "#" & Convert.ToString(dgvMBR.Rows(i).Cells("TagToElement").Value) & ": " & FormatNumber(TagElementWeight, 2).Replace(",", "") & Convert.ToString(dgvMBR.Rows(i).Cells("TagToElementUnit").Value)
                Decimal.TryParse(Convert.ToString(dgvMBR.Rows(i).Cells("TagIsotopeWeight").Value), TagElementWeight)
                item = item & "#" & Convert.ToString(dgvMBR.Rows(i).Cells("TagIsotope").Value) & ": " & FormatNumber(TagElementWeight, 2).Replace(",", "") & Convert.ToString(dgvMBR.Rows(i).Cells("TagIsotopeunit").Value)

                Decimal.TryParse(Convert.ToString(dgvMBR.Rows(i).Cells("TagToIsotopeWeight").Value), TagElementWeight)
                item = item & "#" & Convert.ToString(dgvMBR.Rows(i).Cells("TagToIsotope").Value) & ": " & FormatNumber(TagElementWeight, 2).Replace(",", "") & Convert.ToString(dgvMBR.Rows(i).Cells("TagToIsotopeunit").Value)

                ' An extra "#" closes each MBR line after its last pair, matching the trailing "#"
                ' of the CN and TR lines.
                strbuffer = strbuffer & item & "#" & vbCrLf


            Next
            Dim MyEncoder As System.Text.Encoding = System.Text.Encoding.GetEncoding(1254)
            Dim MyBuffer() As Byte = MyEncoder.GetBytes(strbuffer)

            Dim FS As New System.IO.FileStream(strpath & strFile, System.IO.FileMode.Create)
            Dim BW As New System.IO.BinaryWriter(FS)
            BW.Write(MyBuffer, 0, MyBuffer.Length)
            BW.Flush()
            BW.Close()
            FS.Close()
            If System.IO.File.Exists(strpath & strFile) Then
                System.Diagnostics.Process.Start(strpath & strFile)
            End If
        Catch ex As Exception
            MsgBox("Error Exporting " & ex.Message)
        End Try
    End Sub
#Region "Report Tab"
    ''' <summary>
    ''' Loads every report number recorded for the RIS into a read-only grid. insertRepNumberStats
    ''' calls elsewhere in this form add to this list.
    ''' </summary>
    Private Sub tpReportNumbers_Enter(sender As Object, e As EventArgs) Handles tpReportNumbers.Enter

        Dim bs As New BindingSource()

        Dim rno As Integer
        Integer.TryParse(txtTRRepNo.Text, rno)
        Dim dt As DataTable = CALVALIO.IAEAReport.GetReportNumbers(cbRIS.SelectedValue.ToString)
        If dt IsNot Nothing Then
            dgvReportNumber.AutoGenerateColumns = True
            bs.DataSource = dt
            dgvReportNumber.DataSource = bs
            ' ReadOnly stops in-grid edits to the listed numbers.
            dgvReportNumber.ReadOnly = True
        Else
            MsgBox("No Results Found")
        End If
    End Sub
#End Region

#Region "TR Tab"
    ''' <summary>
    ''' Runs the TabPage4_Enter handler with the same arguments before updating the count label.
    ''' </summary>
    Private Sub tpTR_Enter(sender As Object, e As EventArgs) Handles tpTR.Enter
        TabPage4_Enter(sender, e)
        lblTR.Text = "Textual Reports to be generated: " & CALVALIO.IAEA288CN.GetTRCount(cbRIS.SelectedValue.ToString).ToString
    End Sub
#End Region

    ''' <summary>
    ''' Moves the forced lines of the RIS onto its open report. InsertForced returns the report
    ''' number, the forced rows are removed, that report is renumbered, and it is reloaded into the
    ''' main grid.
    ''' </summary>
    Private Sub btnForce_Click(sender As Object, e As EventArgs) Handles btnForce.Click
        Dim rep As New CALVALIO.IAEA288REport
        Dim ret As Integer = 0
        Dim frpt As Integer = 0
        ' Zero or a negative number means there is no open report, which is also when
        ' setForcedText disables this button.
        frpt = CALVALIO.IAEA288REport.GetForcedReportNumber(cbRIS.SelectedValue.ToString)
        If frpt > 0 Then
            Try

                ' The steps run in order inside one Try. If one throws, the later steps are
                ' skipped; for example, a failure in Renumber leaves the inserted lines in place
                ' with the forced rows already removed.
                ret = rep.InsertForced(cbRIS.SelectedValue.ToString)
                rep.RemoveForced(cbRIS.SelectedValue.ToString)
                CALVALIO.IAEA288REport.Renumber(ret, cbRIS.SelectedValue.ToString)
                Dim dt As DataTable = CALVALIO.IAEA288REport.Get288Report(ret, cbRIS.SelectedValue.ToString, "", "", "", "")
                BindGrid(dt)
                dgvChanges.DataSource = Nothing
            Catch ex As Exception
                MessageBox.Show("Error Inserting Forced: " & ex.Message)
            End Try
        Else
            MessageBox.Show("No Open Reports exist.")
        End If

        ' Runs whether or not the force succeeded, so the label and the button show the new state.
        setForcedText()
    End Sub


#Region "Handlers of the ICR, MBR and Report Numbers buttons"
    ''' <summary>
    ''' Exports dgvResults as an HTML table. Button columns are skipped in both the header and the
    ''' rows, so each cell stays under its header.
    ''' </summary>
    Private Sub btnToHTML_Click(sender As Object, e As EventArgs) Handles btnToHTML.Click
        ' The results grid as an HTML table, written and opened like the Excel export.
        Try
            Dim FILE_NAME As String = "MELBERIASearchResults" & Date.Now.ToString("MM-dd-yyyy_HHmmss") & ".html"
            Dim REPORT_PATH As String = NS_Utility.Utility.GetGlobalParameter(mdiMain.Presentation, "BatchReportPath")
            Dim html As New System.Text.StringBuilder
            html.AppendLine("<html><head><meta charset=""utf-8""><title>IAEA288 " & System.Net.WebUtility.HtmlEncode(cbRIS.Text) & "</title></head><body>")
            html.AppendLine("<table border=""1"" cellspacing=""0"" cellpadding=""2""><tr>")
            ' Header text and cell values are HTML-encoded, so values containing < or & show as
            ' text instead of markup.
            For Each col As DataGridViewColumn In dgvResults.Columns
                If TypeOf col Is DataGridViewButtonColumn Then Continue For
                html.Append("<th>" & System.Net.WebUtility.HtmlEncode(col.HeaderText) & "</th>")
            Next
            html.AppendLine("</tr>")
            For Each row As DataGridViewRow In dgvResults.Rows
                html.Append("<tr>")
                For Each col As DataGridViewColumn In dgvResults.Columns
                    If TypeOf col Is DataGridViewButtonColumn Then Continue For
                    ' Cells are read by column index, so the same columns skipped in the header
                    ' are skipped in each row.
                    html.Append("<td>" & System.Net.WebUtility.HtmlEncode(Convert.ToString(row.Cells(col.Index).Value)) & "</td>")
                Next
                html.AppendLine("</tr>")
            Next
            html.AppendLine("</table></body></html>")
            ' WriteAllText writes UTF-8 with no byte-order mark, which matches the utf-8 meta tag
            ' above.
            System.IO.File.WriteAllText(REPORT_PATH & FILE_NAME, html.ToString)
            ' The file is opened with the named executable, not with the program associated with
            ' .html files.
            System.Diagnostics.Process.Start("IExplore.exe", REPORT_PATH & FILE_NAME)
        Catch ex As Exception
            MsgBox("Error Exporting " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the 288 line for one material and adds it, marked NEW, to the changes grid.
    ''' </summary>
    Private Sub btnForceMaterial_Click(sender As Object, e As EventArgs) Handles btnForceMaterial.Click
        ' Generates the 288 line of one material and puts it among the forced rows, which Save
        ' Changes merges into IAEA288DataNewForce.
        Dim materialID As Integer
        ' Only a positive integer is accepted; 0, negatives and non-numeric text stop here.
        If Not Integer.TryParse(txtMaterialID.Text, materialID) OrElse materialID <= 0 Then
            MessageBox.Show("Enter a valid Material ID.")
            Exit Sub
        End If
        ' A positive result is the report the material is already on. AndAlso shows the
        ' confirmation only in that case, and any answer but Yes cancels.
        Dim onReport As Integer = CALVALIO.IAEA288REport.materialExists(cbRIS.SelectedValue.ToString, materialID)
        If onReport > 0 AndAlso MessageBox.Show("Material " & materialID.ToString & " is already on report " & onReport.ToString & ". Add it again?", "Force Material", MessageBoxButtons.YesNo) <> DialogResult.Yes Then
            Exit Sub
        End If
        Dim dt As DataTable = CALVALIO.IAEA288REport.GenLineByMaterial(materialID, cbRIS.SelectedValue.ToString)
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            MsgBox("No Results Found")
            Exit Sub
        End If
        ' The NEW mark is set only when the generated table has a changedInfo column.
        If dt.Columns.Contains("changedInfo") Then
            For Each r As DataRow In dt.Rows
                r("changedInfo") = "NEW"
            Next
        End If
        ' Rows already waiting in the changes grid are kept; the new line is added to them.
        Dim bs As BindingSource = TryCast(dgvChanges.DataSource, BindingSource)
        ' With preserveChanges False and MissingSchemaAction.Add, columns that exist only in the
        ' new table are added. Rows are appended when the table has no primary key; a row with the
        ' same key is overwritten by the new values.
        If bs IsNot Nothing AndAlso TypeOf bs.DataSource Is DataTable Then
            CType(bs.DataSource, DataTable).Merge(dt, False, MissingSchemaAction.Add)
        Else
            ' With no usable source bound, old columns are cleared so none from an earlier binding
            ' stay next to the new table's columns.
            dgvChanges.Columns.Clear()
            bs = New BindingSource
            bs.DataSource = dt
            dgvChanges.DataSource = bs
        End If
        FormatColumns(dgvChanges)
    End Sub

    ''' <summary>
    ''' A non-numeric report number becomes 0 before it is passed to SearchMBR.
    ''' </summary>
    Private Sub btnSearchMBR_Click(sender As Object, e As EventArgs) Handles btnSearchMBR.Click
        Dim repNo As Integer
        Integer.TryParse(txtMBRRepNumber.Text, repNo)
        Dim ds As DataSet = CALVALIO.IAEA288MBR.SearchMBR(repNo, cbRIS.SelectedValue.ToString)
        ' AndAlso keeps Tables(0) from being read when the DataSet has no tables.
        If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
            BindMBRGrid(ds.Tables(0))
        Else
            MsgBox("No Results Found")
        End If
    End Sub

    ''' <summary>
    ''' The report number of the MBR in the grid, from its first row; 0 when none is shown.
    ''' </summary>
    Private Function MBRReportNumber() As Integer
        ' Only the first row is read, so all rows in the grid are taken to belong to one report. A
        ' missing or unparsable value gives 0.
        Dim repNo As Integer
        If dgvMBR.Rows.Count > 0 Then Integer.TryParse(Convert.ToString(dgvMBR.Rows(0).Cells("T001_IAEAReportNumber").Value), repNo)
        Return repNo
    End Function

    ''' <summary>
    ''' Saves edited MBR rows. A comment is required, and the report number is read before the save
    ''' so the same report can be reloaded afterwards.
    ''' </summary>
    Private Sub btnSaveMBR_Click(sender As Object, e As EventArgs) Handles btnSaveMBR.Click
        If txtMBRChangeComments.Text.Length < 1 Then
            MessageBox.Show("Comment required to save")
            Exit Sub
        End If
        ' The number comes from the grid, not from txtMBRRepNumber, so it matches the rows being
        ' saved.
        Dim repNo As Integer = MBRReportNumber()
        ' Rows edited in the grid carry "updated" in changedInfo and are stamped with user, date
        ' and comment here.
        Dim dtChanges As DataTable = ChangesToDT(dgvMBR)
        ' A table with no columns is read as "no changes".
        If dtChanges.Columns.Count < 1 Then
            MessageBox.Show("No Changes Detected")
            Exit Sub
        End If
        ' The grid is reloaded only when Merge288MBR returns True; False shows no message and
        ' keeps the edited grid.
        If CALVALIO.IAEA288MBR.Merge288MBR(dtChanges) Then
            MessageBox.Show("MBR - Changes Saved")
            Dim ds As DataSet = CALVALIO.IAEA288MBR.SearchMBR(repNo, cbRIS.SelectedValue.ToString)
            If ds.Tables.Count > 0 Then BindMBRGrid(ds.Tables(0))
        End If
    End Sub

    ''' <summary>
    ''' Marks the MBR shown in the grid as submitted. It stops when the grid has no rows or its
    ''' report number is not positive.
    ''' </summary>
    Private Sub btnSubmitMBR_Click(sender As Object, e As EventArgs) Handles btnSubmitMBR.Click
        Dim repNo As Integer = MBRReportNumber()
        ' MBRReportNumber returns 0 for an empty grid, which is caught here.
        If repNo <= 0 Then
            MessageBox.Show("Error Getting Report ID")
            Exit Sub
        End If
        CALVALIO.IAEA288MBR.UpdateMBRSubmittedDate(repNo, cbRIS.SelectedValue.ToString)
        ' The labels are refreshed first, since entering the tab clears the grid; the reloaded
        ' report then shows locked as submitted.
        tpMBR_Enter(Nothing, Nothing)
        Dim ds As DataSet = CALVALIO.IAEA288MBR.SearchMBR(repNo, cbRIS.SelectedValue.ToString)
        If ds.Tables.Count > 0 Then BindMBRGrid(ds.Tables(0))
    End Sub

    ''' <summary>
    ''' Deletes an MBR by the number typed in txtDelMBR, not the one in the grid. The user must
    ''' confirm, and a report with a closed date is refused.
    ''' </summary>
    Private Sub btnDelMBR_Click(sender As Object, e As EventArgs) Handles btnDelMBR.Click
        Dim repNo As Integer
        If Not Integer.TryParse(txtDelMBR.Text, repNo) OrElse repNo <= 0 Then
            MessageBox.Show("Enter the number of the MBR report to delete.")
            Exit Sub
        End If
        If MessageBox.Show("Are you sure you want to delete MBR report " & repNo.ToString & "?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        ' As for the ICR reports, a closed MBR is never deleted.
        Dim ClosedDate As Date? = CALVALIO.IAEA288MBR.is288MBRClosed(repNo, cbRIS.SelectedValue.ToString)
        ' is288MBRClosed returns a nullable date, and any value at all means the report is closed.
        If ClosedDate.HasValue Then
            MessageBox.Show(repNo.ToString & " was closed on " & ClosedDate.ToString & " and cannot be deleted")
            Exit Sub
        End If
        ' The returned count is shown as given, so 0 means no rows matched that number and RIS.
        Dim RowsEffected As Integer = CALVALIO.IAEA288MBR.Delete288MBR(repNo, cbRIS.SelectedValue.ToString)
        MessageBox.Show("Deleted " & RowsEffected.ToString & " rows. MBR report number " & repNo.ToString)
        tpMBR_Enter(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Records an ICR-288 number from four prompts. The first prompt suggests one past the last 288
    ''' report; for example, a last report of 41 prefills 42.
    ''' </summary>
    Private Sub btnAddReport_Click(sender As Object, e As EventArgs) Handles btnAddReport.Click
        ' Records an ICR-288 report number for the RIS (a report made outside this screen), as
        ' Process does for a generated one, and shows the list again.
        Dim ris As String = cbRIS.SelectedValue.ToString
        Dim repNo As Integer
        ' InputBox returns an empty string on Cancel, which fails TryParse and exits without
        ' recording anything.
        If Not Integer.TryParse(InputBox("Report number:", "Add ICR Report", (CALVALIO.IAEA288REport.GetLast288(ris) + 1).ToString), repNo) OrElse repNo <= 0 Then Exit Sub
        ' The start and end prompts run even if the user plans to cancel, and a cancelled date
        ' fails IsDate below.
        Dim startText As String = InputBox("Start date (mm/dd/yyyy):", "Add ICR Report")
        Dim endText As String = InputBox("End date (mm/dd/yyyy):", "Add ICR Report")
        ' IsDate and CDate both use the current culture, so a date accepted here converts the same
        ' way in the call below.
        If Not IsDate(startText) OrElse Not IsDate(endText) Then
            MessageBox.Show("Start or End date in wrong format (mm/dd/yyyy)")
            Exit Sub
        End If
        Dim notes As String = InputBox("Notes:", "Add ICR Report")
        ' The row count is recorded as 0, and empty notes still leave the " added by" text with
        ' the user name.
        CALVALIO.IAEAReport.insertRepNumberStats(ris, 0, "ICR-288", repNo, CDate(startText), CDate(endText), notes & " added by " & GalnoNix.Utility.USERNAME, 0)
        tpReportNumbers_Enter(Nothing, Nothing)
    End Sub
#End Region

End Class
