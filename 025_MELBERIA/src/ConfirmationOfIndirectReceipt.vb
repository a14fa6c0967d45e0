''' <summary>
''' Lists annexes of type "3A" in a grid, lets the user filter them, shows the selected annex's
''' details in four grids, and generates a report for the selected annex in the background. The Load
''' event and the search button both fill the main grid from the database. Loading details and
''' generating a report both read the current row's "idx" cell, so a row must be selected first.
''' Generation starts the background worker, whose DoWork runs GenerateReport on the UI thread
''' through Invoke. The completion handler then tells the user whether it succeeded.
''' </summary>
Public Class ConfirmationOfIndirectReceipt
    Private Sub ConfirmationOfInDirectReceipt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim db As New Annex_Data.Database
        Dim bs As New BindingSource()
        dgConfirmationOfIndrectReceipt.DataSource = db.Report_AnnexByAnnexType("3A")
        dgConfirmationOfIndrectReceipt.SelectionMode = DataGridViewSelectionMode.FullRowSelect


    End Sub

    Private Sub btnLoadDetails_Click(sender As Object, e As EventArgs) Handles btnLoadDetails.Click

        ' Details load only when the current row is actually selected. The FullRowSelect mode set
        ' in Load makes clicking any cell select the whole row.
        If dgConfirmationOfIndrectReceipt.RowCount > 0 AndAlso dgConfirmationOfIndrectReceipt.CurrentRow IsNot Nothing AndAlso dgConfirmationOfIndrectReceipt.CurrentRow.Selected Then
            Dim dataSet As DataSet
            Dim db As New Annex_Data.Database
            Dim annexID As Integer
            annexID = Convert.ToInt32(dgConfirmationOfIndrectReceipt.CurrentRow.Cells.Item("idx").Value)
            ' The returned DataSet must hold at least four tables, taken in order as material,
            ' batch, obligation and document.
            dataSet = db.Report_GetAnnex3ADetails(annexID)

            dgMaterial.DataSource = dataSet.Tables(0)
            dgBatch.DataSource = dataSet.Tables(1)
            dgObligation.DataSource = dataSet.Tables(2)
            dgDocument.DataSource = dataSet.Tables(3)
        End If


    End Sub

    Private Sub btnSearch3a_Click(sender As Object, e As EventArgs) Handles btnSearch3a.Click
        Dim db As New Annex_Data.Database

        ' The annex type is fixed to "3A". The two checkboxes pass the produced and not-produced
        ' filters alongside the text criteria.
        dgConfirmationOfIndrectReceipt.DataSource = db.Report_GetAnnexSearch(txtShipperRIS.Text, txtReceiverRIS.Text, txtRefNumber.Text, txtLicenseNumber.Text, "3A", cbxReportNotProduced.Checked, cbxReportProduced.Checked)
    End Sub

    Private Sub btnGenerateReport_Click(sender As Object, e As EventArgs) Handles btnGenerateReport_Annex3a.Click

        ' Calling RunWorkerAsync while the worker is still running would throw
        ' InvalidOperationException, so it is only called when IsBusy is false.
        If Not bgWorker3a.IsBusy Then

            bgWorker3a.RunWorkerAsync()
        Else
            MessageBox.Show("A report generation is already in process, would you like to start another process")
        End If

    End Sub

    Private Sub bgWorker3_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgWorker3a.DoWork
        If ((Me.bgWorker3a.CancellationPending = True)) Then
            e.Cancel = True
        Else
            ' Invoke blocks until the message box is closed, so generation starts only after the
            ' user dismisses it. GenerateReport runs on the UI thread because it reads grid cells
            ' and shows dialogs.
            Me.Invoke(New Action(Sub() MsgBox("Worker process Generating report, you will be notified when report generation is completed.")))
            Me.Invoke(New Action(Sub() GenerateReport(sender, e)))

        End If
    End Sub
    Private Sub bgWorker3a_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgWorker3a.RunWorkerCompleted

        ' An exception thrown in GenerateReport is rethrown by Invoke inside DoWork and arrives
        ' here as e.Error.
        If e.Cancelled Or Not IsNothing(e.Error) Then
            MessageBox.Show("Report generation did not complete." & If(e.Error IsNot Nothing, " " & e.Error.Message, ""))
        Else
            MessageBox.Show("Report generation is completed.")
        End If

    End Sub

    Private Sub GenerateReport(sender As Object, e As EventArgs)
        Dim db As New Annex_Data.Database
        Dim annexID As Integer
        Dim annexRevision As Integer
        Dim stateCode As String
        Dim annexCode As String
        Dim referenceNumber As String

        If dgConfirmationOfIndrectReceipt.CurrentRow Is Nothing Then Return
        annexID = Convert.ToInt32(dgConfirmationOfIndrectReceipt.CurrentRow.Cells.Item("idx").Value)
        annexRevision = Convert.ToInt32(dgConfirmationOfIndrectReceipt.CurrentRow.Cells.Item("Revision").Value)
        stateCode = Convert.ToString(dgConfirmationOfIndrectReceipt.CurrentRow.Cells.Item("MELBERIA_Country_Code").Value)
        Dim Annexcls As New AnnexReport
        ' For example, a state code of "XY" gives the report name "3A_XY".
        Dim ReportName As String = "3A_" & stateCode
        referenceNumber = Convert.ToString(dgConfirmationOfIndrectReceipt.CurrentRow.Cells.Item("ReferenceNumber").Value)
        If dgConfirmationOfIndrectReceipt.RowCount > 0 And dgConfirmationOfIndrectReceipt.CurrentRow.Selected Then

            ' A value of "Y" in the Generated column marks an existing report. Yes regenerates it,
            ' while No and Cancel leave it unchanged.
            If Convert.ToString(dgConfirmationOfIndrectReceipt.CurrentRow.Cells.Item("Generated").Value) = "Y" Then
                Select Case MessageBox.Show("This report has been generated, would you like to regenerate", "Generate Report Message", MessageBoxButtons.YesNoCancel)
                    Case DialogResult.Yes
                        Annexcls.generateReport(referenceNumber, annexRevision, ReportName, annexID.ToString())
                        ' The upload record is updated after every generation, including
                        ' regeneration.
                        db.Report_UpdateFileUpload(annexID, referenceNumber, "3A")
                    Case DialogResult.No

                End Select
            Else
                Annexcls.generateReport(referenceNumber, annexRevision, ReportName, annexID.ToString())
                db.Report_UpdateFileUpload(annexID, referenceNumber, "3A")
            End If
        End If

    End Sub
End Class
