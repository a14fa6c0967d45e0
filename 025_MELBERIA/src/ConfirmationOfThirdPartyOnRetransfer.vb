' Lists one annex type's records page by page in a main grid, shows the details of the chosen
' record in eight detail grids, and builds a PDF or XML document for a selected record. Every
' database call goes through a new Annex_Data.Database instance, and the same literal "5" is
' passed to the paging, search and update calls and used as the PDF report-name prefix. The page
' counters shared by the navigation buttons are set once at load. PDF generation for the main grid
' goes through bgWorker5, which hands the work back to the UI thread. The corresponding-annex and
' XML buttons work directly in their click handlers.
Imports Annex_Data.Database
Imports Annex_Data.Common
Imports System.Configuration

Public Class ConfirmationOfThirdPartyOnRetransfer

    ''' <summary>
    ''' Read from the PageSize app setting through Convert.ToInt16, so the value must be a whole
    ''' number within the 16-bit range or form construction throws; calculateTotalPage divides by
    ''' it.
    ''' </summary>
    Dim PgSize As Integer = Convert.ToInt16(ConfigurationManager.AppSettings("PageSize"))
    ''' <summary>
    ''' One-based page number sent to Report_AnnexByAnnexType; the First, Last, Previous and Next
    ''' buttons keep it between 1 and TotalPage.
    ''' </summary>
    Private CurrentPageIndex As Integer = 1
    Private TotalPage As Integer = 0
    Private TotalRecordCount As Integer = 0
    ''' <summary>
    ''' Evaluated once when the form is constructed; every "See report in" message joins the
    ''' reference number and revision onto this folder.
    ''' </summary>
    Dim reportOutput As String = getDocumentUploadPath()

    Private Sub ConfirmationOfThirdPartyOnRetransfer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim report As Annex_Data.Database = New Annex_Data.Database()
        Dim bsAnnexFunds As New BindingSource()
        ' Loads the first page; TotalRecordCount and TotalPage are also filled only here, so later
        ' searches or refreshes do not change the page count used by the Next and Last buttons.
        dgConfirmationOfThirdPartyOnRetransfer.DataSource = report.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString(), "5")
        lblProcessed.Text = report.Report_DailySummaryProcess()
        dgConfirmationOfThirdPartyOnRetransfer.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        lblReportPath.Text = "Current Report Path: " + getDocumentUploadPath()
        TotalRecordCount = report.GetDataRowCount("Annex5")
        calculateTotalPage()
    End Sub

    ''' <summary>
    ''' Rounds up so a partial last page still counts: 45 records with PgSize 20 gives 45 \ 20 = 2,
    ''' and 45 Mod 20 = 5 &gt; 0 raises it to 3; 0 records gives 0 pages.
    ''' </summary>
    Private Sub calculateTotalPage()
        TotalPage = TotalRecordCount \ PgSize
        If (TotalRecordCount Mod PgSize > 0) Then
            TotalPage += 1
        End If
    End Sub

    ''' <summary>
    ''' Fills the detail grids for the highlighted row; they were emptied by the RowStateChanged
    ''' handler when the selection changed, so details never show for a row other than the one
    ''' loaded.
    ''' </summary>
    Private Sub btnLoadDetails_Click(sender As Object, e As EventArgs) Handles btnLoadDetails.Click
        'if selected index is not null
        If (dgConfirmationOfThirdPartyOnRetransfer.RowCount > 0) AndAlso (dgConfirmationOfThirdPartyOnRetransfer.CurrentRow IsNot Nothing) AndAlso (dgConfirmationOfThirdPartyOnRetransfer.CurrentRow().Selected = True) Then
            Dim report As Annex_Data.Database = New Annex_Data.Database()
            Dim ds As DataSet
            ' The hidden "idx" column holds the record key used by every detail and report call on
            ' this form.
            Dim keyValue As Integer = Convert.ToInt32(dgConfirmationOfThirdPartyOnRetransfer.CurrentRow.Cells("idx").Value)
            ds = report.Report_GetAnnex5Details(keyValue)

            ' Tables are bound by position, so the detail query must return at least eight tables
            ' in this order: material, batch, obligation, purpose, end use, document,
            ' corresponding annexes, related documents.
            dgMaterial.DataSource = ds.Tables(0)
            dgBatch.DataSource = ds.Tables(1)
            dgObligation.DataSource = ds.Tables(2)
            dgPurpose.DataSource = ds.Tables(3)
            dgEndUse.DataSource = ds.Tables(4)
            dgDocument.DataSource = ds.Tables(5)
            dgCorrespondingAnnexes.DataSource = ds.Tables(6)
            dgRelatedDocuments.DataSource = ds.Tables(7)
        End If
    End Sub

    ''' <summary>
    ''' Replaces the main grid with the filtered result without touching CurrentPageIndex; Refresh
    ''' or any paging button brings back the paged list.
    ''' </summary>
    Private Sub btnSearch5_Click(sender As Object, e As EventArgs) Handles btnSearch5.Click
        Dim report As Annex_Data.Database = New Annex_Data.Database()
        dgConfirmationOfThirdPartyOnRetransfer.DataSource = report.Report_GetAnnexSearch(txtShipperRIS.Text, txtReceiverRIS.Text, txtRefNumber.Text, txtLicenseNumber.Text, "5", cbxReportNotProduced.Checked, cbxReportProduced.Checked)
    End Sub

    ''' <summary>
    ''' Only starts the worker; IsBusy stops a second report from starting while one is still
    ''' running.
    ''' </summary>
    Private Sub btnGenerateReport_Click(sender As Object, e As EventArgs) Handles btnGenerateReport_Annex5.Click
        If Not dgConfirmationOfThirdPartyOnRetransfer.CurrentRow Is Nothing Then
            If Not bgWorker5.IsBusy Then
                bgWorker5.RunWorkerAsync()
            Else
                MessageBox.Show("A report generation is already in process.")
            End If
        Else
            MessageBox.Show("Please select a row from the grid to generate report", "Generate Report Message", MessageBoxButtons.OKCancel)
        End If
    End Sub

    Private Sub bgWorker4_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgWorker5.DoWork
        ' Cancellation is checked only before the work starts. Once GenerateReport begins, it runs
        ' to the end, on the UI thread, since it reads the grid and shows dialogs.
        If Me.bgWorker5.CancellationPending = True Then
            e.Cancel = True
        Else
            ' Invoke blocks the worker thread until GenerateReport returns on the UI thread, so
            ' the worker counts as busy for the whole report.
            Me.Invoke(New Action(Sub() GenerateReport(sender, e)))
        End If
    End Sub

    Private Sub bgWorker5_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgWorker5.RunWorkerCompleted
        If e.Cancelled Or Not IsNothing(e.Error) Then
            'running of report cancelled
        Else
            'running of report completed
        End If
    End Sub

    ''' <summary>
    ''' Builds the PDF for the main grid's current row and, only when generateReport returns 1,
    ''' records the upload through Report_UpdateFileUpload. Failures are shown to the user in a
    ''' message box and are not passed back to the worker.
    ''' </summary>
    Private Sub GenerateReport(sender As Object, e As EventArgs)

        Try

            Dim report As Annex_Data.Database = New Annex_Data.Database()
            Dim keyValue As Integer = Convert.ToInt32(dgConfirmationOfThirdPartyOnRetransfer.CurrentRow.Cells("idx").Value)
            Dim revision As Integer = Convert.ToInt32(dgConfirmationOfThirdPartyOnRetransfer.CurrentRow.Cells("Revision").Value)
            Dim countryCode = Convert.ToString(dgConfirmationOfThirdPartyOnRetransfer.CurrentRow.Cells("MELBERIA_Country_Code").Value)
            Dim annexReport As New AnnexReport()
            ' Report name is the prefix plus the row's country code, e.g. country "AB" gives
            ' "5_AB".
            Dim reportName As String = "5" & "_" & countryCode
            Dim referencenumber As String
            referencenumber = Convert.ToString(dgConfirmationOfThirdPartyOnRetransfer.CurrentRow.Cells("ReferenceNumber").Value)

            ' Only used for the success message; reference "R1" with revision 2 gives the upload
            ' folder followed by "R1_Rev_2.pdf".
            Dim documentOutputPath = reportOutput + referencenumber + "_Rev_" + CStr(revision) + ".pdf"
            Dim isSuccess As Integer = 0

            ' The row must still be selected and not just current; if it is not, the method ends
            ' without any message.
            If (dgConfirmationOfThirdPartyOnRetransfer.RowCount > 0) And (dgConfirmationOfThirdPartyOnRetransfer.CurrentRow().Selected = True) Then
                ' A "Generated" value of "Y" marks a row whose report exists already, so the user
                ' must confirm before it is overwritten.
                If Convert.ToString(dgConfirmationOfThirdPartyOnRetransfer.CurrentRow.Cells("Generated").Value) = "Y" Then
                    ' No and Cancel both end here without a message.
                    Select Case (MessageBox.Show("This report has been generated, this action will overwrite existing report.", "Generate Report Message", MessageBoxButtons.YesNoCancel))
                        Case Windows.Forms.DialogResult.Yes
                            isSuccess = annexReport.generateReport(referencenumber, revision, reportName, keyValue.ToString())
                            If isSuccess = 1 Then report.Report_UpdateFileUpload(keyValue, referencenumber, "5")
                        Case Windows.Forms.DialogResult.No, Windows.Forms.DialogResult.Cancel
                            Exit Sub
                    End Select
                Else
                    isSuccess = annexReport.generateReport(referencenumber, revision, reportName, keyValue.ToString())
                    If isSuccess = 1 Then report.Report_UpdateFileUpload(keyValue, referencenumber, "5")
                End If
                If (isSuccess = 1) Then
                    MsgBox("Report generated successfully; See report in: " & documentOutputPath)
                Else
                    MsgBox("Unable to generated report successfully.")
                End If
            End If
        Catch ex As Exception
            ' Shows the inner exception's message when there is one, since that usually carries
            ' the database or report error.
            MsgBox("Unable to generated report successfully:" & If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message))
        End Try

    End Sub

    ''' <summary>
    ''' Builds the report for a row of the Corresponding Annexes tab. Unlike the main grid, the
    ''' prefix in the report name and in the upload record comes from the row's reference number
    ''' instead of the fixed literal, and the work runs on the UI thread without the worker.
    ''' </summary>
    Private Sub btnGenerateReportForCorrespondingAnnex_Click(sender As Object, e As EventArgs) Handles btnGenerateReportForCorrespondingAnnex.Click
        Try

            If Not dgCorrespondingAnnexes.CurrentRow Is Nothing Then

                Dim report As Annex_Data.Database = New Annex_Data.Database()
                Dim keyValue As Integer = Convert.ToInt32(dgCorrespondingAnnexes.CurrentRow.Cells("idx").Value)
                Dim revision As Integer = Convert.ToInt32(dgCorrespondingAnnexes.CurrentRow.Cells("Revision").Value)
                Dim countryCode As String = Convert.ToString(dgCorrespondingAnnexes.CurrentRow.Cells("MELBERIA_Country_Code").Value)
                Dim referencenumber As String = Convert.ToString(dgCorrespondingAnnexes.CurrentRow.Cells("ReferenceNumber").Value)
                ' An empty annex type makes the whole handler do nothing and show no message.
                Dim annexType As String = getAnnexType(referencenumber)
                Dim documentOutputPath = reportOutput + referencenumber + "_Rev_" + CStr(revision) + ".pdf"
                Dim isSuccess As Integer = 0

                If (annexType <> String.Empty) Then
                    Dim annexReport As New AnnexReport()
                    Dim reportName As String = annexType & "_" & countryCode

                    If (dgCorrespondingAnnexes.RowCount > 0) And (dgCorrespondingAnnexes.CurrentRow().Selected = True) Then
                        If Convert.ToString(dgCorrespondingAnnexes.CurrentRow.Cells("Generated").Value) = "Y" Then
                            Select Case (MessageBox.Show("This report has been generated, this action will overwrite existing report.", "Generate Report Message", MessageBoxButtons.YesNoCancel))

                                Case Windows.Forms.DialogResult.Yes
                                    isSuccess = annexReport.generateReport(referencenumber, revision, reportName, keyValue.ToString())
                                    ' The upload is recorded under the derived annex type, so the
                                    ' row is marked against its own annex and not against this
                                    ' form's.
                                    If isSuccess = 1 Then report.Report_UpdateFileUpload(keyValue, referencenumber, annexType)
                                Case Windows.Forms.DialogResult.No, Windows.Forms.DialogResult.Cancel
                                    Exit Sub
                            End Select
                        Else
                            isSuccess = annexReport.generateReport(referencenumber, revision, reportName, keyValue.ToString())
                            If isSuccess = 1 Then report.Report_UpdateFileUpload(keyValue, referencenumber, annexType)
                        End If
                        If (isSuccess = 1) Then
                            MsgBox("Report generated successfully; See report in: " & documentOutputPath)
                        Else
                            MsgBox("Unable to generated report successfully.")
                        End If
                    End If

                End If
            Else
                MessageBox.Show("Please select a row from Corresponding Annex Tab to generate report", "Generate Report Message", MessageBoxButtons.OKCancel)
            End If
        Catch ex As Exception
            MsgBox("Unable to generated report successfully:" & If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Fires on any row state change in the main grid, including selection, so the detail tabs
    ''' empty as soon as another row is picked.
    ''' </summary>
    Private Sub dgConfirmationOfThirdPartyOnRetransfer_RowStateChanged(sender As Object, e As DataGridViewRowStateChangedEventArgs) Handles dgConfirmationOfThirdPartyOnRetransfer.RowStateChanged
        dgMaterial.DataSource = Nothing
        dgBatch.DataSource = Nothing
        dgObligation.DataSource = Nothing
        dgPurpose.DataSource = Nothing
        dgEndUse.DataSource = Nothing
        dgDocument.DataSource = Nothing
        dgCorrespondingAnnexes.DataSource = Nothing
        dgRelatedDocuments.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Reloads the current page, which also drops any search filter in effect.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Dim report As Annex_Data.Database = New Annex_Data.Database()
        dgConfirmationOfThirdPartyOnRetransfer.DataSource = report.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString(), "5")
    End Sub

    Private Sub btnFirst_Click(sender As Object, e As EventArgs) Handles btnFirst.Click
        CurrentPageIndex = 1
        Dim report As Annex_Data.Database = New Annex_Data.Database()
        dgConfirmationOfThirdPartyOnRetransfer.DataSource = report.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString(), "5")
    End Sub

    Private Sub btnLast_Click(sender As Object, e As EventArgs) Handles btnLast.Click
        ' With no records TotalPage is 0, so page 1 is requested instead.
        CurrentPageIndex = Math.Max(TotalPage, 1)
        Dim report As Annex_Data.Database = New Annex_Data.Database()
        dgConfirmationOfThirdPartyOnRetransfer.DataSource = report.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString(), "5")
    End Sub

    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        ' Stops at page 1, so the page index never goes below one.
        If CurrentPageIndex > 1 Then
            Dim report As Annex_Data.Database = New Annex_Data.Database()
            CurrentPageIndex = CurrentPageIndex - 1
            dgConfirmationOfThirdPartyOnRetransfer.DataSource = report.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString(), "5")
        End If
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        ' Uses the page count taken at load; on the last page, e.g. page 3 of 3, the click does
        ' nothing.
        If CurrentPageIndex < TotalPage Then
            Dim report As Annex_Data.Database = New Annex_Data.Database()
            CurrentPageIndex = CurrentPageIndex + 1
            dgConfirmationOfThirdPartyOnRetransfer.DataSource = report.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString(), "5")
        End If
    End Sub

    ''' <summary>
    ''' Creates the XML document for the main grid's current row through Generate_Annex5XML. Unlike
    ''' PDF generation, it needs only a current row and not a selected one, and it does not ask
    ''' before overwriting.
    ''' </summary>
    Private Sub btnGenerateXML_Click(sender As Object, e As EventArgs) Handles btnGenerateXML.Click
        Dim isSuccess As Integer = 0
        Try
            If Not dgConfirmationOfThirdPartyOnRetransfer.CurrentRow Is Nothing Then
                Dim report As Annex_Data.Database = New Annex_Data.Database()
                Dim keyValue As Integer = Convert.ToInt32(dgConfirmationOfThirdPartyOnRetransfer.CurrentRow.Cells("idx").Value)
                Dim revision As Integer = Convert.ToInt32(dgConfirmationOfThirdPartyOnRetransfer.CurrentRow.Cells("Revision").Value)
                Dim countryCode As String = Convert.ToString(dgConfirmationOfThirdPartyOnRetransfer.CurrentRow.Cells("MELBERIA_Country_Code").Value)
                Dim referencenumber As String = Convert.ToString(dgConfirmationOfThirdPartyOnRetransfer.CurrentRow.Cells("ReferenceNumber").Value)
                ' Built here only for the message and not passed to the XML call, so it shows the
                ' expected location, e.g. "R1_Rev_2.xml" in the upload folder.
                Dim documentOutputPath = reportOutput + referencenumber + "_Rev_" + revision.ToString + ".xml"
                'call generate the xml


                isSuccess = report.Generate_Annex5XML(keyValue, countryCode, referencenumber, revision)

                ' A return value of 1 means success; any other value shows the failure message.
                If (isSuccess = 1) Then
                    MsgBox("xml document generated successfully; See document at location: " & documentOutputPath)
                Else
                    MsgBox("Unable to generated report successfully.")
                End If


            Else
                MessageBox.Show("Please select a row from Corresponding Annex Tab to generate report", "Generate Report Message", MessageBoxButtons.OKCancel)
            End If

        Catch ex As Exception
            MsgBox("Unable to generated report successfully:" & If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message))
        End Try
    End Sub
End Class
