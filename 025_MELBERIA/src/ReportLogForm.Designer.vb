<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportLogForm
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
        Me.grpFilters = New System.Windows.Forms.GroupBox()
        Me.lblRunDateRangeTo = New System.Windows.Forms.Label()
        Me.lblReportRangeTo = New System.Windows.Forms.Label()
        Me.cboEndReportID = New BriraRel.Combo()
        Me.lblFrequency = New System.Windows.Forms.Label()
        Me.cboFrequency = New BriraRel.Combo()
        Me.lblReportName = New System.Windows.Forms.Label()
        Me.txtReportName = New System.Windows.Forms.TextBox()
        Me.lblFilename = New System.Windows.Forms.Label()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.lblReceiverRIS = New System.Windows.Forms.Label()
        Me.cboReceiverRIS = New BriraRel.Combo()
        Me.lblResponsibleRIS = New System.Windows.Forms.Label()
        Me.cboResponsibleRIS = New BriraRel.Combo()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.chkQCChecked = New System.Windows.Forms.CheckBox()
        Me.chkADCChecked = New System.Windows.Forms.CheckBox()
        Me.cboEndRunDate = New LSCalendar.DateDropDown()
        Me.lblRunDateRange = New System.Windows.Forms.Label()
        Me.cboBeginRunDate = New LSCalendar.DateDropDown()
        Me.lblBatchNumber = New System.Windows.Forms.Label()
        Me.txtBatchNumber = New System.Windows.Forms.TextBox()
        Me.lblReportRange = New System.Windows.Forms.Label()
        Me.cboBeginReportID = New BriraRel.Combo()
        Me.btnPrintReport = New System.Windows.Forms.Button()
        Me.btnViewReport = New System.Windows.Forms.Button()
        Me.chkCrystal = New System.Windows.Forms.CheckBox()
        Me.grpFilters.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grid
        '
        Me.Grid.Location = New System.Drawing.Point(9, 143)
        Me.Grid.Size = New System.Drawing.Size(784, 332)
        Me.Grid.TabIndex = 1
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.Location = New System.Drawing.Point(811, 452)
        Me.cmdExit.TabIndex = 6
        '
        'cmdUnDelete
        '
        Me.cmdUnDelete.Enabled = False
        Me.cmdUnDelete.Location = New System.Drawing.Point(810, 143)
        Me.cmdUnDelete.TabIndex = 7
        Me.cmdUnDelete.Visible = False
        '
        'cmdDelete
        '
        Me.cmdDelete.Enabled = False
        Me.cmdDelete.Location = New System.Drawing.Point(810, 143)
        Me.cmdDelete.TabIndex = 3
        Me.cmdDelete.Visible = False
        '
        'cmdAdd
        '
        Me.cmdAdd.Enabled = False
        Me.cmdAdd.Location = New System.Drawing.Point(810, 143)
        Me.cmdAdd.TabIndex = 5
        Me.cmdAdd.Visible = False
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRefresh.Location = New System.Drawing.Point(811, 423)
        Me.cmdRefresh.TabIndex = 5
        '
        'cmdValidate
        '
        Me.cmdValidate.Enabled = False
        Me.cmdValidate.Location = New System.Drawing.Point(810, 143)
        Me.cmdValidate.TabIndex = 6
        Me.cmdValidate.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Location = New System.Drawing.Point(810, 394)
        Me.cmdSave.TabIndex = 4
        '
        'cmdCopy
        '
        Me.cmdCopy.Enabled = False
        Me.cmdCopy.Location = New System.Drawing.Point(810, 143)
        Me.cmdCopy.TabIndex = 2
        Me.cmdCopy.Visible = False
        '
        'cmdSaveValid
        '
        Me.cmdSaveValid.Enabled = False
        Me.cmdSaveValid.Location = New System.Drawing.Point(810, 143)
        Me.cmdSaveValid.TabIndex = 8
        Me.cmdSaveValid.Visible = False
        '
        'grpFilters
        '
        Me.grpFilters.Controls.Add(Me.lblRunDateRangeTo)
        Me.grpFilters.Controls.Add(Me.lblReportRangeTo)
        Me.grpFilters.Controls.Add(Me.cboEndReportID)
        Me.grpFilters.Controls.Add(Me.lblFrequency)
        Me.grpFilters.Controls.Add(Me.cboFrequency)
        Me.grpFilters.Controls.Add(Me.lblReportName)
        Me.grpFilters.Controls.Add(Me.txtReportName)
        Me.grpFilters.Controls.Add(Me.lblFilename)
        Me.grpFilters.Controls.Add(Me.txtFileName)
        Me.grpFilters.Controls.Add(Me.lblReceiverRIS)
        Me.grpFilters.Controls.Add(Me.cboReceiverRIS)
        Me.grpFilters.Controls.Add(Me.lblResponsibleRIS)
        Me.grpFilters.Controls.Add(Me.cboResponsibleRIS)
        Me.grpFilters.Controls.Add(Me.btnLoad)
        Me.grpFilters.Controls.Add(Me.chkQCChecked)
        Me.grpFilters.Controls.Add(Me.chkADCChecked)
        Me.grpFilters.Controls.Add(Me.cboEndRunDate)
        Me.grpFilters.Controls.Add(Me.lblRunDateRange)
        Me.grpFilters.Controls.Add(Me.cboBeginRunDate)
        Me.grpFilters.Controls.Add(Me.lblBatchNumber)
        Me.grpFilters.Controls.Add(Me.txtBatchNumber)
        Me.grpFilters.Controls.Add(Me.lblReportRange)
        Me.grpFilters.Controls.Add(Me.cboBeginReportID)
        Me.grpFilters.Location = New System.Drawing.Point(9, 12)
        Me.grpFilters.Name = "grpFilters"
        Me.grpFilters.Size = New System.Drawing.Size(888, 125)
        Me.grpFilters.TabIndex = 0
        Me.grpFilters.TabStop = False
        Me.grpFilters.Text = "Filters"
        '
        'lblRunDateRangeTo
        '
        Me.lblRunDateRangeTo.AutoSize = True
        Me.lblRunDateRangeTo.Location = New System.Drawing.Point(110, 99)
        Me.lblRunDateRangeTo.Name = "lblRunDateRangeTo"
        Me.lblRunDateRangeTo.Size = New System.Drawing.Size(16, 13)
        Me.lblRunDateRangeTo.TabIndex = 14
        Me.lblRunDateRangeTo.Text = "to"
        '
        'lblReportRangeTo
        '
        Me.lblReportRangeTo.AutoSize = True
        Me.lblReportRangeTo.Location = New System.Drawing.Point(110, 43)
        Me.lblReportRangeTo.Name = "lblReportRangeTo"
        Me.lblReportRangeTo.Size = New System.Drawing.Size(16, 13)
        Me.lblReportRangeTo.TabIndex = 2
        Me.lblReportRangeTo.Text = "to"
        '
        'cboEndReportID
        '
        Me.cboEndReportID.AddNullEntry = False
        Me.cboEndReportID.ApplicationName = Nothing
        Me.cboEndReportID.AutoComplete = True
        Me.cboEndReportID.DataWidth = 32767
        Me.cboEndReportID.DisplayedFields = Nothing
        Me.cboEndReportID.DropDownWidth = 0
        Me.cboEndReportID.ForcedType = Nothing
        Me.cboEndReportID.Location = New System.Drawing.Point(131, 39)
        Me.cboEndReportID.MaxDropDownWidth = 0
        Me.cboEndReportID.MaxLength = 32767
        Me.cboEndReportID.MyCollection = Nothing
        Me.cboEndReportID.Name = "cboEndReportID"
        Me.cboEndReportID.Size = New System.Drawing.Size(90, 21)
        Me.cboEndReportID.SuppressSort = False
        Me.cboEndReportID.TabIndex = 3
        '
        'lblFrequency
        '
        Me.lblFrequency.AutoSize = True
        Me.lblFrequency.Location = New System.Drawing.Point(669, 19)
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.Size = New System.Drawing.Size(57, 13)
        Me.lblFrequency.TabIndex = 10
        Me.lblFrequency.Text = "Frequency"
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
        Me.cboFrequency.Location = New System.Drawing.Point(669, 39)
        Me.cboFrequency.MaxDropDownWidth = 0
        Me.cboFrequency.MaxLength = 32767
        Me.cboFrequency.MyCollection = Nothing
        Me.cboFrequency.Name = "cboFrequency"
        Me.cboFrequency.Size = New System.Drawing.Size(86, 21)
        Me.cboFrequency.SuppressSort = False
        Me.cboFrequency.TabIndex = 11
        '
        'lblReportName
        '
        Me.lblReportName.AutoSize = True
        Me.lblReportName.Location = New System.Drawing.Point(241, 75)
        Me.lblReportName.Name = "lblReportName"
        Me.lblReportName.Size = New System.Drawing.Size(70, 13)
        Me.lblReportName.TabIndex = 16
        Me.lblReportName.Text = "Report Name"
        '
        'txtReportName
        '
        Me.txtReportName.Location = New System.Drawing.Point(241, 95)
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Size = New System.Drawing.Size(130, 20)
        Me.txtReportName.TabIndex = 17
        '
        'lblFilename
        '
        Me.lblFilename.AutoSize = True
        Me.lblFilename.Location = New System.Drawing.Point(393, 75)
        Me.lblFilename.Name = "lblFilename"
        Me.lblFilename.Size = New System.Drawing.Size(49, 13)
        Me.lblFilename.TabIndex = 18
        Me.lblFilename.Text = "Filename"
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(393, 95)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(215, 20)
        Me.txtFileName.TabIndex = 19
        '
        'lblReceiverRIS
        '
        Me.lblReceiverRIS.AutoSize = True
        Me.lblReceiverRIS.Location = New System.Drawing.Point(531, 19)
        Me.lblReceiverRIS.Name = "lblReceiverRIS"
        Me.lblReceiverRIS.Size = New System.Drawing.Size(71, 13)
        Me.lblReceiverRIS.TabIndex = 8
        Me.lblReceiverRIS.Text = "Receiver RIS"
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
        Me.cboReceiverRIS.Location = New System.Drawing.Point(531, 39)
        Me.cboReceiverRIS.MaxDropDownWidth = 0
        Me.cboReceiverRIS.MaxLength = 32767
        Me.cboReceiverRIS.MyCollection = Nothing
        Me.cboReceiverRIS.Name = "cboReceiverRIS"
        Me.cboReceiverRIS.Size = New System.Drawing.Size(86, 21)
        Me.cboReceiverRIS.SuppressSort = False
        Me.cboReceiverRIS.TabIndex = 9
        '
        'lblResponsibleRIS
        '
        Me.lblResponsibleRIS.AutoSize = True
        Me.lblResponsibleRIS.Location = New System.Drawing.Point(393, 19)
        Me.lblResponsibleRIS.Name = "lblResponsibleRIS"
        Me.lblResponsibleRIS.Size = New System.Drawing.Size(86, 13)
        Me.lblResponsibleRIS.TabIndex = 6
        Me.lblResponsibleRIS.Text = "Responsible RIS"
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
        Me.cboResponsibleRIS.Location = New System.Drawing.Point(393, 39)
        Me.cboResponsibleRIS.MaxDropDownWidth = 0
        Me.cboResponsibleRIS.MaxLength = 32767
        Me.cboResponsibleRIS.MyCollection = Nothing
        Me.cboResponsibleRIS.Name = "cboResponsibleRIS"
        Me.cboResponsibleRIS.Size = New System.Drawing.Size(86, 21)
        Me.cboResponsibleRIS.SuppressSort = False
        Me.cboResponsibleRIS.TabIndex = 7
        '
        'btnLoad
        '
        Me.btnLoad.Location = New System.Drawing.Point(801, 51)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(75, 23)
        Me.btnLoad.TabIndex = 22
        Me.btnLoad.Text = "Load"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'chkQCChecked
        '
        Me.chkQCChecked.AutoSize = True
        Me.chkQCChecked.Location = New System.Drawing.Point(669, 97)
        Me.chkQCChecked.Name = "chkQCChecked"
        Me.chkQCChecked.Size = New System.Drawing.Size(87, 17)
        Me.chkQCChecked.TabIndex = 21
        Me.chkQCChecked.Text = "QC Checked"
        Me.chkQCChecked.UseVisualStyleBackColor = True
        '
        'chkADCChecked
        '
        Me.chkADCChecked.AutoSize = True
        Me.chkADCChecked.Location = New System.Drawing.Point(669, 75)
        Me.chkADCChecked.Name = "chkADCChecked"
        Me.chkADCChecked.Size = New System.Drawing.Size(94, 17)
        Me.chkADCChecked.TabIndex = 20
        Me.chkADCChecked.Text = "ADC Checked"
        Me.chkADCChecked.UseVisualStyleBackColor = True
        '
        'cboEndRunDate
        '
        Me.cboEndRunDate.AllowNullEntry = False
        Me.cboEndRunDate.DateFieldName = Nothing
        Me.cboEndRunDate.DateSelected = New Date(CType(0, Long))
        Me.cboEndRunDate.FutureAllowed = False
        Me.cboEndRunDate.Location = New System.Drawing.Point(131, 95)
        Me.cboEndRunDate.Name = "cboEndRunDate"
        Me.cboEndRunDate.Size = New System.Drawing.Size(90, 20)
        Me.cboEndRunDate.TabIndex = 15
        Me.cboEndRunDate.UserAction = LSCalendar.Calendar.DateUserActions.None
        '
        'lblRunDateRange
        '
        Me.lblRunDateRange.AutoSize = True
        Me.lblRunDateRange.Location = New System.Drawing.Point(80, 75)
        Me.lblRunDateRange.Name = "lblRunDateRange"
        Me.lblRunDateRange.Size = New System.Drawing.Size(88, 13)
        Me.lblRunDateRange.TabIndex = 12
        Me.lblRunDateRange.Text = "Run Date Range"
        '
        'cboBeginRunDate
        '
        Me.cboBeginRunDate.AllowNullEntry = False
        Me.cboBeginRunDate.DateFieldName = Nothing
        Me.cboBeginRunDate.DateSelected = New Date(CType(0, Long))
        Me.cboBeginRunDate.FutureAllowed = False
        Me.cboBeginRunDate.Location = New System.Drawing.Point(15, 95)
        Me.cboBeginRunDate.Name = "cboBeginRunDate"
        Me.cboBeginRunDate.Size = New System.Drawing.Size(90, 20)
        Me.cboBeginRunDate.TabIndex = 13
        Me.cboBeginRunDate.UserAction = LSCalendar.Calendar.DateUserActions.None
        '
        'lblBatchNumber
        '
        Me.lblBatchNumber.AutoSize = True
        Me.lblBatchNumber.Location = New System.Drawing.Point(241, 19)
        Me.lblBatchNumber.Name = "lblBatchNumber"
        Me.lblBatchNumber.Size = New System.Drawing.Size(75, 13)
        Me.lblBatchNumber.TabIndex = 4
        Me.lblBatchNumber.Text = "Batch Number"
        '
        'txtBatchNumber
        '
        Me.txtBatchNumber.Location = New System.Drawing.Point(241, 39)
        Me.txtBatchNumber.Name = "txtBatchNumber"
        Me.txtBatchNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtBatchNumber.TabIndex = 5
        '
        'lblReportRange
        '
        Me.lblReportRange.AutoSize = True
        Me.lblReportRange.Location = New System.Drawing.Point(80, 19)
        Me.lblReportRange.Name = "lblReportRange"
        Me.lblReportRange.Size = New System.Drawing.Size(74, 13)
        Me.lblReportRange.TabIndex = 0
        Me.lblReportRange.Text = "Report Range"
        '
        'cboBeginReportID
        '
        Me.cboBeginReportID.AddNullEntry = False
        Me.cboBeginReportID.ApplicationName = Nothing
        Me.cboBeginReportID.AutoComplete = True
        Me.cboBeginReportID.DataWidth = 32767
        Me.cboBeginReportID.DisplayedFields = Nothing
        Me.cboBeginReportID.DropDownWidth = 0
        Me.cboBeginReportID.ForcedType = Nothing
        Me.cboBeginReportID.Location = New System.Drawing.Point(15, 39)
        Me.cboBeginReportID.MaxDropDownWidth = 0
        Me.cboBeginReportID.MaxLength = 32767
        Me.cboBeginReportID.MyCollection = Nothing
        Me.cboBeginReportID.Name = "cboBeginReportID"
        Me.cboBeginReportID.Size = New System.Drawing.Size(90, 21)
        Me.cboBeginReportID.SuppressSort = False
        Me.cboBeginReportID.TabIndex = 1
        '
        'btnPrintReport
        '
        Me.btnPrintReport.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnPrintReport.Location = New System.Drawing.Point(810, 307)
        Me.btnPrintReport.Name = "btnPrintReport"
        Me.btnPrintReport.Size = New System.Drawing.Size(76, 64)
        Me.btnPrintReport.TabIndex = 3
        Me.btnPrintReport.Text = "Print Selected Report(s) to PDF"
        Me.btnPrintReport.UseVisualStyleBackColor = True
        '
        'btnViewReport
        '
        Me.btnViewReport.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnViewReport.Location = New System.Drawing.Point(810, 184)
        Me.btnViewReport.Name = "btnViewReport"
        Me.btnViewReport.Size = New System.Drawing.Size(76, 64)
        Me.btnViewReport.TabIndex = 2
        Me.btnViewReport.Text = "View Selected Report"
        Me.btnViewReport.UseVisualStyleBackColor = True
        '
        'chkCrystal
        '
        Me.chkCrystal.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.chkCrystal.AutoSize = True
        Me.chkCrystal.Location = New System.Drawing.Point(810, 270)
        Me.chkCrystal.Name = "chkCrystal"
        Me.chkCrystal.Size = New System.Drawing.Size(83, 17)
        Me.chkCrystal.TabIndex = 22
        Me.chkCrystal.Text = "View Crystal"
        Me.chkCrystal.UseVisualStyleBackColor = True
        '
        'ReportLogForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(898, 492)
        Me.Controls.Add(Me.chkCrystal)
        Me.Controls.Add(Me.grpFilters)
        Me.Controls.Add(Me.btnPrintReport)
        Me.Controls.Add(Me.btnViewReport)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Name = "ReportLogForm"
        Me.Text = "ReportLogForm"
        Me.Controls.SetChildIndex(Me.btnViewReport, 0)
        Me.Controls.SetChildIndex(Me.btnPrintReport, 0)
        Me.Controls.SetChildIndex(Me.grpFilters, 0)
        Me.Controls.SetChildIndex(Me.Grid, 0)
        Me.Controls.SetChildIndex(Me.cmdAdd, 0)
        Me.Controls.SetChildIndex(Me.cmdDelete, 0)
        Me.Controls.SetChildIndex(Me.cmdValidate, 0)
        Me.Controls.SetChildIndex(Me.cmdSaveValid, 0)
        Me.Controls.SetChildIndex(Me.cmdCopy, 0)
        Me.Controls.SetChildIndex(Me.cmdSave, 0)
        Me.Controls.SetChildIndex(Me.cmdRefresh, 0)
        Me.Controls.SetChildIndex(Me.cmdUnDelete, 0)
        Me.Controls.SetChildIndex(Me.cmdExit, 0)
        Me.Controls.SetChildIndex(Me.chkCrystal, 0)
        Me.grpFilters.ResumeLayout(False)
        Me.grpFilters.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpFilters As System.Windows.Forms.GroupBox
    Friend WithEvents cboBeginReportID As BriraRel.Combo
    Friend WithEvents lblRunDateRange As System.Windows.Forms.Label
    Friend WithEvents cboBeginRunDate As LSCalendar.DateDropDown
    Friend WithEvents lblBatchNumber As System.Windows.Forms.Label
    Friend WithEvents txtBatchNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblReportRange As System.Windows.Forms.Label
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents chkQCChecked As System.Windows.Forms.CheckBox
    Friend WithEvents chkADCChecked As System.Windows.Forms.CheckBox
    Friend WithEvents cboEndRunDate As LSCalendar.DateDropDown
    Friend WithEvents btnPrintReport As System.Windows.Forms.Button
    Friend WithEvents lblFrequency As System.Windows.Forms.Label
    Friend WithEvents cboFrequency As BriraRel.Combo
    Friend WithEvents lblReportName As System.Windows.Forms.Label
    Friend WithEvents txtReportName As System.Windows.Forms.TextBox
    Friend WithEvents lblFilename As System.Windows.Forms.Label
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents lblReceiverRIS As System.Windows.Forms.Label
    Friend WithEvents cboReceiverRIS As BriraRel.Combo
    Friend WithEvents lblResponsibleRIS As System.Windows.Forms.Label
    Friend WithEvents cboResponsibleRIS As BriraRel.Combo
    Friend WithEvents cboEndReportID As BriraRel.Combo
    Friend WithEvents lblReportRangeTo As System.Windows.Forms.Label
    Friend WithEvents lblRunDateRangeTo As System.Windows.Forms.Label
    Friend WithEvents btnViewReport As System.Windows.Forms.Button
    Friend WithEvents chkCrystal As System.Windows.Forms.CheckBox
End Class
