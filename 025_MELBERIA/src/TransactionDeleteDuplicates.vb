' Deletes duplicate transactions by running the Com_TransactionDeleteDups stored procedure through
' Presentation.GetReport with no parameters, and logs start and end times to the status text.
' FormLoad hides every input, so Process needs nothing from the user.
Imports LSInterface
Imports MELBERIA.NS_Transaction.Transaction.TransferSeries
Imports NS_Transaction.Transaction
Imports NS_Utility.Utility

Public Class TransactionDeleteDuplicates
    Inherits BaseProcessForm

    Protected Overrides Sub FormLoad()
        If Not Me.DesignMode Then
            If APPLICATIONNAME = "SAMS" Then
                SamsDB = True
            Else
                SamsDB = False
            End If
            ' No file or period applies to this job, so the picker, the text box and the run
            ' labels are hidden.
            btnChooseFile.Visible = False
            txtFileName.Visible = False
            Label1.Visible = False
            Label2.Visible = False
            lblRunNumber.Visible = False
            lblWorkdate.Visible = False
            Me.Text = Me.FormTitle
        End If
        ' The help keyword is set outside the DesignMode check, so it applies on every load.
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.KeywordIndex)
        Me.HelpProvider1.SetHelpKeyword(Me, "Transaction Duplicate Delete")
    End Sub
    Protected Overrides Sub Process()
        Dim result As DialogResult = System.Windows.Forms.DialogResult.Cancel
        UpdateStatusText("Running Transaction Duplicate Delete")

        UpdateStatusText("Transaction Duplicate Delete... " + Now.ToLongTimeString)
       
        Dim reportRequest As New ReportRequest("Com_TransactionDeleteDups")
        With reportRequest
            .ProcedureName = "Com_TransactionDeleteDups"

        End With
        ' The procedure's result is not read. The end status line is written once GetReport
        ' returns.
        Presentation.GetReport(reportRequest)
        UpdateStatusText("Transaction Duplicate Delete End... " + Now.ToLongTimeString)

    End Sub


    Public Overrides ReadOnly Property FormTitle As String
        Get
            Return "Transaction Duplicate Delete"
        End Get
    End Property
    Private Sub txtFileName_TextChanged(sender As Object, e As EventArgs) Handles txtFileName.TextChanged
        While Not IsNumeric(txtFileName.Text)
            MsgBox("Please enter a numeric Process Period in the form of YYYYMM")
        End While
    End Sub
End Class
