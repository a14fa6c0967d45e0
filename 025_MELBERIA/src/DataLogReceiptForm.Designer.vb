<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataLogReceiptForm
    Inherits MELBERIA.BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnViewXML = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Grid
        '
        Grid.Location = New System.Drawing.Point(10, 12)
        Grid.Size = New System.Drawing.Size(617, 371)
        Grid.TabIndex = 1
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.Location = New System.Drawing.Point(653, 360)
        Me.cmdExit.TabIndex = 5
        '
        'cmdUnDelete
        '
        Me.cmdUnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUnDelete.Location = New System.Drawing.Point(651, 12)
        Me.cmdUnDelete.Visible = False
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelete.Location = New System.Drawing.Point(651, 12)
        Me.cmdDelete.Visible = False
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Location = New System.Drawing.Point(651, 12)
        Me.cmdAdd.Visible = False
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRefresh.Location = New System.Drawing.Point(653, 331)
        Me.cmdRefresh.TabIndex = 4
        '
        'cmdValidate
        '
        Me.cmdValidate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdValidate.Location = New System.Drawing.Point(651, 12)
        Me.cmdValidate.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Location = New System.Drawing.Point(651, 12)
        Me.cmdSave.Visible = False
        '
        'cmdCopy
        '
        Me.cmdCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCopy.Location = New System.Drawing.Point(651, 12)
        Me.cmdCopy.TabIndex = 2
        Me.cmdCopy.Visible = False
        '
        'cmdSaveValid
        '
        Me.cmdSaveValid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveValid.Location = New System.Drawing.Point(651, 12)
        Me.cmdSaveValid.Visible = False
        '
        'btnViewXML
        '
        Me.btnViewXML.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnViewXML.Location = New System.Drawing.Point(651, 165)
        Me.btnViewXML.Name = "btnViewXML"
        Me.btnViewXML.Size = New System.Drawing.Size(76, 64)
        Me.btnViewXML.TabIndex = 3
        Me.btnViewXML.Text = "View Selected XML"
        Me.btnViewXML.UseVisualStyleBackColor = True
        '
        'DataLogReceiptForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(741, 395)
        Me.Controls.Add(Me.btnViewXML)
        Me.Name = "DataLogReceiptForm"
        Me.Text = "Data Receipt Log"
        Me.Controls.SetChildIndex(Me.cmdDelete, 0)
        Me.Controls.SetChildIndex(Me.Grid, 0)
        Me.Controls.SetChildIndex(Me.cmdUnDelete, 0)
        Me.Controls.SetChildIndex(Me.cmdValidate, 0)
        Me.Controls.SetChildIndex(Me.cmdSave, 0)
        Me.Controls.SetChildIndex(Me.cmdSaveValid, 0)
        Me.Controls.SetChildIndex(Me.cmdAdd, 0)
        Me.Controls.SetChildIndex(Me.cmdRefresh, 0)
        Me.Controls.SetChildIndex(Me.cmdCopy, 0)
        Me.Controls.SetChildIndex(Me.cmdExit, 0)
        Me.Controls.SetChildIndex(Me.btnViewXML, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnViewXML As System.Windows.Forms.Button
End Class
