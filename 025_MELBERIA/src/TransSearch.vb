' Runs a two-tab search form, one tab for transactions and one for obligations. It loads lookup
' lists into combo boxes, checks the date fields with ValidateForm and turns each tab's controls
' into string criteria. It then hands them to PopulateGrid, which calls
' CALVALIO.LookUp.TransSearch or OblSearch and binds the result to dgvMainLookUp. The grid is the
' one piece of shared state: the count labels, the search toolbar handler and both export routines
' read it. Switching tabs unbinds the grid, so results from one search type are never shown under
' the other tab.
Imports System.Globalization

Public Class TransSearch
    Private adg As New Zuby.ADGV.AdvancedDataGridView

    ''' <summary>
    ''' Binds every lookup combo before the user can search; btnSearch_Click later reads
    ''' SelectedValue from these combos, so each ValueMember set here decides which column's value
    ''' is sent as a criterion.
    ''' </summary>
    Private Sub TransSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dgvMainLookUp.AutoGenerateColumns = True

        cbOperTypeS.DataSource = CALVALIO.LookUp.GetOperTypes
        cbOperTypeS.ValueMember = "operationtype"
        cbOperTypeR.DataSource = CALVALIO.LookUp.GetOperTypes
        cbOperTypeR.ValueMember = "operationtype"
        cbOwnerCode.DataSource = CALVALIO.LookUp.GetOwnerCode
        cbOwnerCode.ValueMember = "Ownercode"

        cbOblOperS.DataSource = CALVALIO.LookUp.GetOperTypes
        cbOblOperS.ValueMember = "operationtype"
        cbOblOperR.DataSource = CALVALIO.LookUp.GetOperTypes
        cbOblOperR.ValueMember = "operationtype"

        ' The country table gets one extra synthetic row whose idcode is "!" and whose description
        ' is "All"; btnSearch_Click treats "!" as "no country filter" and sends an empty string
        ' instead.
        Dim dtCountry As DataTable
        dtCountry = CALVALIO.LookUp.GetCountry
        Dim dr As DataRow
        dr = dtCountry.NewRow
        dr("idcode") = "!"
        dr("description") = "All"
        dtCountry.Rows.Add(dr)
        cbCountry.DataSource = dtCountry
        cbCountry.ValueMember = "idcode"
        cbCountry.DisplayMember = "description"
        ' Selecting "!" makes "All" the initial choice, so a search with an untouched country
        ' combo applies no country filter.
        cbCountry.SelectedValue = "!"

        'duplicate for the obligation screen.
        cbOblCountry.DataSource = dtCountry
        ' Both country combos are bound to the same DataTable instance, so the "All" row added
        ' above appears in both lists.
        cbOblCountry.ValueMember = "idcode"
        cbOblCountry.DisplayMember = "description"
        cbOblCountry.SelectedValue = "!"

    End Sub

    ''' <summary>
    ''' Fills the grid with every code that GetAllCodes returns for the named source, wraps the
    ''' result in a BindingSource, and switches the grid to whole-row selection.
    ''' </summary>
    Public Sub PopulateGrid(dataSource As String)
        Dim clsLookup As New CALVALIO.LookUp
        Dim bs As New BindingSource
        bs.DataSource = clsLookup.GetAllCodes(dataSource)
        dgvMainLookUp.DataSource = bs
        dgvMainLookUp.SelectionMode = DataGridViewSelectionMode.FullRowSelect
    End Sub

    ''' <summary>
    ''' Dispatches on searchType: "trans" calls TransSearch with 21 of the arguments, leaving out
    ''' reTrans and oblCountry; any other value calls OblSearch with 18, leaving out compCode,
    ''' Project, Ownercode, useCode and Batch. Callers still pass every parameter, filling the
    ''' unused ones with "" or Nothing.
    ''' </summary>
    Public Sub PopulateGrid(recRIS As String,
                            shipRIS As String,
                            AstartDt As String,
                            AendDt As String,
                            PstartDt As String,
                            PendDt As String,
                            materialType As String,
                            compCode As String,
                            license As String,
                            transfer As String,
                            Project As String,
                            Ownercode As String,
                            actionCode As String,
                            correction As String,
                            operTypeS As String,
                            operTypeR As String,
                            reTrans As String,
                            useCode As String,
                            Batch As String,
                            country As String,
                            oblCountry As String,
                            hist As String,
                            genData As String,
                            searchType As String
                            )
        Dim clsLookup As New CALVALIO.LookUp
        Dim bs As New BindingSource
        Dim dt As DataTable

        If searchType = "trans" Then
            dt = clsLookup.TransSearch(recRIS,
                                       shipRIS,
                                       AstartDt,
                                       AendDt,
                                       PstartDt,
                                       PendDt,
                                       materialType,
                                       compCode,
                                       license,
                                       transfer,
                                       Project,
                                       Ownercode,
                                       actionCode,
                                       correction,
                                       operTypeS,
                                       operTypeR,
                                       useCode,
                                       Batch,
                                       country,
                                       hist,
                                       genData)
        Else
            dt = clsLookup.OblSearch(recRIS,
                                     shipRIS,
                                     AstartDt,
                                     AendDt,
                                     PstartDt,
                                     PendDt,
                                     materialType,
                                     license,
                                     transfer,
                                     actionCode,
                                     correction,
                                     operTypeS,
                                     operTypeR,
                                     reTrans,
                                     country,
                                     oblCountry,
                                     hist,
                                     genData)
        End If

        ' On a non-empty result the "Activity Date" column must exist, because DataTable.Compute
        ' takes its MIN and MAX for the total label. For example, two rows dated in March and in
        ' June show "TOTAL records found: 2 (March date - June date)." in the current culture's
        ' short date format.
        If dt IsNot Nothing And dt.Rows.Count > 0 Then
            bs.DataSource = dt
            dgvMainLookUp.DataSource = bs

            Dim minDt As Date
            minDt = New Date
            Dim maxDt As Date
            maxDt = New Date
            minDt = CDate(dt.Compute("MIN([Activity Date])", Nothing))
            maxDt = CDate(dt.Compute("Max([Activity Date])", Nothing))

            lblTotCount.Text = "TOTAL records found: " & bs.Count.ToString & " (" & minDt.ToShortDateString & " - " & maxDt.ToShortDateString & ")."

            Dim cc As Integer = dgvMainLookUp.Columns.Count

            ' Right-aligns the last five columns of the bound result by counting back from
            ' Columns.Count, which needs at least five columns.
            dgvMainLookUp.Columns(dgvMainLookUp.Columns.Count - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvMainLookUp.Columns(dgvMainLookUp.Columns.Count - 2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvMainLookUp.Columns(dgvMainLookUp.Columns.Count - 3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvMainLookUp.Columns(dgvMainLookUp.Columns.Count - 4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dgvMainLookUp.Columns(dgvMainLookUp.Columns.Count - 5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        Else
            MessageBox.Show("No Results Found")
        End If
        ' The two export buttons are only switched on here, once the BindingSource holds rows;
        ' this method never switches them off.
        If bs.Count > 0 Then
            btnExport.Enabled = True
            btnExportXML.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Finds the next cell matching the toolbar text. Unless the search starts from the beginning,
    ''' it begins one cell past the current cell: on row 5, column 3 of 10 it starts at row 5,
    ''' column 4; from the last column of row 5 it moves to row 6, column 0. In the last cell of the
    ''' last row it stays on that cell. Because isWrapped is fixed at True, a miss is retried from
    ''' the top-left cell.
    ''' </summary>
    Private Sub adgSearchToolBar_Search(ByVal sender As Object, ByVal e As Zuby.ADGV.AdvancedDataGridViewSearchToolBarSearchEventArgs)
        Dim searchValue As String = e.ValueToSearch
        Dim isFromBegin As Boolean = e.FromBegin
        Dim isWrapped As Boolean = True
        Dim isWholeWordSearch As Boolean = e.WholeWord
        Dim isCaseSensitive As Boolean = e.CaseSensitive

        Dim colIndexFrom As Integer = 0
        Dim rowIndexFrom As Integer = 0

        If isFromBegin = False Then
            ' These two flags need a current cell; they decide whether the start position can move
            ' right, or down to the start of the next row.
            Dim canIncreaseFromColumn As Boolean = (dgvMainLookUp.CurrentCell.ColumnIndex + 1 < dgvMainLookUp.ColumnCount)
            Dim canIncreaseFromRow As Boolean = (dgvMainLookUp.CurrentCell.RowIndex + 1 < dgvMainLookUp.RowCount)

            If (canIncreaseFromColumn = False AndAlso canIncreaseFromRow = False) Then
                colIndexFrom = dgvMainLookUp.CurrentCell.ColumnIndex
                rowIndexFrom = dgvMainLookUp.CurrentCell.RowIndex
            Else
                colIndexFrom = If(canIncreaseFromColumn, dgvMainLookUp.CurrentCell.ColumnIndex + 1, 0)
                rowIndexFrom = dgvMainLookUp.CurrentCell.RowIndex + If(canIncreaseFromColumn, 0, 1)
            End If
        End If

        ' When the toolbar names a column, only that column is searched; otherwise the column
        ' argument is Nothing.
        Dim foundCell As DataGridViewCell = dgvMainLookUp.FindCell( _
            searchValue, _
            If(e.ColumnToSearch IsNot Nothing, e.ColumnToSearch.Name, Nothing), _
            rowIndexFrom, _
            colIndexFrom, _
            isWholeWordSearch, _
            isCaseSensitive _
        )

        ' Second pass from row 0, column 0, so matches above the start position are still found.
        If foundCell Is Nothing AndAlso isWrapped = True Then
            foundCell = dgvMainLookUp.FindCell( _
                searchValue, _
                If(e.ColumnToSearch IsNot Nothing, e.ColumnToSearch.Name, Nothing), _
                0, _
                0, _
                isWholeWordSearch, _
                isCaseSensitive _
            )
        End If

        ' Moving CurrentCell selects the match and scrolls to it; when neither pass finds a match,
        ' the selection is left as it was.
        If foundCell IsNot Nothing Then
            dgvMainLookUp.CurrentCell = foundCell
        End If
    End Sub

    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs)
        dgvMainLookUp.TriggerFilterStringChanged()
    End Sub

    Private Sub dgvMainLookUp_FilterStringChanged(sender As Object, e As Zuby.ADGV.AdvancedDataGridView.FilterEventArgs) Handles dgvMainLookUp.FilterStringChanged
    End Sub

    ''' <summary>
    ''' Recounts the rows and the activity date range over the grid's current rows after each
    ''' binding. The bound list is reset when a filter or sort is applied, so the label reflects the
    ''' filtered subset, while lblTotCount keeps the unfiltered total from PopulateGrid.
    ''' </summary>
    Private Sub dgvMainLookUp_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvMainLookUp.DataBindingComplete
        Dim MinDt As New Date
        Dim maxDt As New Date
        ' An empty grid, including one just unbound by a tab switch, exits early because Min and
        ' Max on an empty sequence would throw.
        If dgvMainLookUp.RowCount = 0 Then
            lblFiltCount.Text = "TOTAL after filters: 0"
            Exit Sub
        End If
        ' Reads each row's "Activity Date" cell through Convert.ToDateTime, so this handler also
        ' depends on that column name.
        MinDt = (From x As DataGridViewRow In dgvMainLookUp.Rows
                Select Convert.ToDateTime(x.Cells("Activity Date").Value)).Min()
        maxDt = (From x As DataGridViewRow In dgvMainLookUp.Rows
               Select Convert.ToDateTime(x.Cells("Activity Date").Value)).Max()

        lblFiltCount.Text = "TOTAL after filters: " & dgvMainLookUp.RowCount.ToString & "  (" & MinDt.ToShortDateString & " - " & maxDt.ToShortDateString & ")."

    End Sub

    Private Sub dgvMainLookUp_SortStringChanged(sender As Object, e As Zuby.ADGV.AdvancedDataGridView.SortEventArgs) Handles dgvMainLookUp.SortStringChanged
    End Sub

    ''' <summary>
    ''' Converts the active tab's controls into the string criteria PopulateGrid expects, but only
    ''' after ValidateForm accepts the date fields. The history and retransfer checkboxes become "T"
    ''' or "F", and generated becomes "X" or an empty string.
    ''' </summary>
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Dim searchInHistory As String
        Dim searchInGenerated As String
        Dim searchInRetransfer As String
        Dim aStartDate As String
        Dim aEndDate As String
        Dim pStartDt As String
        Dim pEndDt As String
        Dim operTypeS As String
        Dim operTypeR As String
        Dim countrySearch As String
        Dim searchType As String
        Dim ownerCode As String

        Try
            'validate
            If ValidateForm() = True Then
                If chkHistorical.Checked = True Then
                    searchInHistory = "T"
                Else
                    searchInHistory = "F"
                End If

                If chkReTransfer.Checked = True Then
                    searchInRetransfer = "T"
                Else
                    searchInRetransfer = "F"
                End If


                If chkGenerated.Checked = True Then
                    searchInGenerated = "X"
                Else
                    searchInGenerated = ""
                End If
                'grab all the fields

                If tcSearchType.SelectedIndex = 1 Then
                    'obligation
                    searchType = "obl"
                    ' The radio button decides how the single From/To pair is read: as activity
                    ' dates or as process periods. The other pair is sent as empty strings.
                    If rbOblActionDate.Checked = True Then
                        aStartDate = txtOblFrom.Text
                        aEndDate = txtOblTo.Text
                        pStartDt = ""
                        pEndDt = ""
                    Else
                        pStartDt = txtOblFrom.Text
                        pEndDt = txtOblTo.Text
                        aStartDate = ""
                        aEndDate = ""
                    End If

                    ' An empty combo text means no operation-type filter; otherwise the
                    ' operationtype value bound in the Load handler is sent.
                    If Not String.IsNullOrEmpty(cbOblOperS.Text) Then
                        operTypeS = cbOblOperS.SelectedValue.ToString
                    Else
                        operTypeS = ""
                    End If

                    If Not String.IsNullOrEmpty(cbOblOperR.Text) Then
                        operTypeR = cbOblOperR.SelectedValue.ToString
                    Else
                        operTypeR = ""
                    End If
                    ' Skips the country filter when the combo is empty or shows the "All" row
                    ' added in the Load handler.
                    If Not String.IsNullOrEmpty(cbOblCountry.Text) And cbOblCountry.SelectedValue.ToString <> "!" Then
                        countrySearch = cbOblCountry.SelectedValue.ToString
                    Else
                        countrySearch = ""
                    End If
                    ' The wait cursor is reset after the call; if PopulateGrid throws, the Catch
                    ' block resets it instead.
                    Me.Cursor = Cursors.WaitCursor
                    ' Obligation search: the text of txtOblCountry is passed as oblCountry, and
                    ' the five transaction-only criteria are passed as empty strings, which
                    ' OblSearch never receives.
                    PopulateGrid(txtOlbRec.Text,
                             txtOlbShip.Text,
                             aStartDate,
                             aEndDate,
                             pStartDt,
                             pEndDt,
                             txtOblMaterial.Text.Trim,
                             "",
                             txtOblLicense.Text,
                             txtOlbTransfer.Text,
                             "",
                             "",
                             txtOblActionCode.Text.Trim,
                             txtOblCorrection.Text.Trim,
                             operTypeS,
                             operTypeR,
                             searchInRetransfer,
                             "",
                             "",
                             countrySearch,
                             txtOblCountry.Text,
                             searchInHistory,
                             searchInGenerated,
                             searchType
                             )
                    Me.Cursor = Cursors.Default
                Else
                    ' transaction
                    searchType = "trans"
                    If rbActionDate.Checked = True Then
                        aStartDate = txtFrom.Text
                        aEndDate = txtTo.Text
                        pStartDt = ""
                        pEndDt = ""
                    Else
                        pStartDt = txtFrom.Text
                        pEndDt = txtTo.Text
                        aStartDate = ""
                        aEndDate = ""
                    End If

                    If Not String.IsNullOrEmpty(cbOperTypeS.Text) Then
                        operTypeS = cbOperTypeS.SelectedValue.ToString
                    Else
                        operTypeS = ""
                    End If

                    If Not String.IsNullOrEmpty(cbOperTypeR.Text) Then
                        operTypeR = cbOperTypeR.SelectedValue.ToString
                    Else
                        operTypeR = ""
                    End If
                    ' Owner code exists only on the transaction tab, so it is resolved only in
                    ' this branch.
                    If Not String.IsNullOrEmpty(cbOwnerCode.Text) Then
                        ownerCode = cbOwnerCode.SelectedValue.ToString
                    Else
                        ownerCode = ""
                    End If

                    If Not String.IsNullOrEmpty(cbCountry.Text) And cbCountry.SelectedValue.ToString <> "!" Then
                        countrySearch = cbCountry.SelectedValue.ToString
                    Else
                        countrySearch = ""
                    End If
                    Me.Cursor = Cursors.WaitCursor
                    ' Transaction search: the retransfer flag is passed as Nothing and oblCountry
                    ' as "", since TransSearch does not take them.
                    PopulateGrid(txtRecRIS.Text, txtShipRIS.Text,
                             aStartDate,
                             aEndDate,
                             pStartDt,
                             pEndDt,
                             txtMaterial.Text.Trim,
                             txtCompCode.Text.Trim,
                             txtLicense.Text,
                             txtTransfer.Text,
                             txtProject.Text,
                             ownerCode,
                             txtActionCode.Text.Trim,
                             txtCorrectionNo.Text.Trim,
                             operTypeS,
                             operTypeR,
                             Nothing,
                             txtUseCode.Text,
                             txtBatch.Text,
                             countrySearch,
                             "",
                             searchInHistory,
                             searchInGenerated,
                             searchType
                             )
                    Me.Cursor = Cursors.Default
                End If
            End If
        Catch ex As Exception
            ' Any exception from collecting criteria or from the search itself lands here, so a
            ' failed search shows a message and never reaches the wait-cursor reset inside the
            ' branch.
            MessageBox.Show("Erro Getting Search Parameters " & ex.Message)
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Entering either tab clears both count labels and unbinds the grid, so the previous search
    ''' type's rows and totals are not shown.
    ''' </summary>
    Private Sub tpTransaction_Enter(sender As Object, e As EventArgs) Handles tpTransaction.Enter
        lblFiltCount.Text = ""
        lblTotCount.Text = ""

        dgvMainLookUp.DataSource = Nothing
    End Sub

    Private Sub tpObligation_Enter(sender As Object, e As EventArgs) Handles tpObligation.Enter
        lblFiltCount.Text = ""
        lblTotCount.Text = ""
        dgvMainLookUp.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Checks the From/To fields of the active tab (index 0 for transactions, otherwise
    ''' obligations), and only when at least one of the two has text; both empty means no date
    ''' filter. When a field is filled, both must be valid. Activity dates go through IsDate and
    ''' follow the current culture. Process periods must match "yyyyMM" exactly: a four-digit year
    ''' followed by 07 passes, while month 13, five digits or a dash separator fails.
    ''' </summary>
    Private Function ValidateForm() As Boolean
        Dim dt As DateTime
        If tcSearchType.SelectedIndex = 0 Then
            If txtFrom.TextLength > 0 Or txtTo.TextLength > 0 Then '' not validating when both are not entered
                If rbActionDate.Checked = True Then 'validate action Date
                    If IsDate(txtFrom.Text) = False Then
                        MessageBox.Show("Activity Start Date - missing or wrong format (mm/dd/yyyy).")
                        Return False
                    End If
                    If IsDate(txtTo.Text) = False Then
                        MessageBox.Show("Activity End Date - missing or wrong format (mm/dd/yyyy).")
                        Return False
                    End If
                Else
                    ' TryParseExact is used only as a format check; the parsed value in dt is
                    ' discarded, and the original text is what btnSearch_Click sends.
                    If Date.TryParseExact(txtFrom.Text, "yyyyMM", CultureInfo.InvariantCulture, DateTimeStyles.None, dt) = False Then
                        MessageBox.Show("Start Process Period - missing or wrong format (yyyymm).")
                        Return False
                    End If
                    If Date.TryParseExact(txtTo.Text, "yyyyMM", CultureInfo.InvariantCulture, DateTimeStyles.None, dt) = False Then
                        MessageBox.Show("End Process Period  - missing or wrong format (yyyymm).")
                        Return False
                    End If

                End If
            End If
        Else
            If txtOblFrom.TextLength > 0 Or txtOblTo.TextLength > 0 Then '' not validating when both are not entered
                If rbOblActionDate.Checked = True Then 'validate action Date
                    If IsDate(txtOblFrom.Text) = False Then
                        MessageBox.Show("Activity Start Date - missing or wrong format (mm/dd/yyyy).")
                        Return False
                    End If
                    If IsDate(txtOblTo.Text) = False Then
                        MessageBox.Show("Activity End Date - missing or wrong format (mm/dd/yyyy).")
                        Return False
                    End If
                Else
                    If Date.TryParseExact(txtOblFrom.Text, "yyyyMM", CultureInfo.InvariantCulture, DateTimeStyles.None, dt) = False Then
                        MessageBox.Show("Start Process Period - missing or wrong format (yyyymm).")
                        Return False
                    End If
                    If Date.TryParseExact(txtOblTo.Text, "yyyyMM", CultureInfo.InvariantCulture, DateTimeStyles.None, dt) = False Then
                        MessageBox.Show("End Process Period  - missing or wrong format (yyyymm).")
                        Return False
                    End If

                End If
            End If
        End If

        ' Returning True lets btnSearch_Click go ahead. Each failure has already shown its own
        ' message, so the caller shows nothing more.
        Return True
    End Function
    Private Sub btnFilterClear_Click(sender As Object, e As EventArgs) Handles btnFilterClear.Click
        ' Removes every column filter and sort set through the grid's headers; this also resets
        ' the bound list, so the filtered-count label is recalculated.
        dgvMainLookUp.CleanFilterAndSort()
    End Sub

    Private Sub btnExportXML_Click(sender As Object, e As EventArgs) Handles btnExportXML.Click
        Try

            ' Exports the grid as XML and opens it; any error is shown in full, including the
            ' stack trace.
            DATAGRIDVIEW_TO_EXCEL(dgvMainLookUp)
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Writes the grid as tab-separated text: a header line of column HeaderText values, then one
    ''' line per grid row, each field followed by a tab. Convert.ToString turns empty cells into "".
    ''' The file gets an .xls name stamped to the second, so two exports in the same second
    ''' overwrite each other through FileMode.Create.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click

        Try

            Dim stOutput As String = ""
            Dim stLine As String = ""
            Dim fileName As String
            Dim sBatchReportPath As String

            fileName = "MELBERIASearchResults" & System.DateTime.Now.ToString("MM-dd-yyyy_HHmmss") & ".xls"

            ' The file name is appended to BatchReportPath directly, so the stored parameter must
            ' already end with a path separator.
            sBatchReportPath = NS_Utility.Utility.GetGlobalParameter(mdiMain.Presentation, "BatchReportPath")

            For i As Integer = 0 To dgvMainLookUp.Columns.Count - 1
                stLine = stLine & dgvMainLookUp.Columns(i).HeaderText & vbTab
            Next
            stOutput = stOutput & stLine & vbCrLf

            For x As Integer = 0 To dgvMainLookUp.RowCount() - 1
                Dim stLine2 As String = ""
                For y As Integer = 0 To dgvMainLookUp.Rows(x).Cells.Count() - 1
                    stLine2 = stLine2 & Convert.ToString(dgvMainLookUp.Rows(x).Cells(y).Value) & vbTab
                Next
                stOutput = stOutput & stLine2 & vbCrLf
            Next

            ' Encodes the text with the code page given to GetEncoding, not the platform default,
            ' before writing the raw bytes.
            Dim enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(1254)
            Dim Buffer() As Byte = enc.GetBytes(stOutput)
            Dim mFilestream As New System.IO.FileStream(sBatchReportPath & fileName, System.IO.FileMode.Create)
            Dim mBinaryWriter As New System.IO.BinaryWriter(mFilestream)

            mBinaryWriter.Write(Buffer, 0, Buffer.Length)
            mBinaryWriter.Flush()
            mBinaryWriter.Close()
            mFilestream.Close()

            ' Opens the written file by passing its full path to the launched process.
            Process.Start("IExplore.exe", sBatchReportPath & fileName)

        Catch ex As Exception
            MsgBox("Error Exporting " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the grid into a new DataTable, using column Name rather than HeaderText as field
    ''' names and storing every value as text, then writes it as XML beside the tab-separated export
    ''' and opens it in a spreadsheet program.
    ''' </summary>
    Private Sub DATAGRIDVIEW_TO_EXCEL(DGV As DataGridView)

        Try
            Dim myDataTable As New DataTable
            Dim iRow, iCol As Integer
            Dim newRow As DataRow
            Dim filePath As String

            ' iterate all columns and take name then the DataTable
            For iCol = 0 To DGV.ColumnCount - 1
                myDataTable.Columns.Add(DGV.Columns(iCol).Name.ToString())
            Next

            For iRow = 0 To DGV.Rows.Count - 1
                newRow = myDataTable.NewRow
                For iCol = 0 To DGV.ColumnCount - 1
                    Try
                        ' A cell with a Nothing value throws on ToString; the empty Catch skips it
                        ' and leaves that field unset, so one blank cell does not stop the export.
                        newRow(myDataTable.Columns(iCol).ColumnName) = DGV.Rows(iRow).Cells(iCol).Value.ToString()
                    Catch ex As Exception
                    End Try

                Next
                myDataTable.Rows.Add(newRow)
            Next

            myDataTable.AcceptChanges()

            Dim myDataset As New DataSet()

            ' Adding the table to a DataSet gives the unnamed DataTable a default table name,
            ' which DataTable.WriteXml needs before it will serialize.
            myDataset.Tables.Add(myDataTable)

            Dim sBatchReportPath As String
            Dim fileName As String
            sBatchReportPath = NS_Utility.Utility.GetGlobalParameter(mdiMain.Presentation, "BatchReportPath")
            fileName = "MELBERIASearchResults" & System.DateTime.Now.ToString("MM-dd-yyyy_HHmmss") & ".xml"

            ' Uses the same BatchReportPath parameter and timestamped naming as btnExport_Click,
            ' with an .xml extension.
            filePath = sBatchReportPath & fileName
            myDataTable.WriteXml(filePath)

            Dim excelPath As String
            excelPath = "C:\Program Files (x86)\Microsoft Office\Office15\excel.exe"

            ' Both the program path and the file path are wrapped in double quotes, so spaces in
            ' either path reach Shell intact.
            Shell("""" & excelPath & """" & " """ & filePath & """", vbNormalFocus)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
End Class
