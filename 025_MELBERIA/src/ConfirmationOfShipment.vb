' A Windows Forms screen that lists annexes of type "2" one page at a time from the database. It
' also shows their details and produces PDF reports and XML documents for the selected row. Load
' binds the first page and computes TotalPage from the "Annex2" row count, and the paging buttons
' use that count. Load Details fills eight detail grids from one DataSet, and any row state change
' in the main grid clears them again. Generate Report goes through bgWorker2, which marshals
' GenerateReport back onto the UI thread. A return value of 1 from generateReport counts as
' success and records the upload in the database.
Imports System.Configuration

Public Class ConfirmationOfShipment

    ''' <summary>
    ''' Page size read from the PageSize app setting; it must fit in Int16 and be positive, because
    ''' calculateTotalPage divides by it.
    ''' </summary>
    Private PgSize As Integer = Convert.ToInt16(ConfigurationManager.AppSettings("PageSize"))
    ''' <summary>
    ''' One-based page number shared by Load, Refresh and the four paging buttons.
    ''' </summary>
    Private CurrentPageIndex As Integer = 1
    ''' <summary>
    ''' Set only by calculateTotalPage, which runs once on Load, so it does not follow later changes
    ''' in the data or search results.
    ''' </summary>
    Private TotalPage As Integer = 0
    Private TotalRecordCount As Integer = 0
    ''' <summary>
    ''' Read once when the form is created; reference number and revision are appended directly, so
    ''' any trailing separator must already be part of this path.
    ''' </summary>
    Private reportOutput As String = Annex_Data.Common.getDocumentUploadPath()

    Private Sub ConfirmationOfShipment_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim db As New Annex_Data.Database
        Dim bs As New BindingSource

        ' Page index and page size are passed as strings, and "2" selects the annex type shown on
        ' this form.
        dgConfirmationOfShipment.DataSource = db.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString, "2")
        lblProcessed.Text = db.Report_DailySummaryProcess()
        dgConfirmationOfShipment.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        lblReportPath.Text = "Current Report Path: " + Annex_Data.Common.getDocumentUploadPath()
        ' The total comes from the whole "Annex2" table, so it counts every annex of this type,
        ' not only those a search would return.
        TotalRecordCount = db.GetDataRowCount("Annex2")
        calculateTotalPage()
    End Sub

    Private Sub calculateTotalPage()
        ' Ceiling division, for example 45 records with page size 20 gives 45 \ 20 = 2, and the
        ' remainder 5 adds a third page, while exactly 40 records stay at 2 pages.
        TotalPage = TotalRecordCount \ PgSize
        If (TotalRecordCount Mod PgSize > 0) Then
            TotalPage += 1
        End If

    End Sub

    Private Sub btnLoadDetails_Click(sender As Object, e As EventArgs) Handles btnLoadDetails.Click

        ' Details load only for a row that is actually selected, not just current; with
        ' FullRowSelect, clicking any cell selects the whole row.
        If dgConfirmationOfShipment.RowCount > 0 AndAlso dgConfirmationOfShipment.CurrentRow IsNot Nothing AndAlso dgConfirmationOfShipment.CurrentRow.Selected = True Then
            Dim db As New Annex_Data.Database
            Dim annexID As Int32 = Convert.ToInt32(dgConfirmationOfShipment.CurrentRow.Cells("idx").Value)
            ' Tables are bound by position, so the table order returned here must match the order
            ' of the grids below.
            Dim ds As DataSet = db.Report_GetAnnex2Details(annexID)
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
    ''' The IsBusy check matters because RunWorkerAsync throws when the worker is already running.
    ''' </summary>
    Private Sub btnGenerateReport_Click(sender As Object, e As EventArgs) Handles btnGenerateReport_Annex2.Click
        If dgConfirmationOfShipment.CurrentRow IsNot Nothing Then
            If Not bgWorker2.IsBusy = True Then
                bgWorker2.RunWorkerAsync()
            Else
                MessageBox.Show("A report generation is already in process.")
            End If
        Else
            MessageBox.Show("Please select a row from the grid to generate report", "Generate Report Message", MessageBoxButtons.OKCancel)
        End If
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Dim db As New Annex_Data.Database()

        ' Search replaces the grid contents but leaves CurrentPageIndex and TotalPage alone, so
        ' any paging button returns to the unfiltered list.
        dgConfirmationOfShipment.DataSource = db.Report_GetAnnexSearch(txtShipperRIS.Text, txtReceiverRIS.Text, txtRefNumber.Text, txtLicenseNumber.Text, "2", cbxReportNotProduced.Checked, cbxReportProduced.Checked)
    End Sub

    Private Sub bgWorker2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgWorker2.DoWork
        ' Do some time-consuming work on this thread.
        If bgWorker2.CancellationPending Then
            ' Setting e.Cancel makes RunWorkerCompleted see e.Cancelled as True.
            e.Cancel = True
        Else
            ' GenerateReport runs on the UI thread, since it reads the grid and shows dialogs.
            ' Cancellation is checked only once, before it starts.
            Me.Invoke(New Action(Sub() GenerateReport(sender, e)))
        End If
    End Sub

    ''' <summary>
    ''' Reads the current row's idx, Revision, country code and reference number, and names the
    ''' report "2_" plus the country code. For example, reference "R1" with revision 3 gives
    ''' reportOutput + "R1_Rev_3.pdf". Because Invoke blocks the worker until this returns, IsBusy
    ''' stays true while its dialogs are open.
    ''' </summary>
    Private Sub GenerateReport(sender As Object, e As EventArgs)
        Try
            Dim db As New Annex_Data.Database
            Dim annexID As Int32 = Convert.ToInt32(dgConfirmationOfShipment.CurrentRow.Cells("idx").Value)
            Dim revNumber As Int32 = Convert.ToInt32(dgConfirmationOfShipment.CurrentRow.Cells("Revision").Value)
            Dim countryCode As String = Convert.ToString(dgConfirmationOfShipment.CurrentRow.Cells("MELBERIA_Country_Code").Value)

            Dim annexReport As New AnnexReport
            Dim reportName As String = "2_" + countryCode
            Dim referenceNumber As String = Convert.ToString(dgConfirmationOfShipment.CurrentRow.Cells("ReferenceNumber").Value)
            Dim reportLocation As String = reportOutput + referenceNumber + "_Rev_" + CStr(revNumber) + ".pdf"

            Dim i As Integer = 0

            ' And evaluates both sides; CurrentRow has already been used above, so it is not
            ' Nothing here. If the row is not selected, no message is shown at all.
            If dgConfirmationOfShipment.RowCount > 0 And dgConfirmationOfShipment.CurrentRow.Selected = True Then
                Dim isGenerated As String = Convert.ToString(dgConfirmationOfShipment.CurrentRow.Cells("Generated").Value)

                ' Only an exact "Y" counts as already generated. Only Yes regenerates. No and
                ' Cancel end here without a message.
                If isGenerated = "Y" Then
                    Dim result As DialogResult = MessageBox.Show("This report has been generated, this action will overwrite existing report.", "Generate Report Message", MessageBoxButtons.YesNoCancel)
                    Select Case result
                        Case Windows.Forms.DialogResult.Yes
                            ' Only a return value of 1 counts as success, and only then is the
                            ' upload recorded under annex type "2".
                            i = annexReport.generateReport(referenceNumber, revNumber, reportName, annexID.ToString())
                            If i = 1 Then db.Report_UpdateFileUpload(annexID, referenceNumber, "2")
                        Case Windows.Forms.DialogResult.No, Windows.Forms.DialogResult.Cancel
                            Exit Sub
                    End Select
                Else
                    i = annexReport.generateReport(referenceNumber, revNumber, reportName, annexID.ToString())
                    If i = 1 Then db.Report_UpdateFileUpload(annexID, referenceNumber, "2")
                End If

                If i = 1 Then
                    MsgBox("Report generated successfully; See report at location: " + reportLocation)
                Else
                    MsgBox("Unable to generated report successfully.")
                End If
            End If
        Catch ex As Exception
            ' The inner exception's message is preferred when there is one, since it usually names
            ' the underlying cause.
            MsgBox("Unable to generated report successfully:" + If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message))
        End Try
    End Sub

    Private Sub bgWorker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgWorker2.RunWorkerCompleted
        If (e.Cancelled Or Not IsNothing(e.Error)) Then

        Else

        End If

    End Sub

    ''' <summary>
    ''' Unlike the main report button, this runs directly on the UI thread without the background
    ''' worker, and it works on the selected row of the Corresponding Annexes grid.
    ''' </summary>
    Private Sub btnGenerateReportForCorrespondingAnnex_Click(sender As Object, e As EventArgs) Handles btnGenerateReportForCorrespondingAnnex.Click
        Try
            If dgCorrespondingAnnexes.CurrentRow IsNot Nothing Then
                Dim db As New Annex_Data.Database
                Dim annexID As Int32 = Convert.ToInt32(dgCorrespondingAnnexes.CurrentRow.Cells("idx").Value)
                Dim revNumber As Int32 = Convert.ToInt32(dgCorrespondingAnnexes.CurrentRow.Cells("Revision").Value)
                Dim countryCode As String = Convert.ToString(dgCorrespondingAnnexes.CurrentRow.Cells("MELBERIA_Country_Code").Value)
                Dim referenceNumber As String = Convert.ToString(dgCorrespondingAnnexes.CurrentRow.Cells("ReferenceNumber").Value)
                ' The annex type is derived from the reference number, so a corresponding annex
                ' can be of a type other than "2".
                Dim cAnnexType As String = Annex_Data.Common.getAnnexType(referenceNumber)

                Dim reportLocation As String = reportOutput + referenceNumber + "_Rev_" + CStr(revNumber) + ".pdf"

                Dim i As Integer = 0

                ' An empty annex type ends the handler without any message.
                If Not cAnnexType = String.Empty Then
                    Dim annexReport As New AnnexReport
                    Dim reportName As String = cAnnexType + "_" + countryCode

                    ' If the row is current but not selected, i stays 0 and the failure message
                    ' below is shown.
                    If dgCorrespondingAnnexes.RowCount > 0 And dgCorrespondingAnnexes.CurrentRow.Selected = True Then
                        Dim isGenerated As String = Convert.ToString(dgCorrespondingAnnexes.CurrentRow.Cells("Generated").Value)

                        If isGenerated = "Y" Then
                            Dim result As DialogResult = MessageBox.Show("This report has been generated, this action will overwrite existing report.", "Generate Report Message", MessageBoxButtons.YesNoCancel)
                            Select Case result
                                Case Windows.Forms.DialogResult.Yes
                                    i = annexReport.generateReport(referenceNumber, revNumber, reportName, annexID.ToString())
                                    ' The upload is recorded under the derived annex type rather
                                    ' than "2".
                                    If i = 1 Then db.Report_UpdateFileUpload(annexID, referenceNumber, cAnnexType)
                                Case Windows.Forms.DialogResult.No, Windows.Forms.DialogResult.Cancel
                                    Exit Sub
                            End Select
                        Else
                            i = annexReport.generateReport(referenceNumber, revNumber, reportName, annexID.ToString())
                            If i = 1 Then db.Report_UpdateFileUpload(annexID, referenceNumber, cAnnexType)
                        End If
                    End If

                    If i = 1 Then
                        MsgBox("Report generated successfully; See report at location: " + reportLocation)
                    Else
                        MsgBox("Unable to generated report successfully.")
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
    ''' This fires on every selection change of any row, including while the grid is rebound, so the
    ''' details are cleared and must be loaded again with Load Details.
    ''' </summary>
    Private Sub dgConfirmationOfShipment_RowStateChanged(sender As Object, e As DataGridViewRowStateChangedEventArgs) Handles dgConfirmationOfShipment.RowStateChanged
        dgMaterial.DataSource = Nothing
        dgBatch.DataSource = Nothing
        dgObligation.DataSource = Nothing
        dgPurpose.DataSource = Nothing
        dgEndUse.DataSource = Nothing
        dgDocument.DataSource = Nothing
        dgCorrespondingAnnexes.DataSource = Nothing
        dgRelatedDocuments.DataSource = Nothing

    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Dim db As New Annex_Data.Database()
        ' Reloads the current page only; TotalRecordCount and TotalPage are not recomputed.
        dgConfirmationOfShipment.DataSource = db.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString, "2")
    End Sub

    Private Sub btnFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        CurrentPageIndex = 1
        Dim db As New Annex_Data.Database()
        dgConfirmationOfShipment.DataSource = db.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString, "2")
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        ' Staying at page 1 or above keeps the requested page index valid.
        If (CurrentPageIndex > 1) Then
            Dim db As New Annex_Data.Database()
            CurrentPageIndex -= 1
            dgConfirmationOfShipment.DataSource = db.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString, "2")
        End If

    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Bounded by the TotalPage from Load; with no records TotalPage is 0, so Next does
        ' nothing.
        If (CurrentPageIndex < TotalPage) Then
            Dim db As New Annex_Data.Database()
            CurrentPageIndex += 1
            dgConfirmationOfShipment.DataSource = db.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString, "2")
        End If

    End Sub

    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        ' When there are no records, TotalPage is 0, so page 1 is asked for instead.
        CurrentPageIndex = Math.Max(TotalPage, 1)
        Dim db As New Annex_Data.Database()
        dgConfirmationOfShipment.DataSource = db.Report_AnnexByAnnexType(CurrentPageIndex.ToString(), PgSize.ToString, "2")
    End Sub

    ''' <summary>
    ''' Produces the XML through a single database call and only reports the outcome; nothing here
    ''' uses the background worker.
    ''' </summary>
    Private Sub btnGenerateXML_Click(sender As Object, e As EventArgs) Handles btnGenerateXML.Click
        Dim i As Integer = 0
        Try
            If dgConfirmationOfShipment.CurrentRow IsNot Nothing Then
                Dim db As New Annex_Data.Database
                Dim annexID As Int32 = Convert.ToInt32(dgConfirmationOfShipment.CurrentRow.Cells("idx").Value)
                Dim revNumber As Int32 = Convert.ToInt32(dgConfirmationOfShipment.CurrentRow.Cells("Revision").Value)
                Dim countryCode As String = Convert.ToString(dgConfirmationOfShipment.CurrentRow.Cells("MELBERIA_Country_Code").Value)
                Dim referenceNumber As String = Convert.ToString(dgConfirmationOfShipment.CurrentRow.Cells("ReferenceNumber").Value)

                ' Built the same way as the PDF path but with an .xml extension, and only shown
                ' when the call returns 1.
                Dim reportLocation As String = reportOutput + referenceNumber + "_Rev_" + CStr(revNumber) + ".xml"

                ' A return value of 1 is treated as success, and any other value leads to the
                ' failure message.
                i = db.Generate_Annex2XML(annexID, countryCode, referenceNumber, revNumber)

                If i = 1 Then
                    MsgBox("xml document generated successfully; See document at location: " + reportLocation)
                Else
                    MsgBox("Unable to generated report successfully.")
                End If

            Else
                MessageBox.Show("Please select a row from Corresponding Annex Tab to generate report", "Generate Report Message", MessageBoxButtons.OKCancel)
            End If
        Catch ex As Exception
            MsgBox("Unable to generated report successfully:" + If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message))
        End Try
    End Sub
End Class
