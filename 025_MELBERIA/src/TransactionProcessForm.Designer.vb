<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransactionProcessForm
    Inherits MELBERIA.BaseProcessForm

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
        Me.chkboxBatchRunReports = New System.Windows.Forms.CheckBox()
        Me.lblBatchNumber = New System.Windows.Forms.Label()
        Me.txtBatchNumber = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'chkboxBatchRunReports
        '
        Me.chkboxBatchRunReports.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.chkboxBatchRunReports.Location = New System.Drawing.Point(126, 259)
        Me.chkboxBatchRunReports.Name = "chkboxBatchRunReports"
        Me.chkboxBatchRunReports.Size = New System.Drawing.Size(160, 25)
        Me.chkboxBatchRunReports.TabIndex = 72
        Me.chkboxBatchRunReports.Text = "Batch Run Daily Reports"
        '
        'lblBatchNumber
        '
        Me.lblBatchNumber.AutoSize = True
        Me.lblBatchNumber.Location = New System.Drawing.Point(299, 251)
        Me.lblBatchNumber.Name = "lblBatchNumber"
        Me.lblBatchNumber.Size = New System.Drawing.Size(75, 13)
        Me.lblBatchNumber.TabIndex = 74
        Me.lblBatchNumber.Text = "Batch Number"
        Me.lblBatchNumber.Visible = False
        '
        'txtBatchNumber
        '
        Me.txtBatchNumber.Location = New System.Drawing.Point(302, 267)
        Me.txtBatchNumber.Name = "txtBatchNumber"
        Me.txtBatchNumber.Size = New System.Drawing.Size(131, 20)
        Me.txtBatchNumber.TabIndex = 75
        Me.txtBatchNumber.Visible = False
        '
        'TransactionProcessForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(492, 373)
        Me.Controls.Add(Me.txtBatchNumber)
        Me.Controls.Add(Me.lblBatchNumber)
        Me.Controls.Add(Me.chkboxBatchRunReports)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Name = "TransactionProcessForm"
        Me.Text = " Process Form"
        Me.Controls.SetChildIndex(Me.lblStatus, 0)
        Me.Controls.SetChildIndex(Me.lblRunNumber, 0)
        Me.Controls.SetChildIndex(Me.lblWorkdate, 0)
        Me.Controls.SetChildIndex(Me.txtStatus, 0)
        Me.Controls.SetChildIndex(Me.txtFileName, 0)
        Me.Controls.SetChildIndex(Me.chkboxBatchRunReports, 0)
        Me.Controls.SetChildIndex(Me.lblBatchNumber, 0)
        Me.Controls.SetChildIndex(Me.txtBatchNumber, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkboxBatchRunReports As System.Windows.Forms.CheckBox
    Friend WithEvents lblBatchNumber As System.Windows.Forms.Label
    Friend WithEvents txtBatchNumber As TextBox
End Class
