<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class FormParentChildren
    Inherits BaseForm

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
        Me.Child1Grid = New LSGrid.Grid()
        Me.Child2Grid = New LSGrid.Grid()
        Me.cmdAddChild1 = New System.Windows.Forms.Button()
        Me.cmdDeleteChild1 = New System.Windows.Forms.Button()
        Me.cmdUnDeleteChild1 = New System.Windows.Forms.Button()
        Me.cmdAddChild2 = New System.Windows.Forms.Button()
        Me.cmdDeleteChild2 = New System.Windows.Forms.Button()
        Me.cmdUnDeleteChild2 = New System.Windows.Forms.Button()
        Me.cmdCopyChild1 = New System.Windows.Forms.Button()
        Me.cmdCopyChild2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Grid
        '
        Me.Grid.Location = New System.Drawing.Point(6, 5)
        Me.Grid.Size = New System.Drawing.Size(758, 197)
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(686, 451)
        '
        'cmdUnDelete
        '
        Me.cmdUnDelete.Location = New System.Drawing.Point(176, 451)
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(91, 451)
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(261, 451)
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Location = New System.Drawing.Point(601, 451)
        '
        'cmdValidate
        '
        Me.cmdValidate.Location = New System.Drawing.Point(346, 451)
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(431, 451)
        '
        'cmdCopy
        '
        Me.cmdCopy.Location = New System.Drawing.Point(6, 451)
        '
        'cmdSaveValid
        '
        Me.cmdSaveValid.Location = New System.Drawing.Point(516, 451)
        '
        'Child1Grid
        '
        Me.Child1Grid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Child1Grid.ApplicationName = ""
        Me.Child1Grid.DontShowMessage = False
        Me.Child1Grid.EntireGridLocked = False
        Me.Child1Grid.Errors = Nothing
        Me.Child1Grid.ForcedType = Nothing
        Me.Child1Grid.FormName = ""
        Me.Child1Grid.GridName = "Grid"
        Me.Child1Grid.Location = New System.Drawing.Point(6, 214)
        Me.Child1Grid.MyCollection = Nothing
        Me.Child1Grid.Name = "Child1Grid"
        Me.Child1Grid.Size = New System.Drawing.Size(670, 105)
        Me.Child1Grid.TabIndex = 9
        '
        'Child2Grid
        '
        Me.Child2Grid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Child2Grid.ApplicationName = ""
        Me.Child2Grid.DontShowMessage = False
        Me.Child2Grid.EntireGridLocked = False
        Me.Child2Grid.Errors = Nothing
        Me.Child2Grid.ForcedType = Nothing
        Me.Child2Grid.FormName = ""
        Me.Child2Grid.GridName = "Grid"
        Me.Child2Grid.Location = New System.Drawing.Point(6, 334)
        Me.Child2Grid.MyCollection = Nothing
        Me.Child2Grid.Name = "Child2Grid"
        Me.Child2Grid.Size = New System.Drawing.Size(670, 105)
        Me.Child2Grid.TabIndex = 10
        '
        'cmdAddChild1
        '
        Me.cmdAddChild1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddChild1.Location = New System.Drawing.Point(689, 214)
        Me.cmdAddChild1.Name = "cmdAddChild1"
        Me.cmdAddChild1.Size = New System.Drawing.Size(75, 23)
        Me.cmdAddChild1.TabIndex = 11
        Me.cmdAddChild1.Text = "Add"
        Me.cmdAddChild1.UseVisualStyleBackColor = True
        '
        'cmdDeleteChild1
        '
        Me.cmdDeleteChild1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDeleteChild1.Location = New System.Drawing.Point(689, 241)
        Me.cmdDeleteChild1.Name = "cmdDeleteChild1"
        Me.cmdDeleteChild1.Size = New System.Drawing.Size(75, 23)
        Me.cmdDeleteChild1.TabIndex = 12
        Me.cmdDeleteChild1.Text = "Delete"
        Me.cmdDeleteChild1.UseVisualStyleBackColor = True
        '
        'cmdUnDeleteChild1
        '
        Me.cmdUnDeleteChild1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUnDeleteChild1.Location = New System.Drawing.Point(689, 268)
        Me.cmdUnDeleteChild1.Name = "cmdUnDeleteChild1"
        Me.cmdUnDeleteChild1.Size = New System.Drawing.Size(75, 23)
        Me.cmdUnDeleteChild1.TabIndex = 13
        Me.cmdUnDeleteChild1.Text = "UnDelete"
        Me.cmdUnDeleteChild1.UseVisualStyleBackColor = True
        '
        'cmdAddChild2
        '
        Me.cmdAddChild2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddChild2.Location = New System.Drawing.Point(689, 334)
        Me.cmdAddChild2.Name = "cmdAddChild2"
        Me.cmdAddChild2.Size = New System.Drawing.Size(75, 23)
        Me.cmdAddChild2.TabIndex = 14
        Me.cmdAddChild2.Text = "Add"
        Me.cmdAddChild2.UseVisualStyleBackColor = True
        '
        'cmdDeleteChild2
        '
        Me.cmdDeleteChild2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDeleteChild2.Location = New System.Drawing.Point(689, 361)
        Me.cmdDeleteChild2.Name = "cmdDeleteChild2"
        Me.cmdDeleteChild2.Size = New System.Drawing.Size(75, 23)
        Me.cmdDeleteChild2.TabIndex = 15
        Me.cmdDeleteChild2.Text = "Delete"
        Me.cmdDeleteChild2.UseVisualStyleBackColor = True
        '
        'cmdUnDeleteChild2
        '
        Me.cmdUnDeleteChild2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUnDeleteChild2.Location = New System.Drawing.Point(689, 388)
        Me.cmdUnDeleteChild2.Name = "cmdUnDeleteChild2"
        Me.cmdUnDeleteChild2.Size = New System.Drawing.Size(75, 23)
        Me.cmdUnDeleteChild2.TabIndex = 16
        Me.cmdUnDeleteChild2.Text = "UnDelete"
        Me.cmdUnDeleteChild2.UseVisualStyleBackColor = True
        '
        'cmdCopyChild1
        '
        Me.cmdCopyChild1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCopyChild1.Location = New System.Drawing.Point(689, 295)
        Me.cmdCopyChild1.Name = "cmdCopyChild1"
        Me.cmdCopyChild1.Size = New System.Drawing.Size(75, 23)
        Me.cmdCopyChild1.TabIndex = 17
        Me.cmdCopyChild1.Text = "Copy"
        Me.cmdCopyChild1.UseVisualStyleBackColor = True
        '
        'cmdCopyChild2
        '
        Me.cmdCopyChild2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCopyChild2.Location = New System.Drawing.Point(689, 415)
        Me.cmdCopyChild2.Name = "cmdCopyChild2"
        Me.cmdCopyChild2.Size = New System.Drawing.Size(75, 23)
        Me.cmdCopyChild2.TabIndex = 18
        Me.cmdCopyChild2.Text = "Copy"
        Me.cmdCopyChild2.UseVisualStyleBackColor = True
        '
        'FormParentChildren
        '
        Me.ClientSize = New System.Drawing.Size(771, 483)
        Me.Controls.Add(Me.cmdCopyChild2)
        Me.Controls.Add(Me.cmdCopyChild1)
        Me.Controls.Add(Me.cmdUnDeleteChild2)
        Me.Controls.Add(Me.cmdAddChild2)
        Me.Controls.Add(Me.cmdUnDeleteChild1)
        Me.Controls.Add(Me.cmdDeleteChild1)
        Me.Controls.Add(Me.cmdAddChild1)
        Me.Controls.Add(Me.Child1Grid)
        Me.Controls.Add(Me.Child2Grid)
        Me.Controls.Add(Me.cmdDeleteChild2)
        Me.Name = "FormParentChildren"
        Me.Controls.SetChildIndex(Me.cmdCopy, 0)
        Me.Controls.SetChildIndex(Me.cmdDeleteChild2, 0)
        Me.Controls.SetChildIndex(Me.Child2Grid, 0)
        Me.Controls.SetChildIndex(Me.Child1Grid, 0)
        Me.Controls.SetChildIndex(Me.cmdAddChild1, 0)
        Me.Controls.SetChildIndex(Me.cmdDeleteChild1, 0)
        Me.Controls.SetChildIndex(Me.cmdUnDeleteChild1, 0)
        Me.Controls.SetChildIndex(Me.cmdAddChild2, 0)
        Me.Controls.SetChildIndex(Me.cmdUnDeleteChild2, 0)
        Me.Controls.SetChildIndex(Me.cmdCopyChild1, 0)
        Me.Controls.SetChildIndex(Me.cmdCopyChild2, 0)
        Me.Controls.SetChildIndex(Me.cmdSaveValid, 0)
        Me.Controls.SetChildIndex(Me.cmdSave, 0)
        Me.Controls.SetChildIndex(Me.cmdValidate, 0)
        Me.Controls.SetChildIndex(Me.cmdRefresh, 0)
        Me.Controls.SetChildIndex(Me.cmdAdd, 0)
        Me.Controls.SetChildIndex(Me.cmdDelete, 0)
        Me.Controls.SetChildIndex(Me.cmdUnDelete, 0)
        Me.Controls.SetChildIndex(Me.cmdExit, 0)
        Me.Controls.SetChildIndex(Me.Grid, 0)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Child1Grid As LSGrid.Grid
    Public WithEvents Child2Grid As LSGrid.Grid
    Public WithEvents cmdAddChild1 As System.Windows.Forms.Button
    Public WithEvents cmdDeleteChild1 As System.Windows.Forms.Button
    Public WithEvents cmdUnDeleteChild1 As System.Windows.Forms.Button
    Public WithEvents cmdAddChild2 As System.Windows.Forms.Button
    Public WithEvents cmdDeleteChild2 As System.Windows.Forms.Button
    Public WithEvents cmdUnDeleteChild2 As System.Windows.Forms.Button
    Public WithEvents cmdCopyChild1 As System.Windows.Forms.Button
    Public WithEvents cmdCopyChild2 As System.Windows.Forms.Button
End Class
