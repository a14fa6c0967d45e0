<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SAMS742Form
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
        Me.MaterialBalance742Grid = New LSGrid.Grid()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.MaterialBalanceIsotopeGrid = New LSGrid.Grid()
        Me.cboRIS = New BriraRel.Combo()
        Me.cboStartDate = New LSCalendar.DateDropDown()
        Me.cboEndDate = New LSCalendar.DateDropDown()
        Me.lblRIS = New System.Windows.Forms.Label()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'MaterialBalance742Grid
        '
        Me.MaterialBalance742Grid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MaterialBalance742Grid.ApplicationName = ""
        Me.MaterialBalance742Grid.DontShowMessage = False
        Me.MaterialBalance742Grid.EntireGridLocked = False
        Me.MaterialBalance742Grid.Errors = Nothing
        Me.MaterialBalance742Grid.ForcedType = Nothing
        Me.MaterialBalance742Grid.FormName = "MaterialBalanceReportDate"
        Me.MaterialBalance742Grid.GridName = "MaterialBalanceReportDate"
        Me.MaterialBalance742Grid.Location = New System.Drawing.Point(12, 98)
        Me.MaterialBalance742Grid.MyCollection = Nothing
        Me.MaterialBalance742Grid.Name = "MaterialBalance742Grid"
        Me.MaterialBalance742Grid.Size = New System.Drawing.Size(581, 330)
        Me.MaterialBalance742Grid.TabIndex = 21
        Me.MaterialBalance742Grid.TabStop = False
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnPrint.Location = New System.Drawing.Point(209, 622)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 33
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnLoad.Location = New System.Drawing.Point(92, 621)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(72, 24)
        Me.btnLoad.TabIndex = 32
        Me.btnLoad.Text = "Load"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(329, 621)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(72, 24)
        Me.btnRefresh.TabIndex = 34
        Me.btnRefresh.Text = "&Refresh"
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(446, 621)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 35
        Me.btnExit.Text = "E&xit"
        '
        'MaterialBalanceIsotopeGrid
        '
        Me.MaterialBalanceIsotopeGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.MaterialBalanceIsotopeGrid.ApplicationName = ""
        Me.MaterialBalanceIsotopeGrid.DontShowMessage = False
        Me.MaterialBalanceIsotopeGrid.EntireGridLocked = False
        Me.MaterialBalanceIsotopeGrid.Errors = Nothing
        Me.MaterialBalanceIsotopeGrid.ForcedType = Nothing
        Me.MaterialBalanceIsotopeGrid.FormName = "MaterialBalanceIsotope"
        Me.MaterialBalanceIsotopeGrid.GridName = "MaterialBalanceIsotope"
        Me.MaterialBalanceIsotopeGrid.Location = New System.Drawing.Point(12, 437)
        Me.MaterialBalanceIsotopeGrid.MyCollection = Nothing
        Me.MaterialBalanceIsotopeGrid.Name = "MaterialBalanceIsotopeGrid"
        Me.MaterialBalanceIsotopeGrid.Size = New System.Drawing.Size(581, 161)
        Me.MaterialBalanceIsotopeGrid.TabIndex = 36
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
        Me.cboRIS.Location = New System.Drawing.Point(246, 12)
        Me.cboRIS.MaxDropDownWidth = 0
        Me.cboRIS.MaxLength = 32767
        Me.cboRIS.MyCollection = Nothing
        Me.cboRIS.Name = "cboRIS"
        Me.cboRIS.Size = New System.Drawing.Size(163, 21)
        Me.cboRIS.SuppressSort = False
        Me.cboRIS.TabIndex = 37
        '
        'cboStartDate
        '
        Me.cboStartDate.AllowNullEntry = False
        Me.cboStartDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cboStartDate.DateFieldName = Nothing
        Me.cboStartDate.DateSelected = New Date(CType(0, Long))
        Me.cboStartDate.FutureAllowed = False
        Me.cboStartDate.Location = New System.Drawing.Point(246, 37)
        Me.cboStartDate.Name = "cboStartDate"
        Me.cboStartDate.Size = New System.Drawing.Size(163, 20)
        Me.cboStartDate.TabIndex = 38
        Me.cboStartDate.UserAction = LSCalendar.Calendar.DateUserActions.None
        '
        'cboEndDate
        '
        Me.cboEndDate.AllowNullEntry = False
        Me.cboEndDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.cboEndDate.DateFieldName = Nothing
        Me.cboEndDate.DateSelected = New Date(CType(0, Long))
        Me.cboEndDate.FutureAllowed = False
        Me.cboEndDate.Location = New System.Drawing.Point(246, 61)
        Me.cboEndDate.Name = "cboEndDate"
        Me.cboEndDate.Size = New System.Drawing.Size(163, 20)
        Me.cboEndDate.TabIndex = 39
        Me.cboEndDate.UserAction = LSCalendar.Calendar.DateUserActions.None
        '
        'lblRIS
        '
        Me.lblRIS.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblRIS.AutoSize = True
        Me.lblRIS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRIS.Location = New System.Drawing.Point(215, 20)
        Me.lblRIS.Name = "lblRIS"
        Me.lblRIS.Size = New System.Drawing.Size(25, 13)
        Me.lblRIS.TabIndex = 40
        Me.lblRIS.Text = "RIS"
        '
        'lblEndDate
        '
        Me.lblEndDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndDate.Location = New System.Drawing.Point(188, 68)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(52, 13)
        Me.lblEndDate.TabIndex = 41
        Me.lblEndDate.Text = "End Date"
        '
        'lblStartDate
        '
        Me.lblStartDate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartDate.Location = New System.Drawing.Point(185, 44)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(55, 13)
        Me.lblStartDate.TabIndex = 42
        Me.lblStartDate.Text = "Start Date"
        '
        'SAMS742Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(605, 657)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.lblRIS)
        Me.Controls.Add(Me.cboEndDate)
        Me.Controls.Add(Me.cboStartDate)
        Me.Controls.Add(Me.cboRIS)
        Me.Controls.Add(Me.MaterialBalanceIsotopeGrid)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.MaterialBalance742Grid)
        Me.Name = "SAMS742Form"
        Me.Text = "SAMS742Form"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents MaterialBalance742Grid As LSGrid.Grid
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents MaterialBalanceIsotopeGrid As LSGrid.Grid
    Friend WithEvents cboRIS As BriraRel.Combo
    Friend WithEvents cboStartDate As LSCalendar.DateDropDown
    Friend WithEvents cboEndDate As LSCalendar.DateDropDown
    Friend WithEvents lblRIS As System.Windows.Forms.Label
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
End Class
