<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SAMSTransactionHistoricalForm
    Inherits NS_TemplateForm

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
        Me.lblShipperRIS = New System.Windows.Forms.Label()
        Me.cboShipperRIS = New BriraRel.Combo()
        Me.lblReceiverRIS = New System.Windows.Forms.Label()
        Me.cboReceiverRIS = New BriraRel.Combo()
        Me.lblTransferNumber = New System.Windows.Forms.Label()
        Me.txtTransferNumber = New System.Windows.Forms.TextBox()
        Me.lblFiscalYear = New System.Windows.Forms.Label()
        Me.txtFiscalYear = New System.Windows.Forms.TextBox()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnExecute = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.grdData = New LSGrid.Grid()
        Me.grdHeader = New LSGrid.Grid()
        Me.SuspendLayout()
        '
        'lblShipperRIS
        '
        Me.lblShipperRIS.Location = New System.Drawing.Point(8, 10)
        Me.lblShipperRIS.Name = "lblShipperRIS"
        Me.lblShipperRIS.Size = New System.Drawing.Size(70, 13)
        Me.lblShipperRIS.TabIndex = 0
        Me.lblShipperRIS.Text = "Shipper RIS"
        Me.lblShipperRIS.AutoSize = True
        '
        'cboShipperRIS
        '
        Me.cboShipperRIS.Location = New System.Drawing.Point(80, 6)
        Me.cboShipperRIS.Name = "cboShipperRIS"
        Me.cboShipperRIS.Size = New System.Drawing.Size(90, 21)
        Me.cboShipperRIS.TabIndex = 1
        '
        'lblReceiverRIS
        '
        Me.lblReceiverRIS.Location = New System.Drawing.Point(180, 10)
        Me.lblReceiverRIS.Name = "lblReceiverRIS"
        Me.lblReceiverRIS.Size = New System.Drawing.Size(75, 13)
        Me.lblReceiverRIS.TabIndex = 2
        Me.lblReceiverRIS.Text = "Receiver RIS"
        Me.lblReceiverRIS.AutoSize = True
        '
        'cboReceiverRIS
        '
        Me.cboReceiverRIS.Location = New System.Drawing.Point(258, 6)
        Me.cboReceiverRIS.Name = "cboReceiverRIS"
        Me.cboReceiverRIS.Size = New System.Drawing.Size(90, 21)
        Me.cboReceiverRIS.TabIndex = 3
        '
        'lblTransferNumber
        '
        Me.lblTransferNumber.Location = New System.Drawing.Point(358, 10)
        Me.lblTransferNumber.Name = "lblTransferNumber"
        Me.lblTransferNumber.Size = New System.Drawing.Size(85, 13)
        Me.lblTransferNumber.TabIndex = 4
        Me.lblTransferNumber.Text = "Transfer Number"
        Me.lblTransferNumber.AutoSize = True
        '
        'txtTransferNumber
        '
        Me.txtTransferNumber.Location = New System.Drawing.Point(446, 6)
        Me.txtTransferNumber.Name = "txtTransferNumber"
        Me.txtTransferNumber.Size = New System.Drawing.Size(80, 20)
        Me.txtTransferNumber.TabIndex = 5
        Me.txtTransferNumber.MaxLength = 8
        '
        'lblFiscalYear
        '
        Me.lblFiscalYear.Location = New System.Drawing.Point(536, 10)
        Me.lblFiscalYear.Name = "lblFiscalYear"
        Me.lblFiscalYear.Size = New System.Drawing.Size(65, 13)
        Me.lblFiscalYear.TabIndex = 6
        Me.lblFiscalYear.Text = "Fiscal Year"
        Me.lblFiscalYear.AutoSize = True
        '
        'txtFiscalYear
        '
        Me.txtFiscalYear.Location = New System.Drawing.Point(604, 6)
        Me.txtFiscalYear.Name = "txtFiscalYear"
        Me.txtFiscalYear.Size = New System.Drawing.Size(50, 20)
        Me.txtFiscalYear.TabIndex = 7
        Me.txtFiscalYear.MaxLength = 4
        '
        'btnLoad
        '
        Me.btnLoad.Location = New System.Drawing.Point(8, 36)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(75, 23)
        Me.btnLoad.TabIndex = 8
        Me.btnLoad.Text = "Load"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnExecute
        '
        Me.btnExecute.Location = New System.Drawing.Point(100, 36)
        Me.btnExecute.Name = "btnExecute"
        Me.btnExecute.Size = New System.Drawing.Size(75, 23)
        Me.btnExecute.TabIndex = 9
        Me.btnExecute.Text = "Export XML"
        Me.btnExecute.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(800, 36)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 10
        Me.btnExit.Text = "Exit"
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'grdData
        '
        Me.grdData.Location = New System.Drawing.Point(8, 66)
        Me.grdData.Name = "grdData"
        Me.grdData.Size = New System.Drawing.Size(868, 250)
        Me.grdData.TabIndex = 11
        Me.grdData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'grdHeader
        '
        Me.grdHeader.Location = New System.Drawing.Point(8, 322)
        Me.grdHeader.Name = "grdHeader"
        Me.grdHeader.Size = New System.Drawing.Size(868, 230)
        Me.grdHeader.TabIndex = 12
        Me.grdHeader.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'SAMSTransactionHistoricalForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 560)
        Me.Controls.Add(Me.grdHeader)
        Me.Controls.Add(Me.grdData)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnExecute)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.txtFiscalYear)
        Me.Controls.Add(Me.lblFiscalYear)
        Me.Controls.Add(Me.txtTransferNumber)
        Me.Controls.Add(Me.lblTransferNumber)
        Me.Controls.Add(Me.cboReceiverRIS)
        Me.Controls.Add(Me.lblReceiverRIS)
        Me.Controls.Add(Me.cboShipperRIS)
        Me.Controls.Add(Me.lblShipperRIS)
        Me.MinimumSize = New System.Drawing.Size(700, 400)
        Me.Name = "SAMSTransactionHistoricalForm"
        Me.Text = "Transaction Historical"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblShipperRIS As System.Windows.Forms.Label
    Friend WithEvents cboShipperRIS As BriraRel.Combo
    Friend WithEvents lblReceiverRIS As System.Windows.Forms.Label
    Friend WithEvents cboReceiverRIS As BriraRel.Combo
    Friend WithEvents lblTransferNumber As System.Windows.Forms.Label
    Friend WithEvents txtTransferNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblFiscalYear As System.Windows.Forms.Label
    Friend WithEvents txtFiscalYear As System.Windows.Forms.TextBox
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnExecute As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents grdData As LSGrid.Grid
    Friend WithEvents grdHeader As LSGrid.Grid
End Class
