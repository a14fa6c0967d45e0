''' <summary>
''' Drives a Windows Forms screen for annex type "1A" records. It pages through them in a master
''' grid and loads seven detail grids for the selected row. From that row, or from a row in the
''' corresponding-annex grid, it produces PDF reports or an XML document. Paging shares three
''' fields: the current page, the total page count and the record count. Only the form load sets the
''' record count, so page totals stay fixed until the form is reopened. PDF generation for the
''' master grid goes through a BackgroundWorker whose work is marshalled back onto the UI thread.
''' </summary>
Public Class PriorNotificationOfShipment
    ''' <summary>
    ''' Read once when the form is built. Convert.ToInt16 throws if the configured value does not
    ''' parse or lies outside the Int16 range.
    ''' </summary>
    Private PgSize As Integer = System.Convert.ToInt16(Configuration.ConfigurationManager.AppSettings("PageSize"))
    Dim CurrentPageIndex As Integer = 1
    Dim TotalPage As Integer = 0
    Dim TotalRecordCount As Integer = 0
    ''' <summary>
    ''' Output folder captured at construction. The path it builds appears only in success messages;
    ''' the report and XML calls never receive it.
    ''' </summary>
    Dim reportOutput As String = Annex_Data.Common.getDocumentUploadPath()

    Private Sub PriorNotificationOfShipment_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim db As New Annex_Data.Database
        Dim bs As New BindingSource
        ' Page index and page size go to the query as strings, together with the annex type filter
        ' "1A".
        Me.dgPriorNotificationOfShipment.DataSource = db.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString(), "1A")
        Me.lblProcessed.Text = db.Report_DailySummaryProcess()
        Me.dgPriorNotificationOfShipment.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.lblReportPath.Text = "Current Report Path: " + Annex_Data.Common.getDocumentUploadPath()
        ' The record count is set only here, so calculateTotalPage runs only at load. Refresh,
        ' search and paging never recount.
        TotalRecordCount = db.GetDataRowCount("Annex1A")
        calculateTotalPage()

    End Sub
    Private Sub btnLoadDetails_Click(sender As Object, e As EventArgs) Handles btnLoadDetails.Click

        ' All three conditions must hold; otherwise the click does nothing and shows no message.
        If (Me.dgPriorNotificationOfShipment.RowCount > 0 AndAlso Me.dgPriorNotificationOfShipment.CurrentRow IsNot Nothing AndAlso Me.dgPriorNotificationOfShipment.CurrentRow.Selected) Then

            Dim db As New Annex_Data.Database
            Dim idx As Integer = System.Convert.ToInt32(Me.dgPriorNotificationOfShipment.CurrentRow.Cells("idx").Value)
            Dim dsAnnex1A As DataSet = db.Report_GetAnnex1ADetails(idx)

            ' The detail tables are taken by position. The order of the returned DataSet must
            ' match these seven grids, or each grid shows another table's data.
            Me.dgMaterial.DataSource = dsAnnex1A.Tables(0)
            Me.dgObligation.DataSource = dsAnnex1A.Tables(1)
            Me.dgPurpose.DataSource = dsAnnex1A.Tables(2)
            Me.dgEndUse.DataSource = dsAnnex1A.Tables(3)
            Me.dgDocument.DataSource = dsAnnex1A.Tables(4)
            Me.dgCorrespondingAnnexes.DataSource = dsAnnex1A.Tables(5)
            Me.dgRelatedDocuments.DataSource = dsAnnex1A.Tables(6)

        End If
    End Sub
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        Dim db As New Annex_Data.Database
        ' Search results replace the master grid without touching CurrentPageIndex. The next
        ' paging click reloads the unfiltered page list instead of the search results.
        Dim srchResults As DataTable = db.Report_GetAnnexSearch(txtShipperRIS.Text, txtReceiverRIS.Text, Me.txtRefNumber.Text, txtLicenseNumber.Text, "1A", Me.cbxReportNotProduced.Checked, Me.cbxReportProduced.Checked)
        Me.dgPriorNotificationOfShipment.DataSource = srchResults
    End Sub
    Private Sub btnGenerateReport_Click(sender As Object, e As EventArgs) Handles btnGenerateReport_Annex1a.Click
        If Me.dgPriorNotificationOfShipment.CurrentRow IsNot Nothing Then
            ' RunWorkerAsync throws InvalidOperationException while the worker is still running,
            ' so the user is told instead.
            If Not bgWorker1A.IsBusy Then
                bgWorker1A.RunWorkerAsync()

            Else
                MessageBox.Show("A report generation is already in process.")
            End If
        Else
            MessageBox.Show("Please select a row from the grid to generate report", "Generate Report Message", MessageBoxButtons.OKCancel)
        End If
    End Sub
    Private Sub bgWorker1A_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgWorker1A.DoWork
        If bgWorker1A.CancellationPending = True Then
            e.Cancel = True
        Else
            ' GenerateReport reads grid cells and shows dialogs, so Invoke runs it on the UI
            ' thread. DoWork blocks until it returns.
            Me.Invoke(New Action(Sub() GenerateReport(sender, e)))
        End If
    End Sub

    Private Sub bgWorker1A_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgWorker1A.RunWorkerCompleted, bgWorker1A.RunWorkerCompleted


    End Sub
    ''' <summary>
    ''' Builds the layout name from "1A_" plus the row's country code; a code of "XY" gives "1A_XY".
    ''' It builds the message path from the folder, reference and revision: reference "R1" at
    ''' revision 2 gives folder + "R1_Rev_2.pdf".
    ''' </summary>
    Private Sub GenerateReport(sender As Object, e As EventArgs)

        Dim db As New Annex_Data.Database()
        Dim idx As Integer = System.Convert.ToInt32(Me.dgPriorNotificationOfShipment.CurrentRow.Cells("idx").Value)
        Dim revision As Integer = System.Convert.ToInt32(Me.dgPriorNotificationOfShipment.CurrentRow.Cells("Revision").Value)
        Dim cCode As String = System.Convert.ToString(Me.dgPriorNotificationOfShipment.CurrentRow.Cells("MELBERIA_Country_Code").Value)
        Dim ar As New AnnexReport()
        Dim dLayoutName As String = "1A_" + cCode
        Dim refNum As String = System.Convert.ToString(Me.dgPriorNotificationOfShipment.CurrentRow.Cells("ReferenceNumber").Value)
        Dim filePath As String = reportOutput + refNum + "_Rev_" & revision & ".pdf"
        Dim rc As Integer = 0
        Try


            ' Plain And evaluates both sides. CurrentRow was already checked for Nothing by the
            ' click handler before the worker started.
            If (Me.dgPriorNotificationOfShipment.RowCount > 0 And Me.dgPriorNotificationOfShipment.CurrentRow.Selected) Then
                ' Only the value "Y" in "Generated" triggers the overwrite prompt; any
                ' other value, including empty, generates without asking.
                If System.Convert.ToString((Me.dgPriorNotificationOfShipment.CurrentRow.Cells("Generated").Value)) = "Y" Then
                    Select Case MessageBox.Show("This report has been generated, this action will overwrite existing report.", "Generate Report Message", MessageBoxButtons.YesNoCancel)
                        Case System.Windows.Forms.DialogResult.Yes
                            ' A return code of 1 means success. Only then is the upload recorded
                            ' for this idx and reference under type "1A".
                            rc = ar.generateReport(refNum, revision, dLayoutName, idx.ToString)
                            If rc = 1 Then db.Report_UpdateFileUpload(idx, refNum, "1A")
                        ' No and Cancel both leave silently, with no success or failure message.
                        Case System.Windows.Forms.DialogResult.No, System.Windows.Forms.DialogResult.Cancel
                            Exit Sub
                    End Select
                Else
                    rc = ar.generateReport(refNum, revision, dLayoutName, idx.ToString)
                    If rc = 1 Then db.Report_UpdateFileUpload(idx, refNum, "1A")

                End If


                If rc = 1 Then
                    MsgBox("Report generated successfully; See report at location: " + filePath)
                Else
                    MsgBox("Unable to generated report successfully.")
                End If


            End If
        Catch ex As Exception
            ' Shows the inner exception's message when one exists, because it usually names the
            ' underlying cause.
            MsgBox("Unable to generated report successfully:" + If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message))
        End Try


    End Sub

    ''' <summary>
    ''' Follows the same generate-and-record steps as GenerateReport. It runs directly on the UI
    ''' thread and derives the annex type from the selected row's reference number.
    ''' </summary>
    Private Sub btnGenerateReportForCorrespondingAnnex_Click(sender As Object, e As EventArgs) Handles btnGenerateReportForCorrespondingAnnex.Click
        Try

            If Me.dgCorrespondingAnnexes.CurrentRow IsNot Nothing Then
                Dim db As New Annex_Data.Database()
                Dim idx As Integer = System.Convert.ToInt32(Me.dgCorrespondingAnnexes.CurrentRow.Cells("idx").Value)
                Dim revision As Integer = System.Convert.ToInt32(Me.dgCorrespondingAnnexes.CurrentRow.Cells("Revision").Value)
                Dim cCode As String = System.Convert.ToString(Me.dgCorrespondingAnnexes.CurrentRow.Cells("MELBERIA_Country_Code").Value)
                Dim refNum As String = System.Convert.ToString(Me.dgCorrespondingAnnexes.CurrentRow.Cells("ReferenceNumber").Value)
                ' An empty result skips generation entirely, and no message is shown.
                Dim annexTypeID As String = Annex_Data.Common.getAnnexType(refNum)

                Dim filePath As String = reportOutput + refNum + "_Rev_" & revision & ".pdf"
                Dim rc As Integer = 0
                If annexTypeID <> String.Empty Then
                    Dim rObject As New AnnexReport
                    ' Layout names follow the same type_country pattern as the master grid, for
                    ' example "1B_XY" for type "1B".
                    Dim dAnnexLayout As String = annexTypeID + "_" + cCode
                    If Me.dgCorrespondingAnnexes.RowCount > 0 And Me.dgCorrespondingAnnexes.CurrentRow.Selected Then
                        ' The annex grid marks existing reports in a column named "Generated", as the main grid does.
                        If System.Convert.ToString((Me.dgCorrespondingAnnexes.CurrentRow.Cells("Generated").Value)) = "Y" Then
                            Select Case MessageBox.Show("This report has been generated, this action will overwrite existing report.", "Generate Report Message", MessageBoxButtons.YesNoCancel)
                                Case System.Windows.Forms.DialogResult.Yes
                                    rc = rObject.generateReport(refNum, revision, dAnnexLayout, idx.ToString)
                                    ' The upload is recorded under the derived annex type rather
                                    ' than a fixed "1A".
                                    If rc = 1 Then db.Report_UpdateFileUpload(idx, refNum, annexTypeID)
                                Case System.Windows.Forms.DialogResult.No, System.Windows.Forms.DialogResult.Cancel
                                    Exit Sub
                            End Select
                        Else
                            rc = rObject.generateReport(refNum, revision, dAnnexLayout, idx.ToString)
                            If rc = 1 Then db.Report_UpdateFileUpload(idx, refNum, annexTypeID)
                        End If

                        If rc = 1 Then
                            MsgBox("Report generated successfully; See report at location: " + filePath)
                        Else
                            MsgBox("Unable to generated report successfully.")
                        End If

                    End If
                End If
            Else
                MessageBox.Show("Please select a row from Corresponding Annex Tab to generate report", "Generate Report Message", MessageBoxButtons.OKCancel)
            End If


        Catch ex As Exception
            MsgBox("Unable to generated report successfully:" + If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message))
        End Try

    End Sub
    ''' <summary>
    ''' Fires on every state change of any master row, including selection. The detail grids are
    ''' therefore cleared whenever the selection moves, and never show data for a row other than the
    ''' one last loaded with Load Details.
    ''' </summary>
    Private Sub dgPriorNotificationOfShipment_RowStateChanged(sender As Object, e As DataGridViewRowStateChangedEventArgs) Handles dgPriorNotificationOfShipment.RowStateChanged
        dgMaterial.DataSource = Nothing
        dgObligation.DataSource = Nothing
        dgPurpose.DataSource = Nothing
        dgEndUse.DataSource = Nothing
        dgDocument.DataSource = Nothing
        dgCorrespondingAnnexes.DataSource = Nothing
        dgRelatedDocuments.DataSource = Nothing

    End Sub
    ''' <summary>
    ''' Reloads the current page only. CurrentPageIndex and the totals from load are kept.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click

        Dim db As New Annex_Data.Database
        Me.dgPriorNotificationOfShipment.DataSource = db.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString(), "1A")

    End Sub
    ''' <summary>
    ''' Rounds the page count up. For 45 records at 20 per page, 45 \ 20 = 2 with remainder 5,
    ''' giving 3 pages. For 40 records the remainder is 0, giving 2 pages. For 0 records the result
    ''' is 0.
    ''' </summary>
    Private Sub calculateTotalPage()

        TotalPage = TotalRecordCount \ PgSize
        If TotalRecordCount Mod PgSize > 0 Then
            TotalPage += 1
        End If

    End Sub
    Private Sub btnLast_Click(sender As Object, e As EventArgs) Handles btnLast.Click
        ' Math.Max keeps the index at 1 when TotalPage is 0, so the query never asks for page 0.
        CurrentPageIndex = Math.Max(TotalPage, 1)
        Dim db As New Annex_Data.Database
        Me.dgPriorNotificationOfShipment.DataSource = db.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString(), "1A")
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        ' With TotalPage 0 or on the last page, the click does nothing. The index is only
        ' incremented when a further page exists.
        If CurrentPageIndex < TotalPage Then
            Dim db As New Annex_Data.Database
            CurrentPageIndex += 1
            Me.dgPriorNotificationOfShipment.DataSource = db.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString(), "1A")
        End If
    End Sub

    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        ' Page 1 is the lower bound, so the index never drops below 1.
        If CurrentPageIndex > 1 Then
            Dim db As New Annex_Data.Database
            CurrentPageIndex -= 1
            Me.dgPriorNotificationOfShipment.DataSource = db.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString(), "1A")
        End If
    End Sub

    Private Sub btnFirst_Click(sender As Object, e As EventArgs) Handles btnFirst.Click
        CurrentPageIndex = 1
        Dim db As New Annex_Data.Database
        Me.dgPriorNotificationOfShipment.DataSource = db.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString(), "1A")
    End Sub

    ''' <summary>
    ''' Produces an XML document for the selected master row. It does not require the row to be
    ''' selected, only that CurrentRow exists, and it never asks before overwriting.
    ''' </summary>
    Private Sub btnGenerateXML_Click(sender As Object, e As EventArgs) Handles btnGenerateXML.Click
        Dim rc As Integer = 0
        Try
            If Me.dgPriorNotificationOfShipment.CurrentRow IsNot Nothing Then
                Dim db As New Annex_Data.Database()
                Dim idx As Integer = System.Convert.ToInt32(Me.dgPriorNotificationOfShipment.CurrentRow.Cells("idx").Value)
                Dim revision As Integer = System.Convert.ToInt32(Me.dgPriorNotificationOfShipment.CurrentRow.Cells("Revision").Value)
                Dim refNum As String = System.Convert.ToString(Me.dgPriorNotificationOfShipment.CurrentRow.Cells("ReferenceNumber").Value)
                Dim cCode As String = System.Convert.ToString(Me.dgPriorNotificationOfShipment.CurrentRow.Cells("MELBERIA_Country_Code").Value)
                ' The path uses the same reference-and-revision pattern as the PDF, with an ".xml"
                ' extension, and is used only in the message.
                Dim filePath As String = reportOutput + refNum + "_Rev_" & revision & ".xml"
                ' The database call does all of the XML work. As with the PDF calls, a return code
                ' of 1 means success.
                rc = db.Generate_Annex1AXML(idx, cCode, refNum, revision)
                If rc = 1 Then
                    MsgBox("xml document generated successfully; See document at location: " + filePath)
                Else
                    MsgBox("Unable to generated report successfully.")
                End If

            Else
                MessageBox.Show("Please select a row from Corresponding Annex Tab to generate report", "Generate Report Message", MessageBoxButtons.OKCancel)
            End If


        Catch ex As Exception
            ' Failures are reported the same way as PDF generation, preferring the inner
            ' exception's message.
            MsgBox("Unable to generated report successfully:" + If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message))
        End Try
    End Sub
End Class
