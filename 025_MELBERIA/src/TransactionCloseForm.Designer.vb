<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransactionCloseForm
    Inherits NS_TemplateForm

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
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lbTransactionHeaderRecords = New System.Windows.Forms.Label()
        Me.lblProcessPeriod = New System.Windows.Forms.Label()
        Me.lblProcessPeriodtxt = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnExit.Location = New System.Drawing.Point(141, 158)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(129, 24)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "Exit"
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnClose.Location = New System.Drawing.Point(141, 122)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(129, 24)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close Transactions"
        '
        'lbTransactionHeaderRecords
        '
        Me.lbTransactionHeaderRecords.Location = New System.Drawing.Point(11, 11)
        Me.lbTransactionHeaderRecords.Name = "lbTransactionHeaderRecords"
        Me.lbTransactionHeaderRecords.Size = New System.Drawing.Size(200, 16)
        Me.lbTransactionHeaderRecords.TabIndex = 0
        Me.lbTransactionHeaderRecords.Text = "lbTransactionHeaderRecords"
        Me.lbTransactionHeaderRecords.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProcessPeriod
        '
        Me.lblProcessPeriod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProcessPeriod.AutoSize = True
        Me.lblProcessPeriod.Location = New System.Drawing.Point(243, 13)
        Me.lblProcessPeriod.Name = "lblProcessPeriod"
        Me.lblProcessPeriod.Size = New System.Drawing.Size(81, 13)
        Me.lblProcessPeriod.TabIndex = 1
        Me.lblProcessPeriod.Text = "Process Period:"
        Me.lblProcessPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblProcessPeriodtxt
        '
        Me.lblProcessPeriodtxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProcessPeriodtxt.AutoSize = True
        Me.lblProcessPeriodtxt.Location = New System.Drawing.Point(331, 13)
        Me.lblProcessPeriodtxt.Name = "lblProcessPeriodtxt"
        Me.lblProcessPeriodtxt.Size = New System.Drawing.Size(85, 13)
        Me.lblProcessPeriodtxt.TabIndex = 2
        Me.lblProcessPeriodtxt.Text = "lblProcessPeriod"
        Me.lblProcessPeriodtxt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TransactionCloseForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(428, 228)
        Me.Controls.Add(Me.lblProcessPeriodtxt)
        Me.Controls.Add(Me.lblProcessPeriod)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lbTransactionHeaderRecords)
        Me.Name = "TransactionCloseForm"
        Me.Text = "TransactionCloseForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lbTransactionHeaderRecords As System.Windows.Forms.Label
    Friend WithEvents lblProcessPeriod As System.Windows.Forms.Label
    Friend WithEvents lblProcessPeriodtxt As Label
End Class
