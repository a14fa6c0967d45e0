<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PasteForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents rdoYes As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNo As System.Windows.Forms.RadioButton
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdPaste As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents BriraRel As BriraRel.Combo
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rdoYes = New System.Windows.Forms.RadioButton
        Me.rdoNo = New System.Windows.Forms.RadioButton
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdPaste = New System.Windows.Forms.Button
        Me.BriraRel = New BriraRel.Combo
        Me.LSDateDropDown = New LSCalendar.DateDropDown
        Me.SuspendLayout()
        '
        'rdoYes
        '
        Me.rdoYes.Location = New System.Drawing.Point(74, 6)
        Me.rdoYes.Name = "rdoYes"
        Me.rdoYes.Size = New System.Drawing.Size(48, 24)
        Me.rdoYes.TabIndex = 6
        Me.rdoYes.Text = "Yes"
        '
        'rdoNo
        '
        Me.rdoNo.Location = New System.Drawing.Point(138, 6)
        Me.rdoNo.Name = "rdoNo"
        Me.rdoNo.Size = New System.Drawing.Size(48, 24)
        Me.rdoNo.TabIndex = 7
        Me.rdoNo.Text = "No"
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(42, 7)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(181, 20)
        Me.txtValue.TabIndex = 5
        Me.txtValue.Text = ""
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(148, 39)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdPaste
        '
        Me.cmdPaste.Location = New System.Drawing.Point(44, 39)
        Me.cmdPaste.Name = "cmdPaste"
        Me.cmdPaste.TabIndex = 8
        Me.cmdPaste.Text = "&Paste"
        '
        'BriraRel
        '
        Me.BriraRel.AddNullEntry = False
        Me.BriraRel.ApplicationName = "LANMAS"
        Me.BriraRel.AutoComplete = True
        Me.BriraRel.DropDownWidth = 0
        Me.BriraRel.Location = New System.Drawing.Point(72, 8)
        Me.BriraRel.MyCollection = Nothing
        Me.BriraRel.Name = "BriraRel"
        Me.BriraRel.Size = New System.Drawing.Size(150, 20)
        Me.BriraRel.TabIndex = 10
        '
        'LSDateDropDown
        '
        Me.LSDateDropDown.DateFieldName = ""
        Me.LSDateDropDown.DateSelected = New Date(CType(0, Long))
        Me.LSDateDropDown.FutureAllowed = False
        Me.LSDateDropDown.Location = New System.Drawing.Point(104, 8)
        Me.LSDateDropDown.Name = "LSDateDropDown"
        Me.LSDateDropDown.Size = New System.Drawing.Size(100, 20)
        Me.LSDateDropDown.TabIndex = 11
        Me.LSDateDropDown.UserAction = LSCalendar.Calendar.DateUserActions.UserCanceled
        '
        'PasteForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(264, 69)
        Me.Controls.Add(Me.rdoYes)
        Me.Controls.Add(Me.rdoNo)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdPaste)
        Me.Controls.Add(Me.LSDateDropDown)
        Me.Controls.Add(Me.BriraRel)
        Me.Controls.Add(Me.txtValue)
        Me.Name = "PasteForm"
        Me.Text = "PasteForm"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LSDateDropDown As LSCalendar.DateDropDown
End Class
