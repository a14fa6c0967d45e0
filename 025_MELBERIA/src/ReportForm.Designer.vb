<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportForm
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
    Me.cmbLevel = New BriraRel.Combo
    Me.cmbResponsibleRIS = New BriraRel.Combo
    Me.cmbFrequency = New BriraRel.Combo
    Me.lblLevel = New System.Windows.Forms.Label
    Me.lblResponsibleRIS = New System.Windows.Forms.Label
    Me.lblFrequency = New System.Windows.Forms.Label
    Me.Grid = New LSGrid.Grid
    Me.btnProduceReport = New System.Windows.Forms.Button
    Me.btnExit = New System.Windows.Forms.Button
    Me.cboDestination = New BriraRel.Combo
    Me.lblDestination = New System.Windows.Forms.Label
    Me.chkSaveBlankReport = New System.Windows.Forms.CheckBox
    Me.cboClass = New BriraRel.Combo
    Me.lblClass = New System.Windows.Forms.Label
    Me.SuspendLayout()
    '
    'cmbLevel
    '
    Me.cmbLevel.AddNullEntry = False
    Me.cmbLevel.ApplicationName = Nothing
    Me.cmbLevel.AutoComplete = True
    Me.cmbLevel.DataWidth = 32767
    Me.cmbLevel.DisplayedFields = Nothing
    Me.cmbLevel.DropDownWidth = 0
    Me.cmbLevel.ForcedType = Nothing
    Me.cmbLevel.Location = New System.Drawing.Point(8, 32)
    Me.cmbLevel.MaxDropDownWidth = 0
    Me.cmbLevel.MaxLength = 32767
    Me.cmbLevel.MyCollection = Nothing
    Me.cmbLevel.Name = "cmbLevel"
    Me.cmbLevel.Size = New System.Drawing.Size(104, 24)
    Me.cmbLevel.SuppressSort = False
    Me.cmbLevel.TabIndex = 0
    '
    'cmbResponsibleRIS
    '
    Me.cmbResponsibleRIS.AddNullEntry = False
    Me.cmbResponsibleRIS.ApplicationName = Nothing
    Me.cmbResponsibleRIS.AutoComplete = True
    Me.cmbResponsibleRIS.DataWidth = 32767
    Me.cmbResponsibleRIS.DisplayedFields = Nothing
    Me.cmbResponsibleRIS.DropDownWidth = 0
    Me.cmbResponsibleRIS.ForcedType = Nothing
    Me.cmbResponsibleRIS.Location = New System.Drawing.Point(118, 32)
    Me.cmbResponsibleRIS.MaxDropDownWidth = 0
    Me.cmbResponsibleRIS.MaxLength = 32767
    Me.cmbResponsibleRIS.MyCollection = Nothing
    Me.cmbResponsibleRIS.Name = "cmbResponsibleRIS"
    Me.cmbResponsibleRIS.Size = New System.Drawing.Size(176, 24)
    Me.cmbResponsibleRIS.SuppressSort = False
    Me.cmbResponsibleRIS.TabIndex = 1
    '
    'cmbFrequency
    '
    Me.cmbFrequency.AddNullEntry = False
    Me.cmbFrequency.ApplicationName = Nothing
    Me.cmbFrequency.AutoComplete = True
    Me.cmbFrequency.DataWidth = 32767
    Me.cmbFrequency.DisplayedFields = Nothing
    Me.cmbFrequency.DropDownWidth = 0
    Me.cmbFrequency.ForcedType = Nothing
    Me.cmbFrequency.Location = New System.Drawing.Point(300, 32)
    Me.cmbFrequency.MaxDropDownWidth = 0
    Me.cmbFrequency.MaxLength = 32767
    Me.cmbFrequency.MyCollection = Nothing
    Me.cmbFrequency.Name = "cmbFrequency"
    Me.cmbFrequency.Size = New System.Drawing.Size(104, 24)
    Me.cmbFrequency.SuppressSort = False
    Me.cmbFrequency.TabIndex = 2
    '
    'lblLevel
    '
    Me.lblLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblLevel.Location = New System.Drawing.Point(5, 9)
    Me.lblLevel.Name = "lblLevel"
    Me.lblLevel.Size = New System.Drawing.Size(120, 16)
    Me.lblLevel.TabIndex = 13
    Me.lblLevel.Text = "Report Level"
    '
    'lblResponsibleRIS
    '
    Me.lblResponsibleRIS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblResponsibleRIS.Location = New System.Drawing.Point(115, 10)
    Me.lblResponsibleRIS.Name = "lblResponsibleRIS"
    Me.lblResponsibleRIS.Size = New System.Drawing.Size(120, 16)
    Me.lblResponsibleRIS.TabIndex = 14
    Me.lblResponsibleRIS.Text = "Responsible RIS"
    '
    'lblFrequency
    '
    Me.lblFrequency.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblFrequency.Location = New System.Drawing.Point(297, 8)
    Me.lblFrequency.Name = "lblFrequency"
    Me.lblFrequency.Size = New System.Drawing.Size(120, 16)
    Me.lblFrequency.TabIndex = 15
    Me.lblFrequency.Text = "Frequency"
    '
    'Grid
    '
    Me.Grid.ApplicationName = ""
    Me.Grid.DontShowMessage = False
    Me.Grid.EntireGridLocked = False
    Me.Grid.Errors = Nothing
    Me.Grid.ForcedType = Nothing
    Me.Grid.FormName = ""
    Me.Grid.GridName = "Grid"
    Me.Grid.Location = New System.Drawing.Point(8, 64)
    Me.Grid.MyCollection = Nothing
    Me.Grid.Name = "Grid"
    Me.Grid.Size = New System.Drawing.Size(680, 360)
    Me.Grid.TabIndex = 16
    '
    'btnProduceReport
    '
    Me.btnProduceReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnProduceReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnProduceReport.Location = New System.Drawing.Point(496, 442)
    Me.btnProduceReport.Name = "btnProduceReport"
    Me.btnProduceReport.Size = New System.Drawing.Size(102, 24)
    Me.btnProduceReport.TabIndex = 17
    Me.btnProduceReport.Text = "&Produce Report"
    '
    'btnExit
    '
    Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnExit.Location = New System.Drawing.Point(607, 442)
    Me.btnExit.Name = "btnExit"
    Me.btnExit.Size = New System.Drawing.Size(72, 24)
    Me.btnExit.TabIndex = 18
    Me.btnExit.Text = "E&xit"
    '
    'cboDestination
    '
    Me.cboDestination.AddNullEntry = False
    Me.cboDestination.ApplicationName = Nothing
    Me.cboDestination.AutoComplete = True
    Me.cboDestination.DataWidth = 32767
    Me.cboDestination.DisplayedFields = Nothing
    Me.cboDestination.DropDownWidth = 0
    Me.cboDestination.ForcedType = Nothing
    Me.cboDestination.Location = New System.Drawing.Point(410, 31)
    Me.cboDestination.MaxDropDownWidth = 0
    Me.cboDestination.MaxLength = 32767
    Me.cboDestination.MyCollection = Nothing
    Me.cboDestination.Name = "cboDestination"
    Me.cboDestination.Size = New System.Drawing.Size(131, 21)
    Me.cboDestination.SuppressSort = False
    Me.cboDestination.TabIndex = 19
    '
    'lblDestination
    '
    Me.lblDestination.AutoSize = True
    Me.lblDestination.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblDestination.Location = New System.Drawing.Point(407, 11)
    Me.lblDestination.Name = "lblDestination"
    Me.lblDestination.Size = New System.Drawing.Size(113, 13)
    Me.lblDestination.TabIndex = 20
    Me.lblDestination.Text = "Report Destination"
    '
    'chkSaveBlankReport
    '
    Me.chkSaveBlankReport.AutoSize = True
    Me.chkSaveBlankReport.Checked = True
    Me.chkSaveBlankReport.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkSaveBlankReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkSaveBlankReport.Location = New System.Drawing.Point(555, 35)
    Me.chkSaveBlankReport.Name = "chkSaveBlankReport"
    Me.chkSaveBlankReport.Size = New System.Drawing.Size(133, 17)
    Me.chkSaveBlankReport.TabIndex = 21
    Me.chkSaveBlankReport.Text = "Save Blank Report"
    Me.chkSaveBlankReport.UseVisualStyleBackColor = True
    '
    'cboClass
    '
    Me.cboClass.AddNullEntry = False
    Me.cboClass.ApplicationName = Nothing
    Me.cboClass.AutoComplete = True
    Me.cboClass.DataWidth = 32767
    Me.cboClass.DisplayedFields = Nothing
    Me.cboClass.DropDownWidth = 0
    Me.cboClass.ForcedType = Nothing
    Me.cboClass.Location = New System.Drawing.Point(135, 442)
    Me.cboClass.MaxDropDownWidth = 0
    Me.cboClass.MaxLength = 32767
    Me.cboClass.MyCollection = Nothing
    Me.cboClass.Name = "cboClass"
    Me.cboClass.Size = New System.Drawing.Size(311, 21)
    Me.cboClass.SuppressSort = False
    Me.cboClass.TabIndex = 22
    Me.cboClass.Visible = False
    '
    'lblClass
    '
    Me.lblClass.AutoSize = True
    Me.lblClass.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblClass.Location = New System.Drawing.Point(5, 447)
    Me.lblClass.Name = "lblClass"
    Me.lblClass.Size = New System.Drawing.Size(124, 13)
    Me.lblClass.TabIndex = 23
    Me.lblClass.Text = "Report Classification"
    Me.lblClass.Visible = False
    '
    'ReportForm
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(696, 469)
    Me.Controls.Add(Me.lblClass)
    Me.Controls.Add(Me.cboClass)
    Me.Controls.Add(Me.chkSaveBlankReport)
    Me.Controls.Add(Me.lblDestination)
    Me.Controls.Add(Me.cboDestination)
    Me.Controls.Add(Me.btnProduceReport)
    Me.Controls.Add(Me.btnExit)
    Me.Controls.Add(Me.Grid)
    Me.Controls.Add(Me.lblFrequency)
    Me.Controls.Add(Me.lblResponsibleRIS)
    Me.Controls.Add(Me.lblLevel)
    Me.Controls.Add(Me.cmbFrequency)
    Me.Controls.Add(Me.cmbResponsibleRIS)
    Me.Controls.Add(Me.cmbLevel)
    Me.Name = "ReportForm"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents cmbLevel As BriraRel.Combo
  Friend WithEvents cmbResponsibleRIS As BriraRel.Combo
  Friend WithEvents cmbFrequency As BriraRel.Combo
  Friend WithEvents lblLevel As System.Windows.Forms.Label
  Friend WithEvents lblResponsibleRIS As System.Windows.Forms.Label
  Friend WithEvents lblFrequency As System.Windows.Forms.Label
  Public WithEvents Grid As LSGrid.Grid
  Friend WithEvents btnProduceReport As System.Windows.Forms.Button
  Friend WithEvents btnExit As System.Windows.Forms.Button
  Friend WithEvents cboDestination As BriraRel.Combo
  Friend WithEvents lblDestination As System.Windows.Forms.Label
  Friend WithEvents chkSaveBlankReport As System.Windows.Forms.CheckBox
  Friend WithEvents cboClass As BriraRel.Combo
  Friend WithEvents lblClass As System.Windows.Forms.Label

End Class
