<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ActivityPortalForm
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
        Me.lblUser = New System.Windows.Forms.Label()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.tabActivity = New System.Windows.Forms.TabControl()
        Me.tpActions = New System.Windows.Forms.TabPage()
        Me.dgvActions = New System.Windows.Forms.DataGridView()
        Me.tpLocks = New System.Windows.Forms.TabPage()
        Me.dgvLocks = New System.Windows.Forms.DataGridView()
        Me.tabActivity.SuspendLayout()
        Me.tpActions.SuspendLayout()
        Me.tpLocks.SuspendLayout()
        CType(Me.dgvActions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvLocks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(8, 11)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Text = "User"
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(42, 8)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(120, 20)
        Me.txtUser.TabIndex = 1
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(175, 11)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Text = "From"
        '
        'dtpFrom
        '
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFrom.Location = New System.Drawing.Point(210, 8)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(95, 20)
        Me.dtpFrom.TabIndex = 2
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(315, 11)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Text = "To"
        '
        'dtpTo
        '
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpTo.Location = New System.Drawing.Point(338, 8)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(95, 20)
        Me.dtpTo.TabIndex = 3
        '
        'btnLoad
        '
        Me.btnLoad.Location = New System.Drawing.Point(445, 6)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(75, 23)
        Me.btnLoad.TabIndex = 4
        Me.btnLoad.Text = "Load"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(800, 6)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'tabActivity
        '
        Me.tabActivity.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabActivity.Controls.Add(Me.tpActions)
        Me.tabActivity.Controls.Add(Me.tpLocks)
        Me.tabActivity.Location = New System.Drawing.Point(8, 36)
        Me.tabActivity.Name = "tabActivity"
        Me.tabActivity.Size = New System.Drawing.Size(868, 516)
        Me.tabActivity.TabIndex = 6
        '
        'tpActions
        '
        Me.tpActions.Controls.Add(Me.dgvActions)
        Me.tpActions.Name = "tpActions"
        Me.tpActions.Text = "User Actions"
        Me.tpActions.UseVisualStyleBackColor = True
        '
        'dgvActions
        '
        Me.dgvActions.AllowUserToAddRows = False
        Me.dgvActions.AllowUserToDeleteRows = False
        Me.dgvActions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvActions.Name = "dgvActions"
        Me.dgvActions.ReadOnly = True
        '
        'tpLocks
        '
        Me.tpLocks.Controls.Add(Me.dgvLocks)
        Me.tpLocks.Name = "tpLocks"
        Me.tpLocks.Text = "Running Processes"
        Me.tpLocks.UseVisualStyleBackColor = True
        '
        'dgvLocks
        '
        Me.dgvLocks.AllowUserToAddRows = False
        Me.dgvLocks.AllowUserToDeleteRows = False
        Me.dgvLocks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvLocks.Name = "dgvLocks"
        Me.dgvLocks.ReadOnly = True
        '
        'ActivityPortalForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 560)
        Me.Controls.Add(Me.tabActivity)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.dtpTo)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.dtpFrom)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.lblUser)
        Me.MinimumSize = New System.Drawing.Size(640, 300)
        Me.Name = "ActivityPortalForm"
        Me.Text = "Activity Portal"
        Me.tabActivity.ResumeLayout(False)
        Me.tpActions.ResumeLayout(False)
        Me.tpLocks.ResumeLayout(False)
        CType(Me.dgvActions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvLocks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents dtpFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents dtpTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents tabActivity As System.Windows.Forms.TabControl
    Friend WithEvents tpActions As System.Windows.Forms.TabPage
    Friend WithEvents dgvActions As System.Windows.Forms.DataGridView
    Friend WithEvents tpLocks As System.Windows.Forms.TabPage
    Friend WithEvents dgvLocks As System.Windows.Forms.DataGridView
End Class
