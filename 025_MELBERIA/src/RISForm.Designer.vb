<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RISForm
    Inherits BaseForm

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
        Me.SuspendLayout()
        '
        'Grid
        '
        Me.Grid.Location = New System.Drawing.Point(1, 0)
        Me.Grid.Size = New System.Drawing.Size(740, 448)
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(664, 463)
        '
        'cmdUnDelete
        '
        Me.cmdUnDelete.Location = New System.Drawing.Point(166, 463)
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(83, 463)
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(249, 463)
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Location = New System.Drawing.Point(581, 463)
        '
        'cmdValidate
        '
        Me.cmdValidate.Location = New System.Drawing.Point(332, 463)
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(415, 463)
        '
        'cmdCopy
        '
        Me.cmdCopy.Location = New System.Drawing.Point(0, 463)
        '
        'cmdSaveValid
        '
        Me.cmdSaveValid.Location = New System.Drawing.Point(498, 463)
        '
        'RISForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(741, 498)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Name = "RISForm"
        Me.Text = "RISForm"
        Me.ResumeLayout(False)

    End Sub
End Class
