<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MaterialBalanceCloseForm
    Inherits MELBERIA.NS_TemplateForm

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
        Me.btnProcess = New System.Windows.Forms.Button()
        Me.lblInventoryReportDateRecords = New System.Windows.Forms.Label()
        Me.cboRIS = New BriraRel.Combo()
        Me.lblRIS = New System.Windows.Forms.Label()
        Me.MaterialBalanceReportDate = New LSGrid.Grid()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnExit.Location = New System.Drawing.Point(308, 138)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(129, 24)
        Me.btnExit.TabIndex = 117
        Me.btnExit.Text = "Exit"
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnClose.Location = New System.Drawing.Point(308, 102)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(129, 24)
        Me.btnClose.TabIndex = 116
        Me.btnClose.Text = "Close Material Balance"
        '
        'btnProcess
        '
        Me.btnProcess.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnProcess.Location = New System.Drawing.Point(308, 66)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(131, 24)
        Me.btnProcess.TabIndex = 115
        Me.btnProcess.Text = "Load Material Balance"
        '
        'lblInventoryReportDateRecords
        '
        Me.lblInventoryReportDateRecords.Location = New System.Drawing.Point(12, 18)
        Me.lblInventoryReportDateRecords.Name = "lblInventoryReportDateRecords"
        Me.lblInventoryReportDateRecords.Size = New System.Drawing.Size(200, 16)
        Me.lblInventoryReportDateRecords.TabIndex = 114
        '
        'cboRIS
        '
        Me.cboRIS.AddNullEntry = False
        Me.cboRIS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboRIS.ApplicationName = Nothing
        Me.cboRIS.AutoComplete = True
        Me.cboRIS.DataWidth = 32767
        Me.cboRIS.DisplayedFields = Nothing
        Me.cboRIS.DropDownWidth = 0
        Me.cboRIS.ForcedType = Nothing
        Me.cboRIS.Location = New System.Drawing.Point(530, 16)
        Me.cboRIS.MaxDropDownWidth = 0
        Me.cboRIS.MaxLength = 32767
        Me.cboRIS.MyCollection = Nothing
        Me.cboRIS.Name = "cboRIS"
        Me.cboRIS.Size = New System.Drawing.Size(203, 20)
        Me.cboRIS.SuppressSort = False
        Me.cboRIS.TabIndex = 119
        '
        'lblRIS
        '
        Me.lblRIS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRIS.Location = New System.Drawing.Point(491, 18)
        Me.lblRIS.Name = "lblRIS"
        Me.lblRIS.Size = New System.Drawing.Size(34, 16)
        Me.lblRIS.TabIndex = 118
        Me.lblRIS.Text = "RIS"
        Me.lblRIS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MaterialBalanceReportDate
        '
        Me.MaterialBalanceReportDate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MaterialBalanceReportDate.ApplicationName = ""
        Me.MaterialBalanceReportDate.DontShowMessage = False
        Me.MaterialBalanceReportDate.EntireGridLocked = False
        Me.MaterialBalanceReportDate.Errors = Nothing
        Me.MaterialBalanceReportDate.ForcedType = Nothing
        Me.MaterialBalanceReportDate.FormName = ""
        Me.MaterialBalanceReportDate.GridName = "Grid"
        Me.MaterialBalanceReportDate.Location = New System.Drawing.Point(14, 187)
        Me.MaterialBalanceReportDate.MyCollection = Nothing
        Me.MaterialBalanceReportDate.Name = "MaterialBalanceReportDate"
        Me.MaterialBalanceReportDate.Size = New System.Drawing.Size(720, 223)
        Me.MaterialBalanceReportDate.TabIndex = 121
        '
        'MaterialBalanceCloseForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(747, 418)
        Me.Controls.Add(Me.MaterialBalanceReportDate)
        Me.Controls.Add(Me.cboRIS)
        Me.Controls.Add(Me.lblRIS)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnProcess)
        Me.Controls.Add(Me.lblInventoryReportDateRecords)
        Me.Name = "MaterialBalanceCloseForm"
        Me.Text = "MaterialBalanceCloseForm"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnProcess As System.Windows.Forms.Button
    Friend WithEvents lblInventoryReportDateRecords As System.Windows.Forms.Label
    Friend WithEvents cboRIS As BriraRel.Combo
    Friend WithEvents lblRIS As System.Windows.Forms.Label
    Public WithEvents MaterialBalanceReportDate As LSGrid.Grid

End Class
