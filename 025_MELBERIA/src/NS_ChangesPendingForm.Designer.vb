<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NS_ChangesPendingForm
    Inherits TelmeNo.ChangesPendingForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        SuspendLayout()
        ' 
        ' cmdCancel
        ' 
        cmdCancel.Location = New Point(239, 65)
        cmdCancel.Size = New Size(101, 40)
        cmdCancel.Text = "&Go Back and Save Changes"
        ' 
        ' cmdSave
        ' 
        cmdSave.Location = New Point(124, 65)
        cmdSave.Visible = False
        ' 
        ' cmdDiscard
        ' 
        cmdDiscard.Location = New Point(9, 65)
        cmdDiscard.Size = New Size(101, 40)
        cmdDiscard.Text = "&Discard Changes and Exit"
        ' 
        ' NS_ChangesPendingForm
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(352, 108)
        ControlBox = False
        Name = "NS_ChangesPendingForm"
        Response = TelmeNo.ChangesPendingForm.UserResponse.CancelChanges
        Text = "NS_ChangesPending"
        ResumeLayout(False)
    End Sub
End Class
