Partial Class ErrorFormTest
    Inherits TelmeNo.ErrorForm

    ' The test form is the error list itself, shown over the collection it is given.
    Private Sub InitializeComponent()
        Name = "ErrorFormTest"
        Text = "Error Form Test"
    End Sub
End Class
