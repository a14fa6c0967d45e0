<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NS_TemplateForm
    Inherits System.Windows.Forms.Form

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
        HelpProvider1 = New System.Windows.Forms.HelpProvider()
        SuspendLayout()
        ' 
        ' HelpProvider1
        ' 
        HelpProvider1.HelpNamespace = ""
        ' 
        ' NS_TemplateForm
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(647, 115)
        Name = "NS_TemplateForm"
        Text = "NS_TemplateForm"
        ResumeLayout(False)
    End Sub
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
