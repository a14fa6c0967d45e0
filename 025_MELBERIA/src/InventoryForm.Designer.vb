<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InventoryForm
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
        Me.cbIncludeGeneratedData = New System.Windows.Forms.CheckBox()
        Me.cbExcludeClosedData = New System.Windows.Forms.CheckBox()
        Me.lblProcessPeriod = New System.Windows.Forms.Label()
        Me.txtProcessperiod = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblRunNumber = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblWorkdate = New System.Windows.Forms.Label()
        Me.lblRIS = New System.Windows.Forms.Label()
        Me.cboRIS = New BriraRel.Combo()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.cboStartDate = New LSCalendar.DateDropDown()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.cboEndDate = New LSCalendar.DateDropDown()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.InventoryReportDate = New LSGrid.Grid()
        Me.grdMaterial = New LSGrid.Grid()
        Me.btnMaterialAdd = New System.Windows.Forms.Button()
        Me.btnMaterialDelete = New System.Windows.Forms.Button()
        Me.btnMaterialUnDelete = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabElement = New System.Windows.Forms.TabPage()
        Me.grdElement = New LSGrid.Grid()
        Me.grdIsotope = New LSGrid.Grid()
        Me.tabConciseNotes = New System.Windows.Forms.TabPage()
        Me.grdConciseNotes = New LSGrid.Grid()
        Me.btnConciseNotesAdd = New System.Windows.Forms.Button()
        Me.btnConciseNotesDelete = New System.Windows.Forms.Button()
        Me.btnConciseNotesUnDelete = New System.Windows.Forms.Button()
        Me.grdProcess = New LSGrid.Grid()
        Me.grdProcessDetail = New LSGrid.Grid()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnUnDelete = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnValidate = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.tabElement.SuspendLayout()
        Me.tabConciseNotes.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbIncludeGeneratedData
        '
        Me.cbIncludeGeneratedData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbIncludeGeneratedData.Location = New System.Drawing.Point(458, -1)
        Me.cbIncludeGeneratedData.Name = "cbIncludeGeneratedData"
        Me.cbIncludeGeneratedData.Size = New System.Drawing.Size(152, 24)
        Me.cbIncludeGeneratedData.TabIndex = 0
        Me.cbIncludeGeneratedData.Text = "Include Generated Data"
        Me.cbIncludeGeneratedData.UseVisualStyleBackColor = True
        '
        'cbExcludeClosedData
        '
        Me.cbExcludeClosedData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbExcludeClosedData.Location = New System.Drawing.Point(623, -1)
        Me.cbExcludeClosedData.Name = "cbExcludeClosedData"
        Me.cbExcludeClosedData.Size = New System.Drawing.Size(141, 24)
        Me.cbExcludeClosedData.TabIndex = 1
        Me.cbExcludeClosedData.Text = "Exclude Closed Data"
        Me.cbExcludeClosedData.UseVisualStyleBackColor = True
        '
        'lblProcessPeriod
        '
        Me.lblProcessPeriod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProcessPeriod.Location = New System.Drawing.Point(411, 104)
        Me.lblProcessPeriod.Name = "lblProcessPeriod"
        Me.lblProcessPeriod.Size = New System.Drawing.Size(85, 16)
        Me.lblProcessPeriod.TabIndex = 2
        Me.lblProcessPeriod.Text = "Process Period"
        '
        'txtProcessperiod
        '
        Me.txtProcessperiod.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProcessperiod.Location = New System.Drawing.Point(498, 102)
        Me.txtProcessperiod.Name = "txtProcessperiod"
        Me.txtProcessperiod.Size = New System.Drawing.Size(100, 20)
        Me.txtProcessperiod.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 15)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Run"
        '
        'lblRunNumber
        '
        Me.lblRunNumber.Location = New System.Drawing.Point(89, 2)
        Me.lblRunNumber.Name = "lblRunNumber"
        Me.lblRunNumber.Size = New System.Drawing.Size(88, 15)
        Me.lblRunNumber.TabIndex = 5
        Me.lblRunNumber.Text = "0"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(190, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 15)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Work Date"
        '
        'lblWorkdate
        '
        Me.lblWorkdate.Location = New System.Drawing.Point(270, 2)
        Me.lblWorkdate.Name = "lblWorkdate"
        Me.lblWorkdate.Size = New System.Drawing.Size(128, 15)
        Me.lblWorkdate.TabIndex = 7
        Me.lblWorkdate.Text = "lblWorkdate"
        '
        'lblRIS
        '
        Me.lblRIS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRIS.Location = New System.Drawing.Point(430, 26)
        Me.lblRIS.Name = "lblRIS"
        Me.lblRIS.Size = New System.Drawing.Size(65, 16)
        Me.lblRIS.TabIndex = 8
        Me.lblRIS.Text = "RIS"
        '
        'cboRIS
        '
        Me.cboRIS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboRIS.AddNullEntry = False
        Me.cboRIS.AutoComplete = True
        Me.cboRIS.Location = New System.Drawing.Point(498, 24)
        Me.cboRIS.Name = "cboRIS"
        Me.cboRIS.Size = New System.Drawing.Size(251, 20)
        Me.cboRIS.TabIndex = 9
        '
        'lblStartDate
        '
        Me.lblStartDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStartDate.Location = New System.Drawing.Point(430, 50)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(65, 16)
        Me.lblStartDate.TabIndex = 10
        Me.lblStartDate.Text = "Start Date"
        '
        'cboStartDate
        '
        Me.cboStartDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboStartDate.AllowNullEntry = True
        Me.cboStartDate.DateSelected = New Date(CType(0, Long))
        Me.cboStartDate.Location = New System.Drawing.Point(498, 48)
        Me.cboStartDate.Name = "cboStartDate"
        Me.cboStartDate.Size = New System.Drawing.Size(150, 20)
        Me.cboStartDate.TabIndex = 11
        '
        'lblEndDate
        '
        Me.lblEndDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEndDate.Location = New System.Drawing.Point(430, 74)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(65, 16)
        Me.lblEndDate.TabIndex = 12
        Me.lblEndDate.Text = "End Date"
        '
        'cboEndDate
        '
        Me.cboEndDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboEndDate.AllowNullEntry = True
        Me.cboEndDate.DateSelected = New Date(CType(0, Long))
        Me.cboEndDate.Location = New System.Drawing.Point(498, 72)
        Me.cboEndDate.Name = "cboEndDate"
        Me.cboEndDate.Size = New System.Drawing.Size(150, 20)
        Me.cboEndDate.TabIndex = 13
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoad.Location = New System.Drawing.Point(639, 98)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(110, 27)
        Me.btnLoad.TabIndex = 14
        Me.btnLoad.Text = "&Load"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'InventoryReportDate
        '
        Me.InventoryReportDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InventoryReportDate.ApplicationName = ""
        Me.InventoryReportDate.DontShowMessage = False
        Me.InventoryReportDate.EntireGridLocked = False
        Me.InventoryReportDate.Errors = Nothing
        Me.InventoryReportDate.ForcedType = Nothing
        Me.InventoryReportDate.FormName = ""
        Me.InventoryReportDate.GridName = "Grid"
        Me.InventoryReportDate.MyCollection = Nothing
        Me.InventoryReportDate.Location = New System.Drawing.Point(4, 26)
        Me.InventoryReportDate.Name = "InventoryReportDate"
        Me.InventoryReportDate.Size = New System.Drawing.Size(404, 110)
        Me.InventoryReportDate.TabIndex = 15
        Me.InventoryReportDate.TabStop = False
        '
        'grdMaterial
        '
        Me.grdMaterial.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdMaterial.ApplicationName = ""
        Me.grdMaterial.DontShowMessage = False
        Me.grdMaterial.EntireGridLocked = False
        Me.grdMaterial.Errors = Nothing
        Me.grdMaterial.ForcedType = Nothing
        Me.grdMaterial.FormName = ""
        Me.grdMaterial.GridName = "Grid"
        Me.grdMaterial.MyCollection = Nothing
        Me.grdMaterial.Location = New System.Drawing.Point(5, 142)
        Me.grdMaterial.Name = "grdMaterial"
        Me.grdMaterial.Size = New System.Drawing.Size(665, 88)
        Me.grdMaterial.TabIndex = 16
        Me.grdMaterial.TabStop = False
        '
        'btnMaterialAdd
        '
        Me.btnMaterialAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMaterialAdd.Location = New System.Drawing.Point(685, 142)
        Me.btnMaterialAdd.Name = "btnMaterialAdd"
        Me.btnMaterialAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnMaterialAdd.TabIndex = 17
        Me.btnMaterialAdd.Text = "&Add"
        Me.btnMaterialAdd.UseVisualStyleBackColor = True
        '
        'btnMaterialDelete
        '
        Me.btnMaterialDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMaterialDelete.Location = New System.Drawing.Point(685, 172)
        Me.btnMaterialDelete.Name = "btnMaterialDelete"
        Me.btnMaterialDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnMaterialDelete.TabIndex = 18
        Me.btnMaterialDelete.Text = "&Delete"
        Me.btnMaterialDelete.UseVisualStyleBackColor = True
        '
        'btnMaterialUnDelete
        '
        Me.btnMaterialUnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMaterialUnDelete.Location = New System.Drawing.Point(685, 202)
        Me.btnMaterialUnDelete.Name = "btnMaterialUnDelete"
        Me.btnMaterialUnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnMaterialUnDelete.TabIndex = 19
        Me.btnMaterialUnDelete.Text = "&UnDelete"
        Me.btnMaterialUnDelete.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabElement)
        Me.TabControl1.Controls.Add(Me.tabConciseNotes)
        Me.TabControl1.Location = New System.Drawing.Point(9, 236)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(760, 274)
        Me.TabControl1.TabIndex = 20
        '
        'tabElement
        '
        Me.tabElement.Controls.Add(Me.grdElement)
        Me.tabElement.Controls.Add(Me.grdIsotope)
        Me.tabElement.Location = New System.Drawing.Point(4, 22)
        Me.tabElement.Name = "tabElement"
        Me.tabElement.Size = New System.Drawing.Size(752, 248)
        Me.tabElement.TabIndex = 0
        Me.tabElement.Text = "Elements"
        Me.tabElement.UseVisualStyleBackColor = True
        '
        'grdElement
        '
        Me.grdElement.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdElement.ApplicationName = ""
        Me.grdElement.DontShowMessage = False
        Me.grdElement.EntireGridLocked = False
        Me.grdElement.Errors = Nothing
        Me.grdElement.ForcedType = Nothing
        Me.grdElement.FormName = ""
        Me.grdElement.GridName = "Grid"
        Me.grdElement.MyCollection = Nothing
        Me.grdElement.Location = New System.Drawing.Point(5, 8)
        Me.grdElement.Name = "grdElement"
        Me.grdElement.Size = New System.Drawing.Size(737, 110)
        Me.grdElement.TabIndex = 0
        Me.grdElement.TabStop = False
        '
        'grdIsotope
        '
        Me.grdIsotope.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdIsotope.ApplicationName = ""
        Me.grdIsotope.DontShowMessage = False
        Me.grdIsotope.EntireGridLocked = False
        Me.grdIsotope.Errors = Nothing
        Me.grdIsotope.ForcedType = Nothing
        Me.grdIsotope.FormName = ""
        Me.grdIsotope.GridName = "Grid"
        Me.grdIsotope.MyCollection = Nothing
        Me.grdIsotope.Location = New System.Drawing.Point(5, 126)
        Me.grdIsotope.Name = "grdIsotope"
        Me.grdIsotope.Size = New System.Drawing.Size(737, 110)
        Me.grdIsotope.TabIndex = 1
        Me.grdIsotope.TabStop = False
        '
        'tabConciseNotes
        '
        Me.tabConciseNotes.Controls.Add(Me.grdConciseNotes)
        Me.tabConciseNotes.Controls.Add(Me.btnConciseNotesAdd)
        Me.tabConciseNotes.Controls.Add(Me.btnConciseNotesDelete)
        Me.tabConciseNotes.Controls.Add(Me.btnConciseNotesUnDelete)
        Me.tabConciseNotes.Location = New System.Drawing.Point(4, 22)
        Me.tabConciseNotes.Name = "tabConciseNotes"
        Me.tabConciseNotes.Size = New System.Drawing.Size(752, 248)
        Me.tabConciseNotes.TabIndex = 1
        Me.tabConciseNotes.Text = "Concise Notes"
        Me.tabConciseNotes.UseVisualStyleBackColor = True
        '
        'grdConciseNotes
        '
        Me.grdConciseNotes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdConciseNotes.ApplicationName = ""
        Me.grdConciseNotes.DontShowMessage = False
        Me.grdConciseNotes.EntireGridLocked = False
        Me.grdConciseNotes.Errors = Nothing
        Me.grdConciseNotes.ForcedType = Nothing
        Me.grdConciseNotes.FormName = ""
        Me.grdConciseNotes.GridName = "Grid"
        Me.grdConciseNotes.MyCollection = Nothing
        Me.grdConciseNotes.Location = New System.Drawing.Point(5, 8)
        Me.grdConciseNotes.Name = "grdConciseNotes"
        Me.grdConciseNotes.Size = New System.Drawing.Size(658, 234)
        Me.grdConciseNotes.TabIndex = 0
        Me.grdConciseNotes.TabStop = False
        '
        'btnConciseNotesAdd
        '
        Me.btnConciseNotesAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConciseNotesAdd.Location = New System.Drawing.Point(672, 92)
        Me.btnConciseNotesAdd.Name = "btnConciseNotesAdd"
        Me.btnConciseNotesAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnConciseNotesAdd.TabIndex = 1
        Me.btnConciseNotesAdd.Text = "&Add"
        Me.btnConciseNotesAdd.UseVisualStyleBackColor = True
        '
        'btnConciseNotesDelete
        '
        Me.btnConciseNotesDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConciseNotesDelete.Location = New System.Drawing.Point(672, 124)
        Me.btnConciseNotesDelete.Name = "btnConciseNotesDelete"
        Me.btnConciseNotesDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnConciseNotesDelete.TabIndex = 2
        Me.btnConciseNotesDelete.Text = "&Delete"
        Me.btnConciseNotesDelete.UseVisualStyleBackColor = True
        '
        'btnConciseNotesUnDelete
        '
        Me.btnConciseNotesUnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnConciseNotesUnDelete.Location = New System.Drawing.Point(672, 156)
        Me.btnConciseNotesUnDelete.Name = "btnConciseNotesUnDelete"
        Me.btnConciseNotesUnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnConciseNotesUnDelete.TabIndex = 3
        Me.btnConciseNotesUnDelete.Text = "&UnDelete"
        Me.btnConciseNotesUnDelete.UseVisualStyleBackColor = True
        '
        'grdProcess
        '
        Me.grdProcess.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdProcess.ApplicationName = ""
        Me.grdProcess.DontShowMessage = False
        Me.grdProcess.EntireGridLocked = False
        Me.grdProcess.Errors = Nothing
        Me.grdProcess.ForcedType = Nothing
        Me.grdProcess.FormName = ""
        Me.grdProcess.GridName = "Grid"
        Me.grdProcess.MyCollection = Nothing
        Me.grdProcess.Location = New System.Drawing.Point(5, 520)
        Me.grdProcess.Name = "grdProcess"
        Me.grdProcess.Size = New System.Drawing.Size(760, 70)
        Me.grdProcess.TabIndex = 21
        Me.grdProcess.TabStop = False
        '
        'grdProcessDetail
        '
        Me.grdProcessDetail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdProcessDetail.ApplicationName = ""
        Me.grdProcessDetail.DontShowMessage = False
        Me.grdProcessDetail.EntireGridLocked = False
        Me.grdProcessDetail.Errors = Nothing
        Me.grdProcessDetail.ForcedType = Nothing
        Me.grdProcessDetail.FormName = ""
        Me.grdProcessDetail.GridName = "Grid"
        Me.grdProcessDetail.MyCollection = Nothing
        Me.grdProcessDetail.Location = New System.Drawing.Point(5, 600)
        Me.grdProcessDetail.Name = "grdProcessDetail"
        Me.grdProcessDetail.Size = New System.Drawing.Size(760, 70)
        Me.grdProcessDetail.TabIndex = 22
        Me.grdProcessDetail.TabStop = False
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Location = New System.Drawing.Point(5, 682)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(72, 24)
        Me.btnDelete.TabIndex = 23
        Me.btnDelete.Text = "&Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnUnDelete
        '
        Me.btnUnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUnDelete.Location = New System.Drawing.Point(90, 682)
        Me.btnUnDelete.Name = "btnUnDelete"
        Me.btnUnDelete.Size = New System.Drawing.Size(71, 24)
        Me.btnUnDelete.TabIndex = 24
        Me.btnUnDelete.Text = "&UnDelete"
        Me.btnUnDelete.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Location = New System.Drawing.Point(175, 682)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(72, 24)
        Me.btnAdd.TabIndex = 25
        Me.btnAdd.Text = "&Add"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnValidate
        '
        Me.btnValidate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnValidate.Location = New System.Drawing.Point(260, 682)
        Me.btnValidate.Name = "btnValidate"
        Me.btnValidate.Size = New System.Drawing.Size(72, 24)
        Me.btnValidate.TabIndex = 26
        Me.btnValidate.Text = "&Validate"
        Me.btnValidate.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(345, 682)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(72, 24)
        Me.btnSave.TabIndex = 27
        Me.btnSave.Text = "&Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Location = New System.Drawing.Point(430, 682)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(72, 24)
        Me.btnRefresh.TabIndex = 28
        Me.btnRefresh.Text = "&Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(685, 682)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 29
        Me.btnExit.Text = "E&xit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'InventoryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(770, 711)
        Me.Controls.Add(Me.cbIncludeGeneratedData)
        Me.Controls.Add(Me.cbExcludeClosedData)
        Me.Controls.Add(Me.lblProcessPeriod)
        Me.Controls.Add(Me.txtProcessperiod)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblRunNumber)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblWorkdate)
        Me.Controls.Add(Me.lblRIS)
        Me.Controls.Add(Me.cboRIS)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.cboStartDate)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.cboEndDate)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.InventoryReportDate)
        Me.Controls.Add(Me.grdMaterial)
        Me.Controls.Add(Me.btnMaterialAdd)
        Me.Controls.Add(Me.btnMaterialDelete)
        Me.Controls.Add(Me.btnMaterialUnDelete)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.grdProcess)
        Me.Controls.Add(Me.grdProcessDetail)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnUnDelete)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnValidate)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnExit)
        Me.Name = "InventoryForm"
        Me.Text = "InventoryForm"
        Me.TabControl1.ResumeLayout(False)
        Me.tabElement.ResumeLayout(False)
        Me.tabConciseNotes.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbIncludeGeneratedData As System.Windows.Forms.CheckBox
    Friend WithEvents cbExcludeClosedData As System.Windows.Forms.CheckBox
    Friend WithEvents lblProcessPeriod As System.Windows.Forms.Label
    Friend WithEvents txtProcessperiod As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblRunNumber As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblWorkdate As System.Windows.Forms.Label
    Friend WithEvents lblRIS As System.Windows.Forms.Label
    Friend WithEvents cboRIS As BriraRel.Combo
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents cboStartDate As LSCalendar.DateDropDown
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents cboEndDate As LSCalendar.DateDropDown
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Public WithEvents InventoryReportDate As LSGrid.Grid
    Friend WithEvents grdMaterial As LSGrid.Grid
    Friend WithEvents btnMaterialAdd As System.Windows.Forms.Button
    Friend WithEvents btnMaterialDelete As System.Windows.Forms.Button
    Friend WithEvents btnMaterialUnDelete As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabElement As System.Windows.Forms.TabPage
    Friend WithEvents grdElement As LSGrid.Grid
    Friend WithEvents grdIsotope As LSGrid.Grid
    Friend WithEvents tabConciseNotes As System.Windows.Forms.TabPage
    Friend WithEvents grdConciseNotes As LSGrid.Grid
    Friend WithEvents btnConciseNotesAdd As System.Windows.Forms.Button
    Friend WithEvents btnConciseNotesDelete As System.Windows.Forms.Button
    Friend WithEvents btnConciseNotesUnDelete As System.Windows.Forms.Button
    Friend WithEvents grdProcess As LSGrid.Grid
    Friend WithEvents grdProcessDetail As LSGrid.Grid
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnUnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnValidate As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
End Class
