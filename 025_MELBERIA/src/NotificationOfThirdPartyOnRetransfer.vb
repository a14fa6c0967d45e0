' Lists records of annex type "4" in a paged grid, shows their detail tables on request, and
' produces PDF and XML output for a chosen row. The form fields hold the paging state. Load
' fetches page 1 and the total row count, calculateTotalPage turns that count into a page total,
' and the First, Previous, Next, Last and Refresh buttons reload the grid for CurrentPageIndex.
' Load Details fills eight detail grids from one DataSet, and any row state change in the main
' grid clears them again. PDF output for the main grid runs through bgWorker4, which hands
' GenerateReport back to the screen's thread; the corresponding-annex and XML buttons work
' directly on the click.
Imports Microsoft.Reporting.WinForms
Imports System.Configuration
Imports Annex_Data

Public Class NotificationOfThirdPartyOnRetransfer
    ''' <summary>
    ''' Page size comes from the PageSize application setting and is the divisor in
    ''' calculateTotalPage. A missing setting converts to 0, and a value outside the Int16 range
    ''' throws while the form is built, so the setting must hold a positive number that fits in
    ''' Int16.
    ''' </summary>
    Dim PgSize As Integer = Convert.ToInt16(System.Configuration.ConfigurationManager.AppSettings("PageSize"))
    ''' <summary>
    ''' One-based page number sent to every paging query. First and Last set it outright, while Next
    ''' and Previous step it only within 1 to TotalPage.
    ''' </summary>
    Dim CurrentPageIndex As Integer = 1
    Dim TotalPage As Integer = 0
    Dim TotalRecordCount As Integer = 0
    ''' <summary>
    ''' Read once when the form is created and used as a plain prefix for the paths shown in
    ''' messages, so it needs a trailing separator for those paths to name a file inside that
    ''' folder.
    ''' </summary>
    Dim reportOutput As String = Annex_Data.Common.getDocumentUploadPath()

    Private Sub NotificationOfThirdPartyOnRetransfer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ds As Annex_Data.Database = New Annex_Data.Database()
        Dim bs As BindingSource = New BindingSource()
        ' Page index and page size go to the query as strings, together with the annex type "4",
        ' so the grid holds one page of rows.
        dgNotificationOfThirdPartyOnRetransfer.DataSource = ds.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString(), "4")
        Me.lblProcessed.Text = ds.Report_DailySummaryProcess()
        Me.dgNotificationOfThirdPartyOnRetransfer.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.lblReportPath.Text = "Current Report Path: " + Annex_Data.Common.getDocumentUploadPath()
        ' The paging total comes from the "Annex4" row count and is set only here, so later
        ' searches and refreshes leave TotalPage as it was computed on load.
        TotalRecordCount = ds.GetDataRowCount("Annex4")
        calculateTotalPage()
    End Sub

    Private Sub btnLoadDetails_Click(sender As Object, e As EventArgs) Handles btnLoadDetails.Click
        ' Details load only when a current row exists and is also selected; a current row that is
        ' not highlighted is ignored without a message.
        If dgNotificationOfThirdPartyOnRetransfer.RowCount > 0 AndAlso dgNotificationOfThirdPartyOnRetransfer.CurrentRow IsNot Nothing AndAlso dgNotificationOfThirdPartyOnRetransfer.CurrentRow.Selected = True Then
            Dim dst As DataSet
            Dim ds As Annex_Data.Database = New Annex_Data.Database()
            ' The grid source must supply the columns idx, Revision, MELBERIA_Country_Code,
            ' ReferenceNumber and Generated, which are read by name across this form.
            Dim idx As Integer = Convert.ToInt32(dgNotificationOfThirdPartyOnRetransfer.CurrentRow.Cells("idx").Value)
            ' The DataSet's table order decides which grid gets which table, so it must hold at
            ' least eight tables or Tables(n) throws.
            dst = ds.Report_GetAnnex4Details(idx)
            dgMaterial.DataSource = dst.Tables(0)
            dgBatch.DataSource = dst.Tables(1)
            dgObligation.DataSource = dst.Tables(2)
            dgPurpose.DataSource = dst.Tables(3)
            dgEndUse.DataSource = dst.Tables(4)
            dgDocument.DataSource = dst.Tables(5)
            dgCorrespondingdAnnexes.DataSource = dst.Tables(6)
            dgRelatedDocuments.DataSource = dst.Tables(7)
        End If
    End Sub

    Private Sub calculateTotalPage()
        ' Integer division plus one page for any remainder, e.g. 45 records at a page size of 20
        ' gives 45 \ 20 = 2, remainder 5, so 3 pages. Zero records gives 0 pages.
        TotalPage = TotalRecordCount \ PgSize
        If TotalRecordCount Mod PgSize > 0 Then
            TotalPage += 1
        End If
    End Sub

    Private Sub btnSearch4_Click(sender As Object, e As EventArgs) Handles btn_Search4.Click
        Dim ds As Annex_Data.Database = New Annex_Data.Database()
        ' Search results replace the grid source and leave the paging fields untouched; both
        ' report-state checkboxes are passed so the query can filter on whether a report was
        ' produced.
        dgNotificationOfThirdPartyOnRetransfer.DataSource = ds.Report_GetAnnexSearch(txtShipperRIS.Text,
                                                                                          txtReceiverRIS.Text, txtRefNumber.Text, txtLicenseNumber.Text, "4", cbxReportNotProduced.Checked, cbxReportProduced.Checked)
    End Sub

    Private Sub btnGenerateReport_Click(sender As Object, e As EventArgs) Handles btnGenerateReport_Annex4.Click

        If dgNotificationOfThirdPartyOnRetransfer.CurrentRow IsNot Nothing Then
            ' DoWork uses Invoke, which waits for the delegate, so the worker stays busy until
            ' GenerateReport has finished, dialogs included. A second click during that time gets
            ' this message instead.
            If Not bgWorker4.IsBusy = True Then
                bgWorker4.RunWorkerAsync()
            Else
                MessageBox.Show("A report generation is already in process.")
            End If

        Else
            MessageBox.Show("Please select a row from the grid to generate report", "Generate Report Message", MessageBoxButtons.OKCancel)
        End If

    End Sub
    Private Sub bgWorker4_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgWorker4.DoWork
        If bgWorker4.CancellationPending Then
            e.Cancel = True
        Else
            ' Invoke is needed because GenerateReport reads grid cells and shows dialogs, which
            ' must run on the thread that owns the controls.
            Me.Invoke(New MethodInvoker(Sub() GenerateReport(sender, e)))

        End If
    End Sub
    Private Sub bgWorker4_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgWorker4.RunWorkerCompleted

        If (e.Cancelled) Then
        ElseIf (Not IsNothing(e.[Error])) Then
        Else
        End If
    End Sub
    ''' <summary>
    ''' Reads the current row of the main grid. The worker runs it on the screen's thread.
    ''' </summary>
    Private Sub GenerateReport(ByVal sender As Object, e As System.EventArgs)
        Try
            Dim ds As Annex_Data.Database = New Annex_Data.Database()

            Dim idx As Integer = Convert.ToInt32(dgNotificationOfThirdPartyOnRetransfer.CurrentRow.Cells("idx").Value)
            Dim revision As Integer = Convert.ToInt32(dgNotificationOfThirdPartyOnRetransfer.CurrentRow.Cells("Revision").Value)
            Dim Ctry As String = Convert.ToString(dgNotificationOfThirdPartyOnRetransfer.CurrentRow.Cells("MELBERIA_Country_Code").Value)
            Dim rp As AnnexReport = New AnnexReport()
            ' The report name joins the annex type and the country code, e.g. country "XY" gives
            ' "4_XY".
            Dim ReportName = "4_" & Ctry
            Dim refNumber = Convert.ToString(dgNotificationOfThirdPartyOnRetransfer.CurrentRow.Cells("ReferenceNumber").Value)
            ' The path in the success message is built here and not returned by generateReport.
            ' Reference "R100" at revision 2 gives reportOutput followed by "R100_Rev_2.pdf".
            Dim filepath As String = reportOutput & refNumber & "_Rev_" & revision & ".pdf"
            Dim result As Integer = 0
            If dgNotificationOfThirdPartyOnRetransfer.RowCount > 0 And dgNotificationOfThirdPartyOnRetransfer.CurrentRow.Selected = True Then
                ' A row marked "Y" already has a report. Only a Yes answer overwrites it; No and
                ' Cancel end here without a message.
                If Convert.ToString(dgNotificationOfThirdPartyOnRetransfer.CurrentRow.Cells("Generated").Value) = "Y" Then
                    Dim response As DialogResult = MessageBox.Show("This report has been generated, this action will overwrite existing report.", "Generate Report Message", MessageBoxButtons.YesNoCancel)
                    If response = DialogResult.Yes Then
                        ' A result of 1 counts as success, and only then is the upload recorded
                        ' with annex type "4".
                        result = rp.generateReport(refNumber, revision, ReportName, idx.ToString())
                        If result = 1 Then
                            ds.Report_UpdateFileUpload(idx, refNumber, "4")
                        End If
                    ElseIf response = DialogResult.No Then
                        'Cancel
                        Exit Sub
                    ElseIf response = DialogResult.Cancel Then
                        'Cancel
                        Exit Sub
                    End If
                Else
                    result = rp.generateReport(refNumber, revision, ReportName, idx.ToString())
                    If result = 1 Then
                        ds.Report_UpdateFileUpload(idx, refNumber, "4")
                    End If
                End If

                ' result stays 0 unless generateReport ran and returned something else, so every
                ' value other than 1 shows the failure message.
                If result = 1 Then
                    MsgBox("Report generated successfully; See report in: " & filepath)
                Else
                    MsgBox("Unable to generated report successfully.")
                End If
            End If
        Catch ex As Exception
            ' The inner exception's message is shown when there is one, since it usually carries
            ' the underlying cause. Otherwise the outer message is shown.
            MsgBox("Unable to generated report successfully:" & If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message))
        End Try

    End Sub

    Private Sub btnGenerateReportForCorrespondingAnnex_Click(sender As Object, e As EventArgs) Handles btnGenerateReportForCorrespondingAnnex.Click
        Try
            If dgCorrespondingdAnnexes.CurrentRow IsNot Nothing Then
                Dim ds As Annex_Data.Database = New Annex_Data.Database()
                Dim idx As Integer = Convert.ToInt32(dgCorrespondingdAnnexes.CurrentRow.Cells("idx").Value)
                Dim revision As Integer = Convert.ToInt32(dgCorrespondingdAnnexes.CurrentRow.Cells("Revision").Value)
                Dim Ctry As String = Convert.ToString(dgCorrespondingdAnnexes.CurrentRow.Cells("MELBERIA_Country_Code").Value)
                Dim refNumber = Convert.ToString(dgCorrespondingdAnnexes.CurrentRow.Cells("ReferenceNumber").Value)
                ' The annex type is derived from the reference number. An empty result skips
                ' generation entirely, with no message.
                Dim annexType As String = Annex_Data.Common.getAnnexType(refNumber)
                Dim filepath As String = reportOutput & refNumber & "_Rev_" & revision & ".pdf"
                Dim result As Integer = 0
                If Not annexType = String.Empty Then
                    Dim rp As AnnexReport = New AnnexReport()
                    ' Same naming rule as the main grid, but with the derived type, e.g. type "2"
                    ' and country "XY" give "2_XY".
                    Dim ReportName = annexType & "_" & Ctry
                    If dgCorrespondingdAnnexes.RowCount > 0 And dgCorrespondingdAnnexes.CurrentRow.Selected = True Then
                        If Convert.ToString(dgCorrespondingdAnnexes.CurrentRow.Cells("Generated").Value) = "Y" Then
                            Dim response As DialogResult = MessageBox.Show("This report has been generated, this action will overwrite existing report.", "Generate Report Message", MessageBoxButtons.YesNoCancel)
                            If response = DialogResult.Yes Then
                                result = rp.generateReport(refNumber, revision, ReportName, idx.ToString())
                                If result = 1 Then
                                    ' The upload is recorded under the derived annex type, not
                                    ' "4", so it matches the row's own type.
                                    ds.Report_UpdateFileUpload(idx, refNumber, annexType)
                                End If

                            ElseIf response = DialogResult.No Then
                                'Cancel
                                Exit Sub
                            ElseIf response = DialogResult.Cancel Then
                                'Cancel
                                Exit Sub
                            End If
                        Else

                            result = rp.generateReport(refNumber, revision, ReportName, idx.ToString())
                            If result = 1 Then
                                ds.Report_UpdateFileUpload(idx, refNumber, annexType)
                            End If
                        End If

                        If result = 1 Then
                            MsgBox("Report generated successfully; See report in: " & filepath)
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
    ''' Fires on any row state change, selection included, so the detail grids never show data for a
    ''' row other than the one just loaded; the user must press Load Details again.
    ''' </summary>
    Private Sub dgNotificationOfThirdPartyOnRetransfer_RowStateChanged(sender As Object, e As DataGridViewRowStateChangedEventArgs) Handles dgNotificationOfThirdPartyOnRetransfer.RowStateChanged
        dgMaterial.DataSource = Nothing
        dgBatch.DataSource = Nothing
        dgObligation.DataSource = Nothing
        dgPurpose.DataSource = Nothing
        dgEndUse.DataSource = Nothing
        dgDocument.DataSource = Nothing
        dgCorrespondingdAnnexes.DataSource = Nothing
        dgRelatedDocuments.DataSource = Nothing
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Dim ds As Annex_Data.Database = New Annex_Data.Database()

        dgNotificationOfThirdPartyOnRetransfer.DataSource = ds.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString(), "4")
        Me.dgNotificationOfThirdPartyOnRetransfer.SelectionMode = DataGridViewSelectionMode.FullRowSelect
    End Sub

    Private Sub btnLast_Click(sender As Object, e As EventArgs) Handles btnLast.Click
        ' Math.Max keeps the index at 1 when there are no records, so the query never asks for
        ' page 0.
        CurrentPageIndex = Math.Max(TotalPage, 1)
        Dim ds As Annex_Data.Database = New Annex_Data.Database()

        dgNotificationOfThirdPartyOnRetransfer.DataSource = ds.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString(), "4")
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        ' With TotalPage at 0 (no rows) or on the last page, Next leaves the index and the grid
        ' unchanged.
        If CurrentPageIndex < TotalPage Then

            Dim ds As Annex_Data.Database = New Annex_Data.Database()
            CurrentPageIndex = CurrentPageIndex + 1
            dgNotificationOfThirdPartyOnRetransfer.DataSource = ds.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString(), "4")

        End If
    End Sub

    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        ' The lower bound is 1, so Previous on the first page does nothing.
        If CurrentPageIndex > 1 Then
            Dim ds As Annex_Data.Database = New Annex_Data.Database()
            CurrentPageIndex = CurrentPageIndex - 1
            dgNotificationOfThirdPartyOnRetransfer.DataSource = ds.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString(), "4")
        End If
    End Sub

    Private Sub btnFirst_Click(sender As Object, e As EventArgs) Handles btnFirst.Click
        CurrentPageIndex = 1
        Dim ds As Annex_Data.Database = New Annex_Data.Database()
        dgNotificationOfThirdPartyOnRetransfer.DataSource = ds.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString(), "4")
    End Sub

    Private Sub btnGenerateXML_Click(sender As Object, e As EventArgs) Handles btnGenerateXML.Click
        Dim result As Integer = 0
        Try
            If dgNotificationOfThirdPartyOnRetransfer.CurrentRow IsNot Nothing Then
                Dim ds As Annex_Data.Database = New Annex_Data.Database()
                Dim idx As Integer = Convert.ToInt32(dgNotificationOfThirdPartyOnRetransfer.CurrentRow.Cells("idx").Value)
                Dim revision As Integer = Convert.ToInt32(dgNotificationOfThirdPartyOnRetransfer.CurrentRow.Cells("Revision").Value)
                Dim Ctry As String = Convert.ToString(dgNotificationOfThirdPartyOnRetransfer.CurrentRow.Cells("MELBERIA_Country_Code").Value)
                Dim refNumber = Convert.ToString(dgNotificationOfThirdPartyOnRetransfer.CurrentRow.Cells("ReferenceNumber").Value)
                ' The XML path shown on success follows the same pattern as the PDF, with an .xml
                ' extension; Generate_Annex4XML does not return it.
                Dim filepath As String = reportOutput & refNumber & "_Rev_" & revision & ".xml"
                ' The country code, reference number and revision from the current row go to the
                ' data layer, and 1 is treated as success.
                result = ds.Generate_Annex4XML(idx, Ctry, refNumber, revision)

                If result = 1 Then
                    MsgBox("xml document generated successfully; See document at location: " & filepath)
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
