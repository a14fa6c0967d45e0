<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AuditSelectForm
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
        Me.AuditedTablesGrid = New LSGrid.Grid()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.cboStartDate = New LSCalendar.DateDropDown()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.cboEndDate = New LSCalendar.DateDropDown()
        Me.btnShow = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'AuditedTablesGrid
        '
        Me.AuditedTablesGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AuditedTablesGrid.ApplicationName = ""
        Me.AuditedTablesGrid.DontShowMessage = False
        Me.AuditedTablesGrid.EntireGridLocked = False
        Me.AuditedTablesGrid.Errors = Nothing
        Me.AuditedTablesGrid.ForcedType = Nothing
        Me.AuditedTablesGrid.FormName = ""
        Me.AuditedTablesGrid.GridName = "Grid"
        Me.AuditedTablesGrid.MyCollection = Nothing
        Me.AuditedTablesGrid.Location = New System.Drawing.Point(8, 8)
        Me.AuditedTablesGrid.Name = "AuditedTablesGrid"
        Me.AuditedTablesGrid.Size = New System.Drawing.Size(404, 300)
        Me.AuditedTablesGrid.TabIndex = 0
        Me.AuditedTablesGrid.TabStop = False
        '
        'lblStartDate
        '
        Me.lblStartDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStartDate.Location = New System.Drawing.Point(8, 322)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(65, 16)
        Me.lblStartDate.TabIndex = 1
        Me.lblStartDate.Text = "Start Date"
        '
        'cboStartDate
        '
        Me.cboStartDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboStartDate.AllowNullEntry = False
        Me.cboStartDate.Location = New System.Drawing.Point(80, 320)
        Me.cboStartDate.Name = "cboStartDate"
        Me.cboStartDate.Size = New System.Drawing.Size(150, 20)
        Me.cboStartDate.TabIndex = 2
        '
        'lblEndDate
        '
        Me.lblEndDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblEndDate.Location = New System.Drawing.Point(8, 348)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(65, 16)
        Me.lblEndDate.TabIndex = 3
        Me.lblEndDate.Text = "End Date"
        '
        'cboEndDate
        '
        Me.cboEndDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboEndDate.AllowNullEntry = False
        Me.cboEndDate.Location = New System.Drawing.Point(80, 346)
        Me.cboEndDate.Name = "cboEndDate"
        Me.cboEndDate.Size = New System.Drawing.Size(150, 20)
        Me.cboEndDate.TabIndex = 4
        '
        'btnShow
        '
        Me.btnShow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnShow.Location = New System.Drawing.Point(8, 386)
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(110, 24)
        Me.btnShow.TabIndex = 5
        Me.btnShow.Text = "&Show Audit"
        Me.btnShow.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(340, 386)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 6
        Me.btnExit.Text = "E&xit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'AuditSelectForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 420)
        Me.Controls.Add(Me.AuditedTablesGrid)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.cboStartDate)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.cboEndDate)
        Me.Controls.Add(Me.btnShow)
        Me.Controls.Add(Me.btnExit)
        Me.Name = "AuditSelectForm"
        Me.Text = "Audit"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AuditedTablesGrid As LSGrid.Grid
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents cboStartDate As LSCalendar.DateDropDown
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents cboEndDate As LSCalendar.DateDropDown
    Friend WithEvents btnShow As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
End Class
