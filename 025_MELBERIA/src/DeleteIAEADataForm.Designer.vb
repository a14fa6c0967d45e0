<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeleteIAEADataForm
    Inherits MELBERIA.NS_TemplateForm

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
        Me.grdIAEAReportNumber = New LSGrid.Grid()
        Me.lbl_IAEARIS = New System.Windows.Forms.Label()
        Me.lbl_StartDate = New System.Windows.Forms.Label()
        Me.lbl_EndDate = New System.Windows.Forms.Label()
        Me.lbl_ReportNumber = New System.Windows.Forms.Label()
        Me.lbl_ReportName = New System.Windows.Forms.Label()
        Me.cbo_RIS = New System.Windows.Forms.ComboBox()
        Me.cbo_StartDate = New LSCalendar.DateDropDown()
        Me.cbo_EndDate = New LSCalendar.DateDropDown()
        Me.txt_ReportNumber = New System.Windows.Forms.TextBox()
        Me.cbo_ReportName = New System.Windows.Forms.ComboBox()
        Me.btn_Load = New System.Windows.Forms.Button()
        Me.btn_Delete = New System.Windows.Forms.Button()
        Me.lbl_FromPeriod = New System.Windows.Forms.Label()
        Me.lbl_ToPeriod = New System.Windows.Forms.Label()
        Me.cbo_FromPeriod = New System.Windows.Forms.ComboBox()
        Me.cbo_ToPeriod = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'grdIAEAReportNumber
        '
        Me.grdIAEAReportNumber.ApplicationName = ""
        Me.grdIAEAReportNumber.DontShowMessage = False
        Me.grdIAEAReportNumber.EntireGridLocked = False
        Me.grdIAEAReportNumber.Errors = Nothing
        Me.grdIAEAReportNumber.ForcedType = Nothing
        Me.grdIAEAReportNumber.FormName = ""
        Me.grdIAEAReportNumber.GridName = "Grid"
        Me.grdIAEAReportNumber.Location = New System.Drawing.Point(11, 110)
        Me.grdIAEAReportNumber.MaximumSize = New System.Drawing.Size(3000, 266)
        Me.grdIAEAReportNumber.MinimumSize = New System.Drawing.Size(759, 266)
        Me.grdIAEAReportNumber.MyCollection = Nothing
        Me.grdIAEAReportNumber.Name = "grdIAEAReportNumber"
        Me.grdIAEAReportNumber.Size = New System.Drawing.Size(759, 266)
        Me.grdIAEAReportNumber.TabIndex = 0
        '
        'lbl_IAEARIS
        '
        Me.lbl_IAEARIS.AutoSize = True
        Me.lbl_IAEARIS.Location = New System.Drawing.Point(26, 12)
        Me.lbl_IAEARIS.Name = "lbl_IAEARIS"
        Me.lbl_IAEARIS.Size = New System.Drawing.Size(25, 13)
        Me.lbl_IAEARIS.TabIndex = 1
        Me.lbl_IAEARIS.Text = "RIS"
        '
        'lbl_StartDate
        '
        Me.lbl_StartDate.AutoSize = True
        Me.lbl_StartDate.Location = New System.Drawing.Point(281, 13)
        Me.lbl_StartDate.Name = "lbl_StartDate"
        Me.lbl_StartDate.Size = New System.Drawing.Size(52, 13)
        Me.lbl_StartDate.TabIndex = 2
        Me.lbl_StartDate.Text = "StartDate"
        '
        'lbl_EndDate
        '
        Me.lbl_EndDate.AutoSize = True
        Me.lbl_EndDate.Location = New System.Drawing.Point(284, 39)
        Me.lbl_EndDate.Name = "lbl_EndDate"
        Me.lbl_EndDate.Size = New System.Drawing.Size(49, 13)
        Me.lbl_EndDate.TabIndex = 3
        Me.lbl_EndDate.Text = "EndDate"
        '
        'lbl_ReportNumber
        '
        Me.lbl_ReportNumber.AutoSize = True
        Me.lbl_ReportNumber.Location = New System.Drawing.Point(26, 39)
        Me.lbl_ReportNumber.Name = "lbl_ReportNumber"
        Me.lbl_ReportNumber.Size = New System.Drawing.Size(79, 13)
        Me.lbl_ReportNumber.TabIndex = 4
        Me.lbl_ReportNumber.Text = "Report Number"
        '
        'lbl_ReportName
        '
        Me.lbl_ReportName.AutoSize = True
        Me.lbl_ReportName.Location = New System.Drawing.Point(26, 65)
        Me.lbl_ReportName.Name = "lbl_ReportName"
        Me.lbl_ReportName.Size = New System.Drawing.Size(70, 13)
        Me.lbl_ReportName.TabIndex = 5
        Me.lbl_ReportName.Text = "Report Name"
        '
        'cbo_RIS
        '
        Me.cbo_RIS.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbo_RIS.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbo_RIS.FormattingEnabled = True
        Me.cbo_RIS.Location = New System.Drawing.Point(142, 12)
        Me.cbo_RIS.Name = "cbo_RIS"
        Me.cbo_RIS.Size = New System.Drawing.Size(87, 21)
        Me.cbo_RIS.TabIndex = 6
        '
        'cbo_StartDate
        '
        Me.cbo_StartDate.AllowNullEntry = False
        Me.cbo_StartDate.DateFieldName = Nothing
        Me.cbo_StartDate.DateSelected = New Date(0L)
        Me.cbo_StartDate.FutureAllowed = False
        Me.cbo_StartDate.Location = New System.Drawing.Point(386, 13)
        Me.cbo_StartDate.Name = "cbo_StartDate"
        Me.cbo_StartDate.Size = New System.Drawing.Size(87, 20)
        Me.cbo_StartDate.TabIndex = 7
        Me.cbo_StartDate.UserAction = LSCalendar.Calendar.DateUserActions.None
        '
        'cbo_EndDate
        '
        Me.cbo_EndDate.AllowNullEntry = False
        Me.cbo_EndDate.DateFieldName = Nothing
        Me.cbo_EndDate.DateSelected = New Date(0L)
        Me.cbo_EndDate.FutureAllowed = False
        Me.cbo_EndDate.Location = New System.Drawing.Point(386, 39)
        Me.cbo_EndDate.Name = "cbo_EndDate"
        Me.cbo_EndDate.Size = New System.Drawing.Size(87, 20)
        Me.cbo_EndDate.TabIndex = 8
        Me.cbo_EndDate.UserAction = LSCalendar.Calendar.DateUserActions.None
        '
        'txt_ReportNumber
        '
        Me.txt_ReportNumber.Location = New System.Drawing.Point(142, 39)
        Me.txt_ReportNumber.Name = "txt_ReportNumber"
        Me.txt_ReportNumber.Size = New System.Drawing.Size(87, 20)
        Me.txt_ReportNumber.TabIndex = 9
        '
        'cbo_ReportName
        '
        Me.cbo_ReportName.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbo_ReportName.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbo_ReportName.FormattingEnabled = True
        Me.cbo_ReportName.Location = New System.Drawing.Point(142, 65)
        Me.cbo_ReportName.Name = "cbo_ReportName"
        Me.cbo_ReportName.Size = New System.Drawing.Size(87, 21)
        Me.cbo_ReportName.TabIndex = 10
        '
        'btn_Load
        '
        Me.btn_Load.Location = New System.Drawing.Point(386, 65)
        Me.btn_Load.Name = "btn_Load"
        Me.btn_Load.Size = New System.Drawing.Size(87, 23)
        Me.btn_Load.TabIndex = 11
        Me.btn_Load.Text = "Load"
        Me.btn_Load.UseVisualStyleBackColor = True
        '
        'btn_Delete
        '
        Me.btn_Delete.Location = New System.Drawing.Point(633, 65)
        Me.btn_Delete.Name = "btn_Delete"
        Me.btn_Delete.Size = New System.Drawing.Size(85, 23)
        Me.btn_Delete.TabIndex = 12
        Me.btn_Delete.Text = "Delete"
        Me.btn_Delete.UseVisualStyleBackColor = True
        '
        'lbl_FromPeriod
        '
        Me.lbl_FromPeriod.AutoSize = True
        Me.lbl_FromPeriod.Location = New System.Drawing.Point(518, 12)
        Me.lbl_FromPeriod.Name = "lbl_FromPeriod"
        Me.lbl_FromPeriod.Size = New System.Drawing.Size(63, 13)
        Me.lbl_FromPeriod.TabIndex = 13
        Me.lbl_FromPeriod.Text = "From Period"
        '
        'lbl_ToPeriod
        '
        Me.lbl_ToPeriod.AutoSize = True
        Me.lbl_ToPeriod.Location = New System.Drawing.Point(518, 39)
        Me.lbl_ToPeriod.Name = "lbl_ToPeriod"
        Me.lbl_ToPeriod.Size = New System.Drawing.Size(53, 13)
        Me.lbl_ToPeriod.TabIndex = 14
        Me.lbl_ToPeriod.Text = "To Period"
        '
        'cbo_FromPeriod
        '
        Me.cbo_FromPeriod.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbo_FromPeriod.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbo_FromPeriod.FormattingEnabled = True
        Me.cbo_FromPeriod.Location = New System.Drawing.Point(633, 13)
        Me.cbo_FromPeriod.Name = "cbo_FromPeriod"
        Me.cbo_FromPeriod.Size = New System.Drawing.Size(85, 21)
        Me.cbo_FromPeriod.TabIndex = 15
        '
        'cbo_ToPeriod
        '
        Me.cbo_ToPeriod.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbo_ToPeriod.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cbo_ToPeriod.FormattingEnabled = True
        Me.cbo_ToPeriod.Location = New System.Drawing.Point(633, 38)
        Me.cbo_ToPeriod.Name = "cbo_ToPeriod"
        Me.cbo_ToPeriod.Size = New System.Drawing.Size(85, 21)
        Me.cbo_ToPeriod.TabIndex = 16
        '
        'DeleteIAEADataForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(782, 388)
        Me.Controls.Add(Me.cbo_ToPeriod)
        Me.Controls.Add(Me.cbo_FromPeriod)
        Me.Controls.Add(Me.lbl_ToPeriod)
        Me.Controls.Add(Me.lbl_FromPeriod)
        Me.Controls.Add(Me.btn_Delete)
        Me.Controls.Add(Me.btn_Load)
        Me.Controls.Add(Me.cbo_ReportName)
        Me.Controls.Add(Me.txt_ReportNumber)
        Me.Controls.Add(Me.cbo_EndDate)
        Me.Controls.Add(Me.cbo_StartDate)
        Me.Controls.Add(Me.cbo_RIS)
        Me.Controls.Add(Me.lbl_ReportName)
        Me.Controls.Add(Me.lbl_ReportNumber)
        Me.Controls.Add(Me.lbl_EndDate)
        Me.Controls.Add(Me.lbl_StartDate)
        Me.Controls.Add(Me.lbl_IAEARIS)
        Me.Controls.Add(Me.grdIAEAReportNumber)
        Me.MaximumSize = New System.Drawing.Size(3000, 415)
        Me.MinimumSize = New System.Drawing.Size(790, 415)
        Me.Name = "DeleteIAEADataForm"
        Me.Text = "DeleteIAEADataForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdIAEAReportNumber As LSGrid.Grid
    Friend WithEvents lbl_IAEARIS As System.Windows.Forms.Label
    Friend WithEvents lbl_StartDate As System.Windows.Forms.Label
    Friend WithEvents lbl_EndDate As System.Windows.Forms.Label
    Friend WithEvents lbl_ReportNumber As System.Windows.Forms.Label
    Friend WithEvents lbl_ReportName As System.Windows.Forms.Label
    Friend WithEvents cbo_RIS As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_StartDate As LSCalendar.DateDropDown
    Friend WithEvents cbo_EndDate As LSCalendar.DateDropDown
    Friend WithEvents txt_ReportNumber As System.Windows.Forms.TextBox
    Friend WithEvents cbo_ReportName As System.Windows.Forms.ComboBox
    Friend WithEvents btn_Load As System.Windows.Forms.Button
    Friend WithEvents btn_Delete As System.Windows.Forms.Button
    Friend WithEvents lbl_FromPeriod As System.Windows.Forms.Label
    Friend WithEvents lbl_ToPeriod As System.Windows.Forms.Label
    Friend WithEvents cbo_FromPeriod As System.Windows.Forms.ComboBox
    Friend WithEvents cbo_ToPeriod As System.Windows.Forms.ComboBox
End Class
