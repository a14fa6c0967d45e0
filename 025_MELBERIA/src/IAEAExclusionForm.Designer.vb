<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IAEAExclusionForm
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
        Me.lblIAEAType = New System.Windows.Forms.Label()
        Me.cbo_IAEAType = New System.Windows.Forms.ComboBox()
        Me.lblShipper = New System.Windows.Forms.Label()
        Me.CboShipper = New System.Windows.Forms.ComboBox()
        Me.lblReceiver = New System.Windows.Forms.Label()
        Me.cboReceiver = New System.Windows.Forms.ComboBox()
        Me.lblTransfer = New System.Windows.Forms.Label()
        Me.cboTransfer = New System.Windows.Forms.ComboBox()
        Me.grdIAEAExclusion = New LSGrid.Grid()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnFindData = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblIAEAType
        '
        Me.lblIAEAType.AutoSize = True
        Me.lblIAEAType.Location = New System.Drawing.Point(12, 9)
        Me.lblIAEAType.Name = "lblIAEAType"
        Me.lblIAEAType.Size = New System.Drawing.Size(93, 13)
        Me.lblIAEAType.TabIndex = 0
        Me.lblIAEAType.Text = "IAEA Report Type"
        '
        'cbo_IAEAType
        '
        Me.cbo_IAEAType.FormattingEnabled = True
        Me.cbo_IAEAType.Location = New System.Drawing.Point(111, 6)
        Me.cbo_IAEAType.Name = "cbo_IAEAType"
        Me.cbo_IAEAType.Size = New System.Drawing.Size(73, 21)
        Me.cbo_IAEAType.TabIndex = 1
        '
        'lblShipper
        '
        Me.lblShipper.AutoSize = True
        Me.lblShipper.Location = New System.Drawing.Point(12, 36)
        Me.lblShipper.Name = "lblShipper"
        Me.lblShipper.Size = New System.Drawing.Size(64, 13)
        Me.lblShipper.TabIndex = 2
        Me.lblShipper.Text = "Shipper RIS"
        '
        'CboShipper
        '
        Me.CboShipper.FormattingEnabled = True
        Me.CboShipper.Location = New System.Drawing.Point(111, 33)
        Me.CboShipper.Name = "CboShipper"
        Me.CboShipper.Size = New System.Drawing.Size(73, 21)
        Me.CboShipper.TabIndex = 3
        '
        'lblReceiver
        '
        Me.lblReceiver.AutoSize = True
        Me.lblReceiver.Location = New System.Drawing.Point(190, 36)
        Me.lblReceiver.Name = "lblReceiver"
        Me.lblReceiver.Size = New System.Drawing.Size(71, 13)
        Me.lblReceiver.TabIndex = 4
        Me.lblReceiver.Text = "Receiver RIS"
        '
        'cboReceiver
        '
        Me.cboReceiver.FormattingEnabled = True
        Me.cboReceiver.Location = New System.Drawing.Point(267, 33)
        Me.cboReceiver.Name = "cboReceiver"
        Me.cboReceiver.Size = New System.Drawing.Size(73, 21)
        Me.cboReceiver.TabIndex = 5
        '
        'lblTransfer
        '
        Me.lblTransfer.AutoSize = True
        Me.lblTransfer.Location = New System.Drawing.Point(346, 36)
        Me.lblTransfer.Name = "lblTransfer"
        Me.lblTransfer.Size = New System.Drawing.Size(86, 13)
        Me.lblTransfer.TabIndex = 6
        Me.lblTransfer.Text = "Transfer Number"
        '
        'cboTransfer
        '
        Me.cboTransfer.FormattingEnabled = True
        Me.cboTransfer.Location = New System.Drawing.Point(438, 33)
        Me.cboTransfer.Name = "cboTransfer"
        Me.cboTransfer.Size = New System.Drawing.Size(101, 21)
        Me.cboTransfer.TabIndex = 7
        '
        'grdIAEAExclusion
        '
        Me.grdIAEAExclusion.ApplicationName = ""
        Me.grdIAEAExclusion.DontShowMessage = False
        Me.grdIAEAExclusion.EntireGridLocked = False
        Me.grdIAEAExclusion.Errors = Nothing
        Me.grdIAEAExclusion.ForcedType = Nothing
        Me.grdIAEAExclusion.FormName = ""
        Me.grdIAEAExclusion.GridName = "Grid"
        Me.grdIAEAExclusion.Location = New System.Drawing.Point(12, 60)
        Me.grdIAEAExclusion.MaximumSize = New System.Drawing.Size(3000, 255)
        Me.grdIAEAExclusion.MinimumSize = New System.Drawing.Size(543, 255)
        Me.grdIAEAExclusion.MyCollection = Nothing
        Me.grdIAEAExclusion.Name = "grdIAEAExclusion"
        Me.grdIAEAExclusion.Size = New System.Drawing.Size(543, 255)
        Me.grdIAEAExclusion.TabIndex = 8
        '
        'btnLoad
        '
        Me.btnLoad.Location = New System.Drawing.Point(171, 325)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(75, 23)
        Me.btnLoad.TabIndex = 9
        Me.btnLoad.Text = "Load Data"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(333, 325)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 10
        Me.btnSave.Text = "Save "
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnFindData
        '
        Me.btnFindData.Location = New System.Drawing.Point(90, 325)
        Me.btnFindData.Name = "btnFindData"
        Me.btnFindData.Size = New System.Drawing.Size(75, 23)
        Me.btnFindData.TabIndex = 11
        Me.btnFindData.Text = "Find Data"
        Me.btnFindData.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(414, 325)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 12
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(252, 325)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 13
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'IAEAExclusionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(567, 356)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnFindData)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.grdIAEAExclusion)
        Me.Controls.Add(Me.cboTransfer)
        Me.Controls.Add(Me.lblTransfer)
        Me.Controls.Add(Me.cboReceiver)
        Me.Controls.Add(Me.lblReceiver)
        Me.Controls.Add(Me.CboShipper)
        Me.Controls.Add(Me.lblShipper)
        Me.Controls.Add(Me.cbo_IAEAType)
        Me.Controls.Add(Me.lblIAEAType)
        Me.MaximumSize = New System.Drawing.Size(3000, 383)
        Me.MinimumSize = New System.Drawing.Size(575, 383)
        Me.Name = "IAEAExclusionForm"
        Me.Text = "IAEAExclusionForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblIAEAType As System.Windows.Forms.Label
    Friend WithEvents cbo_IAEAType As System.Windows.Forms.ComboBox
    Friend WithEvents lblShipper As System.Windows.Forms.Label
    Friend WithEvents CboShipper As System.Windows.Forms.ComboBox
    Friend WithEvents lblReceiver As System.Windows.Forms.Label
    Friend WithEvents cboReceiver As System.Windows.Forms.ComboBox
    Friend WithEvents lblTransfer As System.Windows.Forms.Label
    Friend WithEvents cboTransfer As System.Windows.Forms.ComboBox
    Friend WithEvents grdIAEAExclusion As LSGrid.Grid
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Public Sub New()
        MyBase.New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Friend WithEvents btnFindData As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
End Class
