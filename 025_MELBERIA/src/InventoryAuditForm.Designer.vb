<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InventoryAuditForm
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
        Me.InventoryReportDate = New LSGrid.Grid()
        Me.grdMaterial = New LSGrid.Grid()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabElement = New System.Windows.Forms.TabPage()
        Me.grdElement = New LSGrid.Grid()
        Me.grdIsotope = New LSGrid.Grid()
        Me.tabConciseNotes = New System.Windows.Forms.TabPage()
        Me.grdConciseNotes = New LSGrid.Grid()
        Me.grdProcess = New LSGrid.Grid()
        Me.grdProcessDetail = New LSGrid.Grid()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.tabElement.SuspendLayout()
        Me.tabConciseNotes.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblRIS
        '
        Me.lblRIS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRIS.Location = New System.Drawing.Point(430, 26)
        Me.lblRIS.Name = "lblRIS"
        Me.lblRIS.Size = New System.Drawing.Size(65, 16)
        Me.lblRIS.TabIndex = 0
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
        Me.cboRIS.TabIndex = 1
        '
        'lblStartDate
        '
        Me.lblStartDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStartDate.Location = New System.Drawing.Point(430, 50)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(65, 16)
        Me.lblStartDate.TabIndex = 2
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
        Me.cboStartDate.TabIndex = 3
        '
        'lblEndDate
        '
        Me.lblEndDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEndDate.Location = New System.Drawing.Point(430, 74)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(65, 16)
        Me.lblEndDate.TabIndex = 4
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
        Me.cboEndDate.TabIndex = 5
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoad.Location = New System.Drawing.Point(639, 98)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(110, 27)
        Me.btnLoad.TabIndex = 6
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
        Me.InventoryReportDate.TabIndex = 7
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
        Me.grdMaterial.TabIndex = 8
        Me.grdMaterial.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabElement)
        Me.TabControl1.Controls.Add(Me.tabConciseNotes)
        Me.TabControl1.Location = New System.Drawing.Point(9, 236)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(760, 274)
        Me.TabControl1.TabIndex = 9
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
        Me.grdProcess.TabIndex = 10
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
        Me.grdProcessDetail.TabIndex = 11
        Me.grdProcessDetail.TabStop = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Location = New System.Drawing.Point(430, 682)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(72, 24)
        Me.btnRefresh.TabIndex = 12
        Me.btnRefresh.Text = "&Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(685, 682)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 13
        Me.btnExit.Text = "E&xit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'InventoryAuditForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(770, 711)
        Me.Controls.Add(Me.lblRIS)
        Me.Controls.Add(Me.cboRIS)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.cboStartDate)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.cboEndDate)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.InventoryReportDate)
        Me.Controls.Add(Me.grdMaterial)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.grdProcess)
        Me.Controls.Add(Me.grdProcessDetail)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnExit)
        Me.Name = "InventoryAuditForm"
        Me.Text = "InventoryAuditForm"
        Me.TabControl1.ResumeLayout(False)
        Me.tabElement.ResumeLayout(False)
        Me.tabConciseNotes.ResumeLayout(False)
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
    Public WithEvents InventoryReportDate As LSGrid.Grid
    Friend WithEvents grdMaterial As LSGrid.Grid
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabElement As System.Windows.Forms.TabPage
    Friend WithEvents grdElement As LSGrid.Grid
    Friend WithEvents grdIsotope As LSGrid.Grid
    Friend WithEvents tabConciseNotes As System.Windows.Forms.TabPage
    Friend WithEvents grdConciseNotes As LSGrid.Grid
    Friend WithEvents grdProcess As LSGrid.Grid
    Friend WithEvents grdProcessDetail As LSGrid.Grid
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
End Class
