''' <summary>
''' Runs a one-time project number conversion for a fiscal year through a stored procedure. On load,
''' it asks for the last converted fiscal year and proposes the next one. The convert handler logs a
''' start, asks the user to confirm, and checks that the year is numeric. It then runs the
''' conversion and reads the status code it returns.
''' </summary>
Public Class ProjectConversionForm
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub btnConvert_Click(sender As Object, e As EventArgs) Handles btnConvert.Click
        Dim intResult As Integer
        Dim objReportRequest As LSInterface.ReportRequest
        Dim UserResponse As DialogResult

        ' The conversion runs only when the start entry is logged successfully. Otherwise the
        ' click does nothing.
        If LogAction(NS_Utility.Utility.LogActionType.Start, "ProjectConversion") Then

            UserResponse = MessageBox.Show("Do you wish to continue?", "Convert Project Numbers", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

            If UserResponse = Windows.Forms.DialogResult.Yes Then
                Dim intFiscalYear As Integer
                If Not Integer.TryParse(txtFiscalYear.Text, intFiscalYear) Then
                    MessageBox.Show("Please enter a numeric fiscal year.", "Convert Project Numbers", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Leaves before the cursor or label change, so there is no UI state to
                    ' restore.
                    Exit Sub
                End If
                Me.Cursor = Cursors.WaitCursor
                With Me.lblMessage
                    .Visible = True
                    ' Refresh paints the label now, because the UI thread blocks inside GetReport
                    ' until the procedure returns.
                    .Refresh()
                End With

                objReportRequest = New LSInterface.ReportRequest("ProjectConversion")
                With objReportRequest
                    .ProcedureName = "ProjectConversion"
                    .Parameters.Add("FiscalYear", intFiscalYear, ParameterDirection.Input)
                    ' intResult is still 0 here. It only seeds the output parameter, which is read
                    ' back after the call.
                    .Parameters.Add("ResultStatus", intResult, ParameterDirection.Output)
                End With

                MyMain.Presentation.GetReport(objReportRequest)
                ' The completion entry is logged whatever status the procedure returns.
                LogAction(NS_Utility.Utility.LogActionType.Complete, "ProjectConversion")

                'Did we succeed?
                intResult = Convert.ToInt32(objReportRequest.Parameters("ResultStatus").Value)
                Select Case intResult
                    ' A status of -1 means the procedure stopped, so the button stays enabled for
                    ' another try.
                    Case -1
                        MessageBox.Show("There are deactivated projects with inventories.", "Processing Halted", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Case Else
                        MessageBox.Show("Project conversion completed", "Complete")
                        ' After a conversion succeeds, the button is disabled so the same form
                        ' cannot run it again.
                        btnConvert.Enabled = False
                End Select

                Me.lblMessage.Visible = False
                Me.Cursor = Cursors.Default
            End If
        End If

    End Sub

    Private Sub btnExit_Click(sender As Object, e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub ProjectConversionForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim intFiscalYear As Int32

        Me.lblMessage.Visible = False
        Dim objReportRequest As New LSInterface.ReportRequest("Get_LastFiscalYearConverted")

        With objReportRequest
            .ProcedureName = "Get_LastFiscalYearConverted"
            .Parameters.Add("FiscalYear", intFiscalYear, ParameterDirection.Output)
        End With

        MyMain.Presentation.GetReport(objReportRequest)

        ' Proposes the year after the last converted one. For example, a returned 10 shows "11".
        Me.txtFiscalYear.Text = Convert.ToString(Convert.ToInt32(objReportRequest.Parameters("FiscalYear").Value) + 1)
        Me.btnConvert.Focus()

        Me.HelpProvider1.SetHelpNavigator(Me, HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpKeyword(Me, "Project Conversion")
    End Sub
End Class
