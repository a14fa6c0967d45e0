<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddressControl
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
        Me.lblStreetAddress = New System.Windows.Forms.Label()
        Me.lblCityStateZip = New System.Windows.Forms.Label()
        Me.lblUnclassified = New System.Windows.Forms.Label()
        Me.txtUnclassifiedEnvelope = New System.Windows.Forms.TextBox()
        Me.lblSelectAddr = New System.Windows.Forms.Label()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.lblCityState = New System.Windows.Forms.Label()
        Me.cboAddress = New BriraRel.Combo()
        Me.txtAddress = New System.Windows.Forms.TextBox()
        Me.lblOuter = New System.Windows.Forms.Label()
        Me.txtOuterEnvelope = New System.Windows.Forms.TextBox()
        Me.txtInnerEnvelope = New System.Windows.Forms.TextBox()
        Me.lblInner = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblStreetAddress
        '
        Me.lblStreetAddress.AutoSize = True
        Me.lblStreetAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStreetAddress.Location = New System.Drawing.Point(104, 41)
        Me.lblStreetAddress.Name = "lblStreetAddress"
        Me.lblStreetAddress.Size = New System.Drawing.Size(99, 13)
        Me.lblStreetAddress.TabIndex = 4
        Me.lblStreetAddress.Text = "lblStreetAddress"
        '
        'lblCityStateZip
        '
        Me.lblCityStateZip.AutoSize = True
        Me.lblCityStateZip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCityStateZip.Location = New System.Drawing.Point(104, 59)
        Me.lblCityStateZip.Name = "lblCityStateZip"
        Me.lblCityStateZip.Size = New System.Drawing.Size(89, 13)
        Me.lblCityStateZip.TabIndex = 6
        Me.lblCityStateZip.Text = "lblCityStateZip"
        '
        'lblUnclassified
        '
        Me.lblUnclassified.AutoSize = True
        Me.lblUnclassified.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUnclassified.Location = New System.Drawing.Point(5, 88)
        Me.lblUnclassified.Name = "lblUnclassified"
        Me.lblUnclassified.Size = New System.Drawing.Size(96, 13)
        Me.lblUnclassified.TabIndex = 7
        Me.lblUnclassified.Text = "Unclass Envelope:"
        Me.lblUnclassified.Visible = False
        '
        'txtUnclassifiedEnvelope
        '
        Me.txtUnclassifiedEnvelope.BackColor = System.Drawing.SystemColors.Control
        Me.txtUnclassifiedEnvelope.Enabled = False
        Me.txtUnclassifiedEnvelope.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnclassifiedEnvelope.Location = New System.Drawing.Point(105, 77)
        Me.txtUnclassifiedEnvelope.Multiline = True
        Me.txtUnclassifiedEnvelope.Name = "txtUnclassifiedEnvelope"
        Me.txtUnclassifiedEnvelope.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtUnclassifiedEnvelope.Size = New System.Drawing.Size(352, 34)
        Me.txtUnclassifiedEnvelope.TabIndex = 8
        Me.txtUnclassifiedEnvelope.Visible = False
        '
        'lblSelectAddr
        '
        Me.lblSelectAddr.AutoSize = True
        Me.lblSelectAddr.Location = New System.Drawing.Point(17, 7)
        Me.lblSelectAddr.Name = "lblSelectAddr"
        Me.lblSelectAddr.Size = New System.Drawing.Size(87, 13)
        Me.lblSelectAddr.TabIndex = 0
        Me.lblSelectAddr.Text = "Lookup Address:"
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.Location = New System.Drawing.Point(53, 41)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(48, 13)
        Me.lblAddress.TabIndex = 3
        Me.lblAddress.Text = "Address:"
        '
        'lblCityState
        '
        Me.lblCityState.AutoSize = True
        Me.lblCityState.Location = New System.Drawing.Point(22, 59)
        Me.lblCityState.Name = "lblCityState"
        Me.lblCityState.Size = New System.Drawing.Size(79, 13)
        Me.lblCityState.TabIndex = 5
        Me.lblCityState.Text = "City, State & Zip:"
        '
        'cboAddress
        '
        Me.cboAddress.AddNullEntry = False
        Me.cboAddress.ApplicationName = Nothing
        Me.cboAddress.AutoComplete = True
        Me.cboAddress.DataWidth = 32767
        Me.cboAddress.DisplayedFields = Nothing
        Me.cboAddress.DropDownWidth = 0
        Me.cboAddress.ForcedType = Nothing
        Me.cboAddress.Location = New System.Drawing.Point(434, 3)
        Me.cboAddress.MaxDropDownWidth = 0
        Me.cboAddress.MaxLength = 32767
        Me.cboAddress.MyCollection = Nothing
        Me.cboAddress.Name = "cboAddress"
        Me.cboAddress.Size = New System.Drawing.Size(21, 21)
        Me.cboAddress.SuppressSort = False
        Me.cboAddress.TabIndex = 2
        '
        'txtAddress
        '
        Me.txtAddress.Enabled = False
        Me.txtAddress.Location = New System.Drawing.Point(103, 3)
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(330, 20)
        Me.txtAddress.TabIndex = 1
        '
        'lblOuter
        '
        Me.lblOuter.AutoSize = True
        Me.lblOuter.Location = New System.Drawing.Point(17, 88)
        Me.lblOuter.Name = "lblOuter"
        Me.lblOuter.Size = New System.Drawing.Size(84, 13)
        Me.lblOuter.TabIndex = 9
        Me.lblOuter.Text = "Outer Envelope:"
        Me.lblOuter.Visible = False
        '
        'txtOuterEnvelope
        '
        Me.txtOuterEnvelope.BackColor = System.Drawing.SystemColors.Control
        Me.txtOuterEnvelope.Enabled = False
        Me.txtOuterEnvelope.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOuterEnvelope.Location = New System.Drawing.Point(105, 77)
        Me.txtOuterEnvelope.Multiline = True
        Me.txtOuterEnvelope.Name = "txtOuterEnvelope"
        Me.txtOuterEnvelope.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOuterEnvelope.Size = New System.Drawing.Size(352, 34)
        Me.txtOuterEnvelope.TabIndex = 10
        Me.txtOuterEnvelope.Visible = False
        '
        'txtInnerEnvelope
        '
        Me.txtInnerEnvelope.BackColor = System.Drawing.SystemColors.Control
        Me.txtInnerEnvelope.Enabled = False
        Me.txtInnerEnvelope.Location = New System.Drawing.Point(105, 116)
        Me.txtInnerEnvelope.Multiline = True
        Me.txtInnerEnvelope.Name = "txtInnerEnvelope"
        Me.txtInnerEnvelope.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInnerEnvelope.Size = New System.Drawing.Size(352, 34)
        Me.txtInnerEnvelope.TabIndex = 11
        Me.txtInnerEnvelope.Visible = False
        '
        'lblInner
        '
        Me.lblInner.AutoSize = True
        Me.lblInner.Location = New System.Drawing.Point(19, 127)
        Me.lblInner.Name = "lblInner"
        Me.lblInner.Size = New System.Drawing.Size(82, 13)
        Me.lblInner.TabIndex = 12
        Me.lblInner.Text = "Inner Envelope:"
        Me.lblInner.Visible = False
        '
        'AddressControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblInner)
        Me.Controls.Add(Me.txtInnerEnvelope)
        Me.Controls.Add(Me.txtOuterEnvelope)
        Me.Controls.Add(Me.lblOuter)
        Me.Controls.Add(Me.txtAddress)
        Me.Controls.Add(Me.lblCityState)
        Me.Controls.Add(Me.lblAddress)
        Me.Controls.Add(Me.lblSelectAddr)
        Me.Controls.Add(Me.cboAddress)
        Me.Controls.Add(Me.txtUnclassifiedEnvelope)
        Me.Controls.Add(Me.lblUnclassified)
        Me.Controls.Add(Me.lblCityStateZip)
        Me.Controls.Add(Me.lblStreetAddress)
        Me.Name = "AddressControl"
        Me.Size = New System.Drawing.Size(472, 156)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblStreetAddress As System.Windows.Forms.Label
    Friend WithEvents lblCityStateZip As System.Windows.Forms.Label
    Friend WithEvents lblUnclassified As System.Windows.Forms.Label
    Friend WithEvents txtUnclassifiedEnvelope As System.Windows.Forms.TextBox
    Friend WithEvents cboAddress As BriraRel.Combo
    Friend WithEvents lblSelectAddr As System.Windows.Forms.Label
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents lblCityState As System.Windows.Forms.Label
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblOuter As System.Windows.Forms.Label
    Friend WithEvents txtOuterEnvelope As System.Windows.Forms.TextBox
    Friend WithEvents txtInnerEnvelope As System.Windows.Forms.TextBox
    Friend WithEvents lblInner As System.Windows.Forms.Label

End Class
