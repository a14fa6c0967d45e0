<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SAMSMaterialBalanceExportXMLForm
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
        Me.lblRIS = New System.Windows.Forms.Label()
        Me.cboRIS = New BriraRel.Combo()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.cboStartDate = New LSCalendar.DateDropDown()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.cboEndDate = New LSCalendar.DateDropDown()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.chkExportXML = New System.Windows.Forms.CheckBox()
        Me.chkMoveHistorical = New System.Windows.Forms.CheckBox()
        Me.btnExecute = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.grdData = New LSGrid.Grid()
        Me.SuspendLayout()
        '
        'lblRIS
        '
        Me.lblRIS.Location = New System.Drawing.Point(8, 10)
        Me.lblRIS.Name = "lblRIS"
        Me.lblRIS.Size = New System.Drawing.Size(30, 13)
        Me.lblRIS.TabIndex = 0
        Me.lblRIS.Text = "RIS"
        Me.lblRIS.AutoSize = True
        '
        'cboRIS
        '
        Me.cboRIS.Location = New System.Drawing.Point(40, 6)
        Me.cboRIS.Name = "cboRIS"
        Me.cboRIS.Size = New System.Drawing.Size(90, 21)
        Me.cboRIS.TabIndex = 1
        '
        'lblStartDate
        '
        Me.lblStartDate.Location = New System.Drawing.Point(140, 10)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(55, 13)
        Me.lblStartDate.TabIndex = 2
        Me.lblStartDate.Text = "Start Date"
        Me.lblStartDate.AutoSize = True
        '
        'cboStartDate
        '
        Me.cboStartDate.Location = New System.Drawing.Point(198, 6)
        Me.cboStartDate.Name = "cboStartDate"
        Me.cboStartDate.Size = New System.Drawing.Size(88, 20)
        Me.cboStartDate.TabIndex = 3
        Me.cboStartDate.AllowNullEntry = True
        '
        'lblEndDate
        '
        Me.lblEndDate.Location = New System.Drawing.Point(296, 10)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(52, 13)
        Me.lblEndDate.TabIndex = 4
        Me.lblEndDate.Text = "End Date"
        Me.lblEndDate.AutoSize = True
        '
        'cboEndDate
        '
        Me.cboEndDate.Location = New System.Drawing.Point(350, 6)
        Me.cboEndDate.Name = "cboEndDate"
        Me.cboEndDate.Size = New System.Drawing.Size(88, 20)
        Me.cboEndDate.TabIndex = 5
        Me.cboEndDate.AllowNullEntry = True
        '
        'btnLoad
        '
        Me.btnLoad.Location = New System.Drawing.Point(8, 36)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(75, 23)
        Me.btnLoad.TabIndex = 6
        Me.btnLoad.Text = "Load"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'chkExportXML
        '
        Me.chkExportXML.Location = New System.Drawing.Point(100, 39)
        Me.chkExportXML.Name = "chkExportXML"
        Me.chkExportXML.Size = New System.Drawing.Size(85, 17)
        Me.chkExportXML.TabIndex = 7
        Me.chkExportXML.Text = "Export XML"
        Me.chkExportXML.Checked = True
        Me.chkExportXML.UseVisualStyleBackColor = True
        '
        'chkMoveHistorical
        '
        Me.chkMoveHistorical.Location = New System.Drawing.Point(190, 39)
        Me.chkMoveHistorical.Name = "chkMoveHistorical"
        Me.chkMoveHistorical.Size = New System.Drawing.Size(125, 17)
        Me.chkMoveHistorical.TabIndex = 8
        Me.chkMoveHistorical.Text = "Move To Historical"
        Me.chkMoveHistorical.Checked = True
        Me.chkMoveHistorical.UseVisualStyleBackColor = True
        '
        'btnExecute
        '
        Me.btnExecute.Location = New System.Drawing.Point(320, 36)
        Me.btnExecute.Name = "btnExecute"
        Me.btnExecute.Size = New System.Drawing.Size(75, 23)
        Me.btnExecute.TabIndex = 9
        Me.btnExecute.Text = "Execute"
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
        Me.grdData.Size = New System.Drawing.Size(868, 486)
        Me.grdData.TabIndex = 11
        Me.grdData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'SAMSMaterialBalanceExportXMLForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 560)
        Me.Controls.Add(Me.grdData)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnExecute)
        Me.Controls.Add(Me.chkMoveHistorical)
        Me.Controls.Add(Me.chkExportXML)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.cboEndDate)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.cboStartDate)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.cboRIS)
        Me.Controls.Add(Me.lblRIS)
        Me.MinimumSize = New System.Drawing.Size(700, 400)
        Me.Name = "SAMSMaterialBalanceExportXMLForm"
        Me.Text = "Material Balance Export XML"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblRIS As System.Windows.Forms.Label
    Friend WithEvents cboRIS As BriraRel.Combo
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents cboStartDate As LSCalendar.DateDropDown
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents cboEndDate As LSCalendar.DateDropDown
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents chkExportXML As System.Windows.Forms.CheckBox
    Friend WithEvents chkMoveHistorical As System.Windows.Forms.CheckBox
    Friend WithEvents btnExecute As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents grdData As LSGrid.Grid
End Class
