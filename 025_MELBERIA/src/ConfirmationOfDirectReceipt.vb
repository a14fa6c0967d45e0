' Lists annex records of type "3" in a grid, lets the user filter them, shows a selected record's
' details in four grids, and builds a report for the selected row on a background worker. Both
' loading details and generating read cells of the current row (idx, Revision, country code,
' reference number), so a whole row must be selected first. DoWork sends GenerateReport back to
' the UI thread through Invoke, and RunWorkerCompleted then tells the user whether it finished.
Imports System.ComponentModel

Public Class ConfirmationOfDirectReceipt

    Private Sub ConfirmationOfDirectReceipt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim database As Annex_Data.Database = New Annex_Data.Database()
        Dim dispatchList As BindingSource = New BindingSource()

        ' The "3" annex type used here is also passed to the search and to the upload update, so
        ' the three must stay in step.
        dgConfirmationOfDirectReceipt.DataSource = database.Report_AnnexByAnnexType("3")
        ' Full-row selection is needed because the details and report paths act only when
        ' CurrentRow.Selected is true.
        dgConfirmationOfDirectReceipt.SelectionMode = DataGridViewSelectionMode.FullRowSelect

    End Sub
    Private Sub btnLoadDetails_Click(sender As Object, e As EventArgs) Handles btnLoadDetails.Click
        ' If a cell has focus but its row is not selected, nothing loads.
        If dgConfirmationOfDirectReceipt.RowCount > 0 AndAlso dgConfirmationOfDirectReceipt.CurrentRow IsNot Nothing AndAlso dgConfirmationOfDirectReceipt.CurrentRow.Selected = True Then
            Dim database As Annex_Data.Database = New Annex_Data.Database()
            Dim melberiaDataSource As Data.DataSet
            Dim sIdx As Integer = Convert.ToInt32(dgConfirmationOfDirectReceipt.CurrentRow.Cells("idx").Value)
            ' The returned set must hold at least four tables, in this order: material, batch,
            ' obligation, document. With fewer tables, the indexing below throws.
            melberiaDataSource = database.Report_GetAnnex3Details(sIdx)
            dgMaterial.DataSource = melberiaDataSource.Tables(0)
            dgBatch.DataSource = melberiaDataSource.Tables(1)
            dgObligation.DataSource = melberiaDataSource.Tables(2)
            dgDocument.DataSource = melberiaDataSource.Tables(3)
        End If
    End Sub

    Private Sub btnSearch3_Click(sender As Object, e As EventArgs) Handles btnSearch3.Click
        Dim database As Annex_Data.Database = New Annex_Data.Database()
        ' The search result replaces the grid's data, so any row chosen before is lost and must be
        ' selected again.
        dgConfirmationOfDirectReceipt.DataSource = database.Report_GetAnnexSearch(txtShipperRIS.Text, txtReceiverRIS.Text, txtRefNumber.Text, txtLicenseNumber.Text, "3", cbxReportNotProduced.Checked, cbxReportProduced.Checked)
    End Sub

    Private Sub btnGenerateReport_Click(sender As Object, e As EventArgs) Handles btnGenerateReport_Annex3.Click
        ' Only one run at a time: while the worker is busy, a click just shows the message and
        ' starts nothing.
        If bgWorker3.IsBusy <> True Then
            bgWorker3.RunWorkerAsync()
        Else
            MessageBox.Show("A report generation is already in process, would you like to start another process")
        End If
    End Sub

    Private Sub bgWorker3_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles bgWorker3.DoWork
        ' Cancellation is checked only once, before the work starts.
        If bgWorker3.CancellationPending = True Then
            e.Cancel = True
        Else
            Me.Invoke(New Action(Sub() MsgBox("Worker process Generating report, you will be notified when report generation is completed.")))
            ' Invoke blocks the worker until GenerateReport returns on the UI thread. An exception
            ' there comes back through Invoke and reaches RunWorkerCompleted as e.Error.
            Me.Invoke(New Action(Sub() GenerateReport(sender, e)))
        End If
    End Sub

    Private Sub bgWorker3_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles bgWorker3.RunWorkerCompleted
        If e.Cancelled = True Or Not [IsNothing](e.Error) Then
            MessageBox.Show("Report generation did not complete." & If(e.Error IsNot Nothing, " " & e.Error.Message, ""))
        Else
            MessageBox.Show("Report generation is completed.")
        End If
    End Sub

    Private Sub GenerateReport(sender As Object, e As EventArgs)
        Dim database As Annex_Data.Database = New Annex_Data.Database()
        ' With no current row, it returns quietly and the worker still reports completion.
        If dgConfirmationOfDirectReceipt.CurrentRow Is Nothing Then Return
        Dim sIdx As Integer = Convert.ToInt32(dgConfirmationOfDirectReceipt.CurrentRow.Cells("idx").Value)
        Dim sRevision As Integer = Convert.ToInt32(dgConfirmationOfDirectReceipt.CurrentRow.Cells("Revision").Value)
        Dim sCountry As String = Convert.ToString(dgConfirmationOfDirectReceipt.CurrentRow.Cells("MELBERIA_Country_Code").Value)

        Dim newReport As AnnexReport = New AnnexReport()
        ' The report name is "3_" plus the country code, e.g. "3_US" for code US; the file is named
        ' by the reference number.
        Dim reportName As String = "3_" & sCountry
        Dim referenceNumber As String = Convert.ToString(dgConfirmationOfDirectReceipt.CurrentRow.Cells("ReferenceNumber").Value)

        If dgConfirmationOfDirectReceipt.RowCount > 0 And dgConfirmationOfDirectReceipt.CurrentRow.Selected = True Then

            If Convert.ToString(dgConfirmationOfDirectReceipt.CurrentRow.Cells("Generated").Value) = "Y" Then
                ' Only Yes regenerates; No and Cancel both leave the existing report untouched.
                Select Case MessageBox.Show("This report has been generated, would you like to regenerate", "Generate Report Message", MessageBoxButtons.YesNoCancel)
                    Case DialogResult.Yes
                        newReport.generateReport(referenceNumber, sRevision, reportName, sIdx.ToString)
                        ' After a report is generated, the upload is recorded against the row's
                        ' idx and reference number.
                        database.Report_UpdateFileUpload(sIdx, referenceNumber, "3")
                    Case DialogResult.No

                End Select
            Else
                newReport.generateReport(referenceNumber, sRevision, reportName, sIdx.ToString)
                database.Report_UpdateFileUpload(sIdx, referenceNumber, "3")

            End If

        End If
    End Sub
End Class
