<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rptTJ045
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
        Me.TJ_045 = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.rptTJ_0451 = New MELBERIA.rptTJ_045()
        Me.SuspendLayout()
        '
        'TJ_045
        '
        Me.TJ_045.ActiveViewIndex = 0
        Me.TJ_045.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TJ_045.Cursor = System.Windows.Forms.Cursors.Default
        Me.TJ_045.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TJ_045.Location = New System.Drawing.Point(0, 0)
        Me.TJ_045.Name = "TJ_045"
        Me.TJ_045.ReportSource = Me.rptTJ_0451
        Me.TJ_045.Size = New System.Drawing.Size(1139, 578)
        Me.TJ_045.TabIndex = 0
        '
        'rptTJ045
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1139, 578)
        Me.Controls.Add(Me.TJ_045)
        Me.Name = "rptTJ045"
        Me.Text = "TJ-045"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TJ_045 As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents rptTJ_0451 As MELBERIA.rptTJ_045
End Class
