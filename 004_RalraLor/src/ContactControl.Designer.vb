<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ContactControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.lblCom = New System.Windows.Forms.Label()
        Me.lblFTS = New System.Windows.Forms.Label()
        Me.lblFax = New System.Windows.Forms.Label()
        Me.lblCommercialPhone = New System.Windows.Forms.Label()
        Me.lblFTSPhone = New System.Windows.Forms.Label()
        Me.lblFaxNumber = New System.Windows.Forms.Label()
        Me.lblJobTitle = New System.Windows.Forms.Label()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.lblSelectContact = New System.Windows.Forms.Label()
        Me.txtContact = New System.Windows.Forms.TextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboContact = New BriraRel.Combo()
        Me.SuspendLayout()
        '
        'lblCom
        '
        Me.lblCom.AutoSize = True
        Me.lblCom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCom.Location = New System.Drawing.Point(3, 34)
        Me.lblCom.Name = "lblCom"
        Me.lblCom.Size = New System.Drawing.Size(41, 13)
        Me.lblCom.TabIndex = 3
        Me.lblCom.Text = "Phone:"
        '
        'lblFTS
        '
        Me.lblFTS.AutoSize = True
        Me.lblFTS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFTS.Location = New System.Drawing.Point(14, 49)
        Me.lblFTS.Name = "lblFTS"
        Me.lblFTS.Size = New System.Drawing.Size(30, 13)
        Me.lblFTS.TabIndex = 7
        Me.lblFTS.Text = "FTS:"
        '
        'lblFax
        '
        Me.lblFax.AutoSize = True
        Me.lblFax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFax.Location = New System.Drawing.Point(17, 64)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(27, 13)
        Me.lblFax.TabIndex = 11
        Me.lblFax.Text = "Fax:"
        '
        'lblCommercialPhone
        '
        Me.lblCommercialPhone.AutoSize = True
        Me.lblCommercialPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommercialPhone.Location = New System.Drawing.Point(47, 34)
        Me.lblCommercialPhone.Name = "lblCommercialPhone"
        Me.lblCommercialPhone.Size = New System.Drawing.Size(44, 13)
        Me.lblCommercialPhone.TabIndex = 4
        Me.lblCommercialPhone.Text = "lblCom"
        '
        'lblFTSPhone
        '
        Me.lblFTSPhone.AutoSize = True
        Me.lblFTSPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFTSPhone.Location = New System.Drawing.Point(47, 49)
        Me.lblFTSPhone.Name = "lblFTSPhone"
        Me.lblFTSPhone.Size = New System.Drawing.Size(79, 13)
        Me.lblFTSPhone.TabIndex = 8
        Me.lblFTSPhone.Text = "lblFTSPhone"
        '
        'lblFaxNumber
        '
        Me.lblFaxNumber.AutoSize = True
        Me.lblFaxNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFaxNumber.Location = New System.Drawing.Point(47, 64)
        Me.lblFaxNumber.Name = "lblFaxNumber"
        Me.lblFaxNumber.Size = New System.Drawing.Size(40, 13)
        Me.lblFaxNumber.TabIndex = 12
        Me.lblFaxNumber.Text = "lblFax"
        '
        'lblJobTitle
        '
        Me.lblJobTitle.AutoSize = True
        Me.lblJobTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJobTitle.Location = New System.Drawing.Point(305, 34)
        Me.lblJobTitle.Name = "lblJobTitle"
        Me.lblJobTitle.Size = New System.Drawing.Size(65, 13)
        Me.lblJobTitle.TabIndex = 6
        Me.lblJobTitle.Text = "lblJobTitle"
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmail.Location = New System.Drawing.Point(305, 49)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(50, 13)
        Me.lblEmail.TabIndex = 10
        Me.lblEmail.Text = "lblEmail"
        '
        'lblSelectContact
        '
        Me.lblSelectContact.AutoSize = True
        Me.lblSelectContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectContact.Location = New System.Drawing.Point(55, 7)
        Me.lblSelectContact.Name = "lblSelectContact"
        Me.lblSelectContact.Size = New System.Drawing.Size(86, 13)
        Me.lblSelectContact.TabIndex = 0
        Me.lblSelectContact.Text = "Lookup Contact:"
        '
        'txtContact
        '
        Me.txtContact.Enabled = False
        Me.txtContact.Location = New System.Drawing.Point(145, 3)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(370, 20)
        Me.txtContact.TabIndex = 1
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(252, 34)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(50, 13)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.Text = "Job Title:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(264, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "E-mail:"
        '
        'cboContact
        '
        Me.cboContact.AddNullEntry = False
        Me.cboContact.ApplicationName = Nothing
        Me.cboContact.AutoComplete = True
        Me.cboContact.DataWidth = 32767
        Me.cboContact.DisplayedFields = Nothing
        Me.cboContact.DropDownWidth = 0
        Me.cboContact.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboContact.ForcedType = Nothing
        Me.cboContact.Location = New System.Drawing.Point(518, 3)
        Me.cboContact.MaxDropDownWidth = 0
        Me.cboContact.MaxLength = 32767
        Me.cboContact.MyCollection = Nothing
        Me.cboContact.Name = "cboContact"
        Me.cboContact.Size = New System.Drawing.Size(20, 21)
        Me.cboContact.SuppressSort = False
        Me.cboContact.TabIndex = 2
        '
        'ContactControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtContact)
        Me.Controls.Add(Me.lblSelectContact)
        Me.Controls.Add(Me.cboContact)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.lblJobTitle)
        Me.Controls.Add(Me.lblFaxNumber)
        Me.Controls.Add(Me.lblFTSPhone)
        Me.Controls.Add(Me.lblCommercialPhone)
        Me.Controls.Add(Me.lblFax)
        Me.Controls.Add(Me.lblFTS)
        Me.Controls.Add(Me.lblCom)
        Me.Name = "ContactControl"
        Me.Size = New System.Drawing.Size(593, 81)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCom As System.Windows.Forms.Label
    Friend WithEvents lblFTS As System.Windows.Forms.Label
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents lblCommercialPhone As System.Windows.Forms.Label
    Friend WithEvents lblFTSPhone As System.Windows.Forms.Label
    Friend WithEvents lblFaxNumber As System.Windows.Forms.Label
    Friend WithEvents lblJobTitle As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents cboContact As BriraRel.Combo
    Friend WithEvents lblSelectContact As System.Windows.Forms.Label
    Friend WithEvents txtContact As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
