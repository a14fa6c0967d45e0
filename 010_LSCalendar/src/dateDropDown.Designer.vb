Partial Class DateDropDown
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents c1DropDown As C1.Win.C1Input.C1DropDownControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.c1DropDown = New C1.Win.C1Input.C1DropDownControl()
        CType(Me.c1DropDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'c1DropDown
        '
        Me.c1DropDown.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.c1DropDown.Location = New System.Drawing.Point(0, 0)
        Me.c1DropDown.Name = "c1DropDown"
        Me.c1DropDown.TabIndex = 0
        Me.c1DropDown.Tag = Nothing
        Me.c1DropDown.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown
        '
        'DateDropDown
        '
        Me.Controls.Add(Me.c1DropDown)
        Me.Name = "DateDropDown"
        Me.Size = New System.Drawing.Size(200, 20)
        CType(Me.c1DropDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
