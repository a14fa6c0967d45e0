<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rptTJ006M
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
        Me.TJ_006M = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.rptTJ_0061 = New MELBERIA.rptTJ_006
        Me.SuspendLayout()
        '
        'TJ_006M
        '
        Me.TJ_006M.ActiveViewIndex = 0
        Me.TJ_006M.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TJ_006M.Cursor = System.Windows.Forms.Cursors.Default
        Me.TJ_006M.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TJ_006M.Location = New System.Drawing.Point(0, 0)
        Me.TJ_006M.Name = "TJ_006M"
        Me.TJ_006M.ReportSource = Me.rptTJ_0061
        Me.TJ_006M.Size = New System.Drawing.Size(1130, 592)
        Me.TJ_006M.TabIndex = 0
        '
        'rptTJ006M
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1130, 592)
        Me.Controls.Add(Me.TJ_006M)
        Me.Name = "rptTJ006M"
        Me.Text = "rptTJ006M"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TJ_006M As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents rptTJ_0061 As rptTJ_006
End Class
