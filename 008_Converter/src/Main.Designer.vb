<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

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
        Me.btnProcessXac = New System.Windows.Forms.Button
        Me.dlgFileOpen = New System.Windows.Forms.OpenFileDialog
        Me.btnProcessInventory = New System.Windows.Forms.Button
        Me.btnProcessMaterialBalance = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.grpFileType = New System.Windows.Forms.GroupBox
        Me.rdb80ColVersion1 = New System.Windows.Forms.RadioButton
        Me.rdb80ColVersion2 = New System.Windows.Forms.RadioButton
        Me.rdbXMLVersion1 = New System.Windows.Forms.RadioButton
        Me.grpFileType.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnProcessXac
        '
        Me.btnProcessXac.Location = New System.Drawing.Point(29, 133)
        Me.btnProcessXac.Name = "btnProcessXac"
        Me.btnProcessXac.Size = New System.Drawing.Size(175, 23)
        Me.btnProcessXac.TabIndex = 1
        Me.btnProcessXac.Text = "Process &Transaction Data"
        '
        'btnProcessInventory
        '
        Me.btnProcessInventory.Location = New System.Drawing.Point(29, 166)
        Me.btnProcessInventory.Name = "btnProcessInventory"
        Me.btnProcessInventory.Size = New System.Drawing.Size(175, 23)
        Me.btnProcessInventory.TabIndex = 2
        Me.btnProcessInventory.Text = "Process &Inventory Data"
        '
        'btnProcessMaterialBalance
        '
        Me.btnProcessMaterialBalance.Location = New System.Drawing.Point(29, 199)
        Me.btnProcessMaterialBalance.Name = "btnProcessMaterialBalance"
        Me.btnProcessMaterialBalance.Size = New System.Drawing.Size(175, 23)
        Me.btnProcessMaterialBalance.TabIndex = 3
        Me.btnProcessMaterialBalance.Text = "Process &Material Balance Data"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(78, 239)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'grpFileType
        '
        Me.grpFileType.Controls.Add(Me.rdbXMLVersion1)
        Me.grpFileType.Controls.Add(Me.rdb80ColVersion2)
        Me.grpFileType.Controls.Add(Me.rdb80ColVersion1)
        Me.grpFileType.Location = New System.Drawing.Point(16, 12)
        Me.grpFileType.Name = "grpFileType"
        Me.grpFileType.Size = New System.Drawing.Size(200, 100)
        Me.grpFileType.TabIndex = 0
        Me.grpFileType.TabStop = False
        Me.grpFileType.Text = "Select Type of File to Convert"
        '
        'rdb80ColVersion1
        '
        Me.rdb80ColVersion1.AutoSize = True
        Me.rdb80ColVersion1.Location = New System.Drawing.Point(37, 20)
        Me.rdb80ColVersion1.Name = "rdb80ColVersion1"
        Me.rdb80ColVersion1.Size = New System.Drawing.Size(127, 17)
        Me.rdb80ColVersion1.TabIndex = 0
        Me.rdb80ColVersion1.TabStop = True
        Me.rdb80ColVersion1.Text = "80-column - Version 1"
        Me.rdb80ColVersion1.UseVisualStyleBackColor = True
        '
        'rdb80ColVersion2
        '
        Me.rdb80ColVersion2.AutoSize = True
        Me.rdb80ColVersion2.Location = New System.Drawing.Point(37, 45)
        Me.rdb80ColVersion2.Name = "rdb80ColVersion2"
        Me.rdb80ColVersion2.Size = New System.Drawing.Size(127, 17)
        Me.rdb80ColVersion2.TabIndex = 1
        Me.rdb80ColVersion2.TabStop = True
        Me.rdb80ColVersion2.Text = "80-column - Version 2"
        Me.rdb80ColVersion2.UseVisualStyleBackColor = True
        '
        'rdbXMLVersion1
        '
        Me.rdbXMLVersion1.AutoSize = True
        Me.rdbXMLVersion1.Location = New System.Drawing.Point(37, 70)
        Me.rdbXMLVersion1.Name = "rdbXMLVersion1"
        Me.rdbXMLVersion1.Size = New System.Drawing.Size(100, 17)
        Me.rdbXMLVersion1.TabIndex = 2
        Me.rdbXMLVersion1.TabStop = True
        Me.rdbXMLVersion1.Text = "XML - Version 1"
        Me.rdbXMLVersion1.UseVisualStyleBackColor = True
        '
        'Main
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(232, 279)
        Me.Controls.Add(Me.grpFileType)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnProcessMaterialBalance)
        Me.Controls.Add(Me.btnProcessInventory)
        Me.Controls.Add(Me.btnProcessXac)
        Me.Name = "Main"
        Me.Text = "MELBERIA File Converter"
        Me.grpFileType.ResumeLayout(False)
        Me.grpFileType.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dlgFileOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnProcessXac As System.Windows.Forms.Button
    Friend WithEvents btnProcessMaterialBalance As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents grpFileType As System.Windows.Forms.GroupBox
    Friend WithEvents rdbXMLVersion1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdb80ColVersion2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdb80ColVersion1 As System.Windows.Forms.RadioButton
    Friend WithEvents btnProcessInventory As System.Windows.Forms.Button

End Class
