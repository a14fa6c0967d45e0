''' <summary>
''' Window that shows WebBrowser1's page and lets the user open its print dialog or close the
''' window.
''' </summary>
Public Class ReportBrowser
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        WebBrowser1.ShowPrintDialog()
    End Sub
End Class
