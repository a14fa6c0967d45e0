<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GridControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.GCLabel = New System.Windows.Forms.Label()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.Grid1 = New LSGrid.Grid()
        Me.cmdUndelete = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'GCLabel
        '
        Me.GCLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.GCLabel.Location = New System.Drawing.Point(0, 0)
        Me.GCLabel.Name = "GCLabel"
        Me.GCLabel.Size = New System.Drawing.Size(222, 23)
        Me.GCLabel.TabIndex = 0
        Me.GCLabel.Text = "GridControl"
        Me.GCLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Location = New System.Drawing.Point(3, 143)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(66, 23)
        Me.cmdAdd.TabIndex = 1
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelete.Location = New System.Drawing.Point(77, 143)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(67, 23)
        Me.cmdDelete.TabIndex = 2
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'Grid1
        '
        Me.Grid1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid1.ApplicationName = ""
        Me.Grid1.DontShowMessage = False
        Me.Grid1.EntireGridLocked = False
        Me.Grid1.Errors = Nothing
        Me.Grid1.ForcedType = Nothing
        Me.Grid1.FormName = ""
        Me.Grid1.GridName = "Grid"
        Me.Grid1.Location = New System.Drawing.Point(-1, 20)
        Me.Grid1.MyCollection = Nothing
        Me.Grid1.Name = "Grid1"
        Me.Grid1.Size = New System.Drawing.Size(224, 117)
        Me.Grid1.TabIndex = 3
        '
        'cmdUndelete
        '
        Me.cmdUndelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUndelete.Location = New System.Drawing.Point(153, 143)
        Me.cmdUndelete.Name = "cmdUndelete"
        Me.cmdUndelete.Size = New System.Drawing.Size(66, 23)
        Me.cmdUndelete.TabIndex = 4
        Me.cmdUndelete.Text = "UnDelete"
        Me.cmdUndelete.UseVisualStyleBackColor = True
        '
        'GridControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.cmdUndelete)
        Me.Controls.Add(Me.Grid1)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.GCLabel)
        Me.MinimumSize = New System.Drawing.Size(154, 121)
        Me.Name = "GridControl"
        Me.Size = New System.Drawing.Size(222, 169)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GCLabel As System.Windows.Forms.Label
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents Grid1 As LSGrid.Grid
    Friend WithEvents cmdUndelete As System.Windows.Forms.Button

End Class
