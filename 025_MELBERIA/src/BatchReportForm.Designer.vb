<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BatchReportForm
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
        Me.btnRunReports = New System.Windows.Forms.Button()
        Me.lblProcessMsg = New System.Windows.Forms.Label()
        Me.lblReportLevel = New System.Windows.Forms.Label()
        Me.lblResponsibleRIS = New System.Windows.Forms.Label()
        Me.lblFrequency = New System.Windows.Forms.Label()
        Me.lblReceiverRIS = New System.Windows.Forms.Label()
        Me.pBarRpt = New System.Windows.Forms.ProgressBar()
        Me.lblDestination = New System.Windows.Forms.Label()
        Me.grpRequiredParams = New System.Windows.Forms.GroupBox()
        Me.cboLevel = New BriraRel.Combo()
        Me.cboDestination = New BriraRel.Combo()
        Me.cboFrequency = New BriraRel.Combo()
        Me.grpOptionalParams = New System.Windows.Forms.GroupBox()
        Me.lblBatchNumber = New System.Windows.Forms.Label()
        Me.txtBatchNumber = New System.Windows.Forms.TextBox()
        Me.chkboxSaveBlankReport = New System.Windows.Forms.CheckBox()
        Me.lblRunNumber = New System.Windows.Forms.Label()
        Me.txtRunNumber = New System.Windows.Forms.TextBox()
        Me.lblReportTo = New System.Windows.Forms.Label()
        Me.lblReportRange = New System.Windows.Forms.Label()
        Me.cboEndReport = New BriraRel.Combo()
        Me.cboBeginReport = New BriraRel.Combo()
        Me.lblDateTo = New System.Windows.Forms.Label()
        Me.cboEndDate = New LSCalendar.DateDropDown()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.cboBeginDate = New LSCalendar.DateDropDown()
        Me.lblCopies = New System.Windows.Forms.Label()
        Me.txtCopies = New System.Windows.Forms.TextBox()
        Me.cboResponsibleRIS = New BriraRel.Combo()
        Me.cboReceiverRIS = New BriraRel.Combo()
        Me.grpRequiredParams.SuspendLayout()
        Me.grpOptionalParams.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(320, 386)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 3
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnRunReports
        '
        Me.btnRunReports.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRunReports.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRunReports.Location = New System.Drawing.Point(213, 386)
        Me.btnRunReports.Name = "btnRunReports"
        Me.btnRunReports.Size = New System.Drawing.Size(75, 23)
        Me.btnRunReports.TabIndex = 2
        Me.btnRunReports.Text = "Execute"
        Me.btnRunReports.UseVisualStyleBackColor = True
        '
        'lblProcessMsg
        '
        Me.lblProcessMsg.AutoSize = True
        Me.lblProcessMsg.Location = New System.Drawing.Point(219, 347)
        Me.lblProcessMsg.Name = "lblProcessMsg"
        Me.lblProcessMsg.Size = New System.Drawing.Size(171, 13)
        Me.lblProcessMsg.TabIndex = 5
        Me.lblProcessMsg.Text = "Processing Report(s)...Please Wait"
        Me.lblProcessMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblReportLevel
        '
        Me.lblReportLevel.AutoSize = True
        Me.lblReportLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportLevel.Location = New System.Drawing.Point(19, 17)
        Me.lblReportLevel.Name = "lblReportLevel"
        Me.lblReportLevel.Size = New System.Drawing.Size(68, 13)
        Me.lblReportLevel.TabIndex = 0
        Me.lblReportLevel.Text = "Report Level"
        '
        'lblResponsibleRIS
        '
        Me.lblResponsibleRIS.AutoSize = True
        Me.lblResponsibleRIS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResponsibleRIS.Location = New System.Drawing.Point(77, 79)
        Me.lblResponsibleRIS.Name = "lblResponsibleRIS"
        Me.lblResponsibleRIS.Size = New System.Drawing.Size(86, 13)
        Me.lblResponsibleRIS.TabIndex = 5
        Me.lblResponsibleRIS.Text = "Responsible RIS"
        '
        'lblFrequency
        '
        Me.lblFrequency.AutoSize = True
        Me.lblFrequency.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrequency.Location = New System.Drawing.Point(224, 14)
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.Size = New System.Drawing.Size(92, 13)
        Me.lblFrequency.TabIndex = 2
        Me.lblFrequency.Text = "Report Frequency"
        '
        'lblReceiverRIS
        '
        Me.lblReceiverRIS.AutoSize = True
        Me.lblReceiverRIS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceiverRIS.Location = New System.Drawing.Point(92, 52)
        Me.lblReceiverRIS.Name = "lblReceiverRIS"
        Me.lblReceiverRIS.Size = New System.Drawing.Size(71, 13)
        Me.lblReceiverRIS.TabIndex = 3
        Me.lblReceiverRIS.Text = "Receiver RIS"
        '
        'pBarRpt
        '
        Me.pBarRpt.Location = New System.Drawing.Point(194, 321)
        Me.pBarRpt.Name = "pBarRpt"
        Me.pBarRpt.Size = New System.Drawing.Size(221, 23)
        Me.pBarRpt.TabIndex = 4
        Me.pBarRpt.Visible = False
        '
        'lblDestination
        '
        Me.lblDestination.AutoSize = True
        Me.lblDestination.Location = New System.Drawing.Point(429, 14)
        Me.lblDestination.Name = "lblDestination"
        Me.lblDestination.Size = New System.Drawing.Size(95, 13)
        Me.lblDestination.TabIndex = 4
        Me.lblDestination.Text = "Report Destination"
        '
        'grpRequiredParams
        '
        Me.grpRequiredParams.Controls.Add(Me.cboLevel)
        Me.grpRequiredParams.Controls.Add(Me.lblDestination)
        Me.grpRequiredParams.Controls.Add(Me.lblReportLevel)
        Me.grpRequiredParams.Controls.Add(Me.cboDestination)
        Me.grpRequiredParams.Controls.Add(Me.cboFrequency)
        Me.grpRequiredParams.Controls.Add(Me.lblFrequency)
        Me.grpRequiredParams.Location = New System.Drawing.Point(15, 12)
        Me.grpRequiredParams.Name = "grpRequiredParams"
        Me.grpRequiredParams.Size = New System.Drawing.Size(579, 70)
        Me.grpRequiredParams.TabIndex = 0
        Me.grpRequiredParams.TabStop = False
        Me.grpRequiredParams.Text = "Required Parameters"
        '
        'cboLevel
        '
        Me.cboLevel.AddNullEntry = False
        Me.cboLevel.ApplicationName = Nothing
        Me.cboLevel.AutoComplete = True
        Me.cboLevel.DataWidth = 32767
        Me.cboLevel.DisplayedFields = Nothing
        Me.cboLevel.DropDownWidth = 0
        Me.cboLevel.ForcedType = Nothing
        Me.cboLevel.Location = New System.Drawing.Point(19, 33)
        Me.cboLevel.MaxDropDownWidth = 0
        Me.cboLevel.MaxLength = 32767
        Me.cboLevel.MyCollection = Nothing
        Me.cboLevel.Name = "cboLevel"
        Me.cboLevel.Size = New System.Drawing.Size(131, 21)
        Me.cboLevel.SuppressSort = False
        Me.cboLevel.TabIndex = 1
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
        Me.cboDestination.Location = New System.Drawing.Point(429, 33)
        Me.cboDestination.MaxDropDownWidth = 0
        Me.cboDestination.MaxLength = 32767
        Me.cboDestination.MyCollection = Nothing
        Me.cboDestination.Name = "cboDestination"
        Me.cboDestination.Size = New System.Drawing.Size(131, 21)
        Me.cboDestination.SuppressSort = False
        Me.cboDestination.TabIndex = 5
        '
        'cboFrequency
        '
        Me.cboFrequency.AddNullEntry = False
        Me.cboFrequency.ApplicationName = Nothing
        Me.cboFrequency.AutoComplete = True
        Me.cboFrequency.DataWidth = 32767
        Me.cboFrequency.DisplayedFields = Nothing
        Me.cboFrequency.DropDownWidth = 0
        Me.cboFrequency.ForcedType = Nothing
        Me.cboFrequency.Location = New System.Drawing.Point(224, 33)
        Me.cboFrequency.MaxDropDownWidth = 0
        Me.cboFrequency.MaxLength = 32767
        Me.cboFrequency.MyCollection = Nothing
        Me.cboFrequency.Name = "cboFrequency"
        Me.cboFrequency.Size = New System.Drawing.Size(131, 21)
        Me.cboFrequency.SuppressSort = False
        Me.cboFrequency.TabIndex = 3
        '
        'grpOptionalParams
        '
        Me.grpOptionalParams.Controls.Add(Me.lblBatchNumber)
        Me.grpOptionalParams.Controls.Add(Me.txtBatchNumber)
        Me.grpOptionalParams.Controls.Add(Me.chkboxSaveBlankReport)
        Me.grpOptionalParams.Controls.Add(Me.lblRunNumber)
        Me.grpOptionalParams.Controls.Add(Me.txtRunNumber)
        Me.grpOptionalParams.Controls.Add(Me.lblReportTo)
        Me.grpOptionalParams.Controls.Add(Me.lblReportRange)
        Me.grpOptionalParams.Controls.Add(Me.cboEndReport)
        Me.grpOptionalParams.Controls.Add(Me.cboBeginReport)
        Me.grpOptionalParams.Controls.Add(Me.lblDateTo)
        Me.grpOptionalParams.Controls.Add(Me.cboEndDate)
        Me.grpOptionalParams.Controls.Add(Me.lblDate)
        Me.grpOptionalParams.Controls.Add(Me.cboBeginDate)
        Me.grpOptionalParams.Controls.Add(Me.lblCopies)
        Me.grpOptionalParams.Controls.Add(Me.txtCopies)
        Me.grpOptionalParams.Controls.Add(Me.lblResponsibleRIS)
        Me.grpOptionalParams.Controls.Add(Me.cboResponsibleRIS)
        Me.grpOptionalParams.Controls.Add(Me.lblReceiverRIS)
        Me.grpOptionalParams.Controls.Add(Me.cboReceiverRIS)
        Me.grpOptionalParams.Location = New System.Drawing.Point(15, 92)
        Me.grpOptionalParams.Name = "grpOptionalParams"
        Me.grpOptionalParams.Size = New System.Drawing.Size(579, 212)
        Me.grpOptionalParams.TabIndex = 1
        Me.grpOptionalParams.TabStop = False
        Me.grpOptionalParams.Text = "Optional Parameters"
        '
        'lblBatchNumber
        '
        Me.lblBatchNumber.AutoSize = True
        Me.lblBatchNumber.Location = New System.Drawing.Point(88, 185)
        Me.lblBatchNumber.Name = "lblBatchNumber"
        Me.lblBatchNumber.Size = New System.Drawing.Size(75, 13)
        Me.lblBatchNumber.TabIndex = 17
        Me.lblBatchNumber.Text = "Batch Number"
        '
        'txtBatchNumber
        '
        Me.txtBatchNumber.Location = New System.Drawing.Point(169, 181)
        Me.txtBatchNumber.Name = "txtBatchNumber"
        Me.txtBatchNumber.Size = New System.Drawing.Size(131, 20)
        Me.txtBatchNumber.TabIndex = 18
        '
        'chkboxSaveBlankReport
        '
        Me.chkboxSaveBlankReport.AutoSize = True
        Me.chkboxSaveBlankReport.Location = New System.Drawing.Point(358, 24)
        Me.chkboxSaveBlankReport.Name = "chkboxSaveBlankReport"
        Me.chkboxSaveBlankReport.Size = New System.Drawing.Size(116, 17)
        Me.chkboxSaveBlankReport.TabIndex = 2
        Me.chkboxSaveBlankReport.Text = "Save Blank Report"
        Me.chkboxSaveBlankReport.UseVisualStyleBackColor = True
        '
        'lblRunNumber
        '
        Me.lblRunNumber.AutoSize = True
        Me.lblRunNumber.Location = New System.Drawing.Point(96, 159)
        Me.lblRunNumber.Name = "lblRunNumber"
        Me.lblRunNumber.Size = New System.Drawing.Size(67, 13)
        Me.lblRunNumber.TabIndex = 15
        Me.lblRunNumber.Text = "Run Number"
        '
        'txtRunNumber
        '
        Me.txtRunNumber.Location = New System.Drawing.Point(169, 155)
        Me.txtRunNumber.Name = "txtRunNumber"
        Me.txtRunNumber.Size = New System.Drawing.Size(131, 20)
        Me.txtRunNumber.TabIndex = 16
        '
        'lblReportTo
        '
        Me.lblReportTo.AutoSize = True
        Me.lblReportTo.Location = New System.Drawing.Point(321, 132)
        Me.lblReportTo.Name = "lblReportTo"
        Me.lblReportTo.Size = New System.Drawing.Size(16, 13)
        Me.lblReportTo.TabIndex = 13
        Me.lblReportTo.Text = "to"
        '
        'lblReportRange
        '
        Me.lblReportRange.AutoSize = True
        Me.lblReportRange.Location = New System.Drawing.Point(89, 132)
        Me.lblReportRange.Name = "lblReportRange"
        Me.lblReportRange.Size = New System.Drawing.Size(74, 13)
        Me.lblReportRange.TabIndex = 11
        Me.lblReportRange.Text = "Report Range"
        '
        'cboEndReport
        '
        Me.cboEndReport.AddNullEntry = False
        Me.cboEndReport.ApplicationName = Nothing
        Me.cboEndReport.AutoComplete = True
        Me.cboEndReport.DataWidth = 32767
        Me.cboEndReport.DisplayedFields = Nothing
        Me.cboEndReport.DropDownWidth = 0
        Me.cboEndReport.ForcedType = Nothing
        Me.cboEndReport.Location = New System.Drawing.Point(358, 128)
        Me.cboEndReport.MaxDropDownWidth = 0
        Me.cboEndReport.MaxLength = 32767
        Me.cboEndReport.MyCollection = Nothing
        Me.cboEndReport.Name = "cboEndReport"
        Me.cboEndReport.Size = New System.Drawing.Size(131, 21)
        Me.cboEndReport.SuppressSort = False
        Me.cboEndReport.TabIndex = 14
        '
        'cboBeginReport
        '
        Me.cboBeginReport.AddNullEntry = False
        Me.cboBeginReport.ApplicationName = Nothing
        Me.cboBeginReport.AutoComplete = True
        Me.cboBeginReport.DataWidth = 32767
        Me.cboBeginReport.DisplayedFields = Nothing
        Me.cboBeginReport.DropDownWidth = 0
        Me.cboBeginReport.ForcedType = Nothing
        Me.cboBeginReport.Location = New System.Drawing.Point(169, 128)
        Me.cboBeginReport.MaxDropDownWidth = 0
        Me.cboBeginReport.MaxLength = 32767
        Me.cboBeginReport.MyCollection = Nothing
        Me.cboBeginReport.Name = "cboBeginReport"
        Me.cboBeginReport.Size = New System.Drawing.Size(131, 21)
        Me.cboBeginReport.SuppressSort = False
        Me.cboBeginReport.TabIndex = 12
        '
        'lblDateTo
        '
        Me.lblDateTo.AutoSize = True
        Me.lblDateTo.Location = New System.Drawing.Point(321, 106)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(16, 13)
        Me.lblDateTo.TabIndex = 9
        Me.lblDateTo.Text = "to"
        '
        'cboEndDate
        '
        Me.cboEndDate.AllowNullEntry = False
        Me.cboEndDate.DateFieldName = Nothing
        Me.cboEndDate.DateSelected = New Date(CType(0, Long))
        Me.cboEndDate.FutureAllowed = False
        Me.cboEndDate.Location = New System.Drawing.Point(358, 102)
        Me.cboEndDate.Name = "cboEndDate"
        Me.cboEndDate.Size = New System.Drawing.Size(131, 20)
        Me.cboEndDate.TabIndex = 10
        Me.cboEndDate.UserAction = CType(0, LSCalendar.Calendar.DateUserActions)
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(133, 106)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(30, 13)
        Me.lblDate.TabIndex = 7
        Me.lblDate.Text = "Date"
        '
        'cboBeginDate
        '
        Me.cboBeginDate.AllowNullEntry = False
        Me.cboBeginDate.DateFieldName = Nothing
        Me.cboBeginDate.DateSelected = New Date(CType(0, Long))
        Me.cboBeginDate.FutureAllowed = False
        Me.cboBeginDate.Location = New System.Drawing.Point(169, 102)
        Me.cboBeginDate.Name = "cboBeginDate"
        Me.cboBeginDate.Size = New System.Drawing.Size(131, 20)
        Me.cboBeginDate.TabIndex = 8
        Me.cboBeginDate.UserAction = CType(0, LSCalendar.Calendar.DateUserActions)
        '
        'lblCopies
        '
        Me.lblCopies.AutoSize = True
        Me.lblCopies.Location = New System.Drawing.Point(124, 26)
        Me.lblCopies.Name = "lblCopies"
        Me.lblCopies.Size = New System.Drawing.Size(39, 13)
        Me.lblCopies.TabIndex = 0
        Me.lblCopies.Text = "Copies"
        '
        'txtCopies
        '
        Me.txtCopies.Location = New System.Drawing.Point(169, 22)
        Me.txtCopies.Name = "txtCopies"
        Me.txtCopies.Size = New System.Drawing.Size(131, 20)
        Me.txtCopies.TabIndex = 1
        '
        'cboResponsibleRIS
        '
        Me.cboResponsibleRIS.AddNullEntry = False
        Me.cboResponsibleRIS.ApplicationName = Nothing
        Me.cboResponsibleRIS.AutoComplete = True
        Me.cboResponsibleRIS.DataWidth = 32767
        Me.cboResponsibleRIS.DisplayedFields = Nothing
        Me.cboResponsibleRIS.DropDownWidth = 0
        Me.cboResponsibleRIS.ForcedType = Nothing
        Me.cboResponsibleRIS.Location = New System.Drawing.Point(169, 75)
        Me.cboResponsibleRIS.MaxDropDownWidth = 0
        Me.cboResponsibleRIS.MaxLength = 32767
        Me.cboResponsibleRIS.MyCollection = Nothing
        Me.cboResponsibleRIS.Name = "cboResponsibleRIS"
        Me.cboResponsibleRIS.Size = New System.Drawing.Size(131, 21)
        Me.cboResponsibleRIS.SuppressSort = False
        Me.cboResponsibleRIS.TabIndex = 6
        '
        'cboReceiverRIS
        '
        Me.cboReceiverRIS.AddNullEntry = False
        Me.cboReceiverRIS.ApplicationName = Nothing
        Me.cboReceiverRIS.AutoComplete = True
        Me.cboReceiverRIS.DataWidth = 32767
        Me.cboReceiverRIS.DisplayedFields = Nothing
        Me.cboReceiverRIS.DropDownWidth = 0
        Me.cboReceiverRIS.ForcedType = Nothing
        Me.cboReceiverRIS.Location = New System.Drawing.Point(169, 48)
        Me.cboReceiverRIS.MaxDropDownWidth = 0
        Me.cboReceiverRIS.MaxLength = 32767
        Me.cboReceiverRIS.MyCollection = Nothing
        Me.cboReceiverRIS.Name = "cboReceiverRIS"
        Me.cboReceiverRIS.Size = New System.Drawing.Size(131, 21)
        Me.cboReceiverRIS.SuppressSort = False
        Me.cboReceiverRIS.TabIndex = 4
        '
        'BatchReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(609, 418)
        Me.Controls.Add(Me.grpOptionalParams)
        Me.Controls.Add(Me.pBarRpt)
        Me.Controls.Add(Me.grpRequiredParams)
        Me.Controls.Add(Me.lblProcessMsg)
        Me.Controls.Add(Me.btnRunReports)
        Me.Controls.Add(Me.btnExit)
        Me.Name = "BatchReportForm"
        Me.Text = "Batch Run Reports"
        Me.grpRequiredParams.ResumeLayout(False)
        Me.grpRequiredParams.PerformLayout()
        Me.grpOptionalParams.ResumeLayout(False)
        Me.grpOptionalParams.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnRunReports As System.Windows.Forms.Button
    Friend WithEvents lblProcessMsg As System.Windows.Forms.Label
    Friend WithEvents cboLevel As BriraRel.Combo
    Friend WithEvents lblReportLevel As System.Windows.Forms.Label
    Friend WithEvents lblResponsibleRIS As System.Windows.Forms.Label
    Friend WithEvents lblFrequency As System.Windows.Forms.Label
    Friend WithEvents lblReceiverRIS As System.Windows.Forms.Label
    Friend WithEvents cboFrequency As BriraRel.Combo
    Friend WithEvents cboResponsibleRIS As BriraRel.Combo
    Friend WithEvents cboReceiverRIS As BriraRel.Combo
    Friend WithEvents pBarRpt As System.Windows.Forms.ProgressBar
    Friend WithEvents cboDestination As BriraRel.Combo
    Friend WithEvents lblDestination As System.Windows.Forms.Label
    Friend WithEvents grpRequiredParams As System.Windows.Forms.GroupBox
    Friend WithEvents grpOptionalParams As System.Windows.Forms.GroupBox
    Friend WithEvents cboBeginDate As LSCalendar.DateDropDown
    Friend WithEvents lblCopies As System.Windows.Forms.Label
    Friend WithEvents txtCopies As System.Windows.Forms.TextBox
    Friend WithEvents txtRunNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblReportTo As System.Windows.Forms.Label
    Friend WithEvents lblReportRange As System.Windows.Forms.Label
    Friend WithEvents cboEndReport As BriraRel.Combo
    Friend WithEvents cboBeginReport As BriraRel.Combo
    Friend WithEvents lblDateTo As System.Windows.Forms.Label
    Friend WithEvents cboEndDate As LSCalendar.DateDropDown
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblRunNumber As System.Windows.Forms.Label
    Friend WithEvents chkboxSaveBlankReport As System.Windows.Forms.CheckBox
    Friend WithEvents txtBatchNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblBatchNumber As System.Windows.Forms.Label

End Class
