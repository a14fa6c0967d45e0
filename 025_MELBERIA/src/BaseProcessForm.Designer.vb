<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaseProcessForm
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
        Me.btnChooseFile = New System.Windows.Forms.Button()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.txtStatus = New System.Windows.Forms.TextBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnProcess = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblWorkdate = New System.Windows.Forms.Label()
        Me.lblRunNumber = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.dlgFileOpen = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'btnChooseFile
        '
        Me.btnChooseFile.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnChooseFile.Location = New System.Drawing.Point(302, 290)
        Me.btnChooseFile.Name = "btnChooseFile"
        Me.btnChooseFile.Size = New System.Drawing.Size(80, 24)
        Me.btnChooseFile.TabIndex = 20
        Me.btnChooseFile.Text = "&Choose File"
        Me.btnChooseFile.UseVisualStyleBackColor = True
        '
        'txtFileName
        '
        Me.txtFileName.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.txtFileName.Enabled = False
        Me.txtFileName.Location = New System.Drawing.Point(126, 290)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(166, 20)
        Me.txtFileName.TabIndex = 19
        '
        'txtStatus
        '
        Me.txtStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtStatus.Location = New System.Drawing.Point(12, 72)
        Me.txtStatus.Multiline = True
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtStatus.Size = New System.Drawing.Size(468, 176)
        Me.txtStatus.TabIndex = 13
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnExit.Location = New System.Drawing.Point(302, 333)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(80, 24)
        Me.btnExit.TabIndex = 12
        Me.btnExit.Text = "E&xit"
        '
        'btnProcess
        '
        Me.btnProcess.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnProcess.Location = New System.Drawing.Point(126, 333)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(80, 24)
        Me.btnProcess.TabIndex = 11
        Me.btnProcess.Text = "&Process"
        '
        'Label2
        '
        Me.Label2.Enabled = False
        Me.Label2.Location = New System.Drawing.Point(22, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label2.Size = New System.Drawing.Size(61, 15)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Work Date"
        '
        'Label1
        '
        Me.Label1.Enabled = False
        Me.Label1.Location = New System.Drawing.Point(22, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label1.Size = New System.Drawing.Size(61, 15)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Run"
        '
        'lblWorkdate
        '
        Me.lblWorkdate.Enabled = False
        Me.lblWorkdate.Location = New System.Drawing.Point(102, 50)
        Me.lblWorkdate.Name = "lblWorkdate"
        Me.lblWorkdate.Size = New System.Drawing.Size(128, 15)
        Me.lblWorkdate.TabIndex = 17
        '
        'lblRunNumber
        '
        Me.lblRunNumber.Enabled = False
        Me.lblRunNumber.Location = New System.Drawing.Point(102, 28)
        Me.lblRunNumber.Name = "lblRunNumber"
        Me.lblRunNumber.Size = New System.Drawing.Size(88, 15)
        Me.lblRunNumber.TabIndex = 15
        Me.lblRunNumber.Text = "0"
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStatus.Enabled = False
        Me.lblStatus.Location = New System.Drawing.Point(12, 9)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(468, 16)
        Me.lblStatus.TabIndex = 18
        Me.lblStatus.Visible = False
        '
        'BaseProcessForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 373)
        Me.Controls.Add(Me.btnChooseFile)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.txtStatus)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnProcess)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblWorkdate)
        Me.Controls.Add(Me.lblRunNumber)
        Me.Controls.Add(Me.lblStatus)
        Me.Name = "BaseProcessForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnChooseFile As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnProcess As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dlgFileOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents txtFileName As System.Windows.Forms.TextBox
	Public WithEvents txtStatus As System.Windows.Forms.TextBox
	Public WithEvents lblWorkdate As System.Windows.Forms.Label
    Public WithEvents lblRunNumber As System.Windows.Forms.Label
    Public WithEvents lblStatus As System.Windows.Forms.Label

End Class
