<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SAMS742CForm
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
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.cboEndDate = New LSCalendar.DateDropDown()
        Me.cboStartDate = New LSCalendar.DateDropDown()
        Me.lblRIS = New System.Windows.Forms.Label()
        Me.cboRIS = New BriraRel.Combo()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.Inventory742CGrid = New LSGrid.Grid()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.InventorySelectGrid = New LSGrid.Grid()
        Me.SuspendLayout()
        '
        'lblEndDate
        '
        Me.lblEndDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Location = New System.Drawing.Point(174, 61)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(52, 13)
        Me.lblEndDate.TabIndex = 18
        Me.lblEndDate.Text = "End Date"
        '
        'lblStartDate
        '
        Me.lblStartDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Location = New System.Drawing.Point(171, 40)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(55, 13)
        Me.lblStartDate.TabIndex = 16
        Me.lblStartDate.Text = "Start Date"
        '
        'cboEndDate
        '
        Me.cboEndDate.AllowNullEntry = False
        Me.cboEndDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cboEndDate.DateFieldName = Nothing
        Me.cboEndDate.DateSelected = New Date(CType(0, Long))
        Me.cboEndDate.FutureAllowed = False
        Me.cboEndDate.Location = New System.Drawing.Point(233, 58)
        Me.cboEndDate.Name = "cboEndDate"
        Me.cboEndDate.Size = New System.Drawing.Size(200, 21)
        Me.cboEndDate.TabIndex = 19
        Me.cboEndDate.UserAction = LSCalendar.Calendar.DateUserActions.NONE
        '
        'cboStartDate
        '
        Me.cboStartDate.AllowNullEntry = False
        Me.cboStartDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cboStartDate.DateFieldName = Nothing
        Me.cboStartDate.DateSelected = New Date(CType(0, Long))
        Me.cboStartDate.FutureAllowed = False
        Me.cboStartDate.Location = New System.Drawing.Point(233, 36)
        Me.cboStartDate.Name = "cboStartDate"
        Me.cboStartDate.Size = New System.Drawing.Size(200, 21)
        Me.cboStartDate.TabIndex = 17
        Me.cboStartDate.UserAction = LSCalendar.Calendar.DateUserActions.NONE
        '
        'lblRIS
        '
        Me.lblRIS.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblRIS.AutoSize = True
        Me.lblRIS.Location = New System.Drawing.Point(201, 18)
        Me.lblRIS.Name = "lblRIS"
        Me.lblRIS.Size = New System.Drawing.Size(25, 13)
        Me.lblRIS.TabIndex = 14
        Me.lblRIS.Text = "RIS"
        '
        'cboRIS
        '
        Me.cboRIS.AddNullEntry = False
        Me.cboRIS.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cboRIS.ApplicationName = Nothing
        Me.cboRIS.AutoComplete = True
        Me.cboRIS.DataWidth = 32767
        Me.cboRIS.DisplayedFields = Nothing
        Me.cboRIS.DropDownWidth = 0
        Me.cboRIS.ForcedType = Nothing
        Me.cboRIS.Location = New System.Drawing.Point(233, 14)
        Me.cboRIS.MaxDropDownWidth = 0
        Me.cboRIS.MaxLength = 32767
        Me.cboRIS.MyCollection = Nothing
        Me.cboRIS.Name = "cboRIS"
        Me.cboRIS.Size = New System.Drawing.Size(200, 21)
        Me.cboRIS.SuppressSort = False
        Me.cboRIS.TabIndex = 15
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnPrint.Location = New System.Drawing.Point(197, 607)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 25
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnLoad.Location = New System.Drawing.Point(80, 606)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(72, 24)
        Me.btnLoad.TabIndex = 24
        Me.btnLoad.Text = "Load"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'Inventory742CGrid
        '
        Me.Inventory742CGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Inventory742CGrid.ApplicationName = ""
        Me.Inventory742CGrid.DontShowMessage = False
        Me.Inventory742CGrid.EntireGridLocked = False
        Me.Inventory742CGrid.Errors = Nothing
        Me.Inventory742CGrid.ForcedType = Nothing
        Me.Inventory742CGrid.FormName = "InventoryReportDate"
        Me.Inventory742CGrid.GridName = "InventoryReportDate"
        Me.Inventory742CGrid.Location = New System.Drawing.Point(12, 94)
        Me.Inventory742CGrid.MyCollection = Nothing
        Me.Inventory742CGrid.Name = "Inventory742CGrid"
        Me.Inventory742CGrid.Size = New System.Drawing.Size(581, 321)
        Me.Inventory742CGrid.TabIndex = 20
        Me.Inventory742CGrid.TabStop = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(317, 606)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(72, 24)
        Me.btnRefresh.TabIndex = 26
        Me.btnRefresh.Text = "&Refresh"
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(434, 606)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 27
        Me.btnExit.Text = "E&xit"
        '
        'InventorySelectGrid
        '
        Me.InventorySelectGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InventorySelectGrid.ApplicationName = ""
        Me.InventorySelectGrid.DontShowMessage = False
        Me.InventorySelectGrid.EntireGridLocked = False
        Me.InventorySelectGrid.Errors = Nothing
        Me.InventorySelectGrid.ForcedType = Nothing
        Me.InventorySelectGrid.FormName = ""
        Me.InventorySelectGrid.GridName = "Grid"
        Me.InventorySelectGrid.Location = New System.Drawing.Point(12, 434)
        Me.InventorySelectGrid.MyCollection = Nothing
        Me.InventorySelectGrid.Name = "InventorySelectGrid"
        Me.InventorySelectGrid.Size = New System.Drawing.Size(581, 150)
        Me.InventorySelectGrid.TabIndex = 31
        '
        'SAMS742CForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(605, 657)
        Me.Controls.Add(Me.InventorySelectGrid)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.cboEndDate)
        Me.Controls.Add(Me.cboStartDate)
        Me.Controls.Add(Me.lblRIS)
        Me.Controls.Add(Me.cboRIS)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.Inventory742CGrid)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnExit)
        Me.Name = "SAMS742CForm"
        Me.Text = "SAMS 742C Form"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents cboEndDate As LSCalendar.DateDropDown
    Friend WithEvents cboStartDate As LSCalendar.DateDropDown
    Friend WithEvents lblRIS As System.Windows.Forms.Label
    Friend WithEvents cboRIS As BriraRel.Combo
    Friend WithEvents btnPrint As Button
    Friend WithEvents btnLoad As Button
    Public WithEvents Inventory742CGrid As LSGrid.Grid
    Friend WithEvents btnRefresh As Button
    Friend WithEvents btnExit As Button
    Public WithEvents InventorySelectGrid As LSGrid.Grid
End Class
