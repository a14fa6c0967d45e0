<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class LinkContactAddressForm
    Inherits MELBERIA.BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ctlContact = New RalraLor.ContactControl()
        Me.ctlAddress = New RalraLor.AddressControl()
        Me.grpContact = New System.Windows.Forms.GroupBox()
        Me.grpAddress = New System.Windows.Forms.GroupBox()
        Me.grpContact.SuspendLayout()
        Me.grpAddress.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grid
        '
        Me.Grid.Location = New System.Drawing.Point(5, 0)
        Me.Grid.Size = New System.Drawing.Size(732, 236)
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(661, 513)
        '
        'cmdUnDelete
        '
        Me.cmdUnDelete.Location = New System.Drawing.Point(169, 513)
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(87, 513)
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(251, 513)
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Location = New System.Drawing.Point(579, 513)
        '
        'cmdValidate
        '
        Me.cmdValidate.Location = New System.Drawing.Point(333, 513)
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(415, 513)
        '
        'cmdCopy
        '
        Me.cmdCopy.Location = New System.Drawing.Point(5, 513)
        '
        'cmdSaveValid
        '
        Me.cmdSaveValid.Location = New System.Drawing.Point(497, 513)
        '
        'ctlContact
        '
        Me.ctlContact.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ctlContact.Contact = Nothing
        Me.ctlContact.ContactKey = 0
        Me.ctlContact.Location = New System.Drawing.Point(32, 18)
        Me.ctlContact.Name = "ctlContact"
        Me.ctlContact.Size = New System.Drawing.Size(570, 85)
        Me.ctlContact.TabIndex = 9
        '
        'ctlAddress
        '
        Me.ctlAddress.Address = Nothing
        Me.ctlAddress.AddressKey = 0
        Me.ctlAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ctlAddress.Classified = False
        Me.ctlAddress.Location = New System.Drawing.Point(32, 22)
        Me.ctlAddress.Name = "ctlAddress"
        Me.ctlAddress.Size = New System.Drawing.Size(515, 113)
        Me.ctlAddress.TabIndex = 10
        '
        'grpContact
        '
        Me.grpContact.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpContact.Controls.Add(Me.ctlContact)
        Me.grpContact.Location = New System.Drawing.Point(5, 242)
        Me.grpContact.Name = "grpContact"
        Me.grpContact.Size = New System.Drawing.Size(732, 113)
        Me.grpContact.TabIndex = 11
        Me.grpContact.TabStop = False
        Me.grpContact.Text = "Contact"
        '
        'grpAddress
        '
        Me.grpAddress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpAddress.Controls.Add(Me.ctlAddress)
        Me.grpAddress.Location = New System.Drawing.Point(5, 358)
        Me.grpAddress.Name = "grpAddress"
        Me.grpAddress.Size = New System.Drawing.Size(732, 146)
        Me.grpAddress.TabIndex = 12
        Me.grpAddress.TabStop = False
        Me.grpAddress.Text = "Address"
        '
        'LinkContactAddressForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(741, 545)
        Me.Controls.Add(Me.grpAddress)
        Me.Controls.Add(Me.grpContact)
        Me.Name = "LinkContactAddressForm"
        Me.ShowInTaskbar = False
        Me.Controls.SetChildIndex(Me.grpContact, 0)
        Me.Controls.SetChildIndex(Me.grpAddress, 0)
        Me.Controls.SetChildIndex(Me.cmdCopy, 0)
        Me.Controls.SetChildIndex(Me.cmdSaveValid, 0)
        Me.Controls.SetChildIndex(Me.cmdSave, 0)
        Me.Controls.SetChildIndex(Me.cmdValidate, 0)
        Me.Controls.SetChildIndex(Me.cmdRefresh, 0)
        Me.Controls.SetChildIndex(Me.cmdAdd, 0)
        Me.Controls.SetChildIndex(Me.cmdDelete, 0)
        Me.Controls.SetChildIndex(Me.cmdUnDelete, 0)
        Me.Controls.SetChildIndex(Me.cmdExit, 0)
        Me.Controls.SetChildIndex(Me.Grid, 0)
        Me.grpContact.ResumeLayout(False)
        Me.grpAddress.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ctlContact As RalraLor.ContactControl
    Friend WithEvents ctlAddress As RalraLor.AddressControl
    Friend WithEvents grpContact As System.Windows.Forms.GroupBox
    Friend WithEvents grpAddress As System.Windows.Forms.GroupBox
End Class
