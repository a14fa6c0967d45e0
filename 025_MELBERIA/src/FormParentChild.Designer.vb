Partial Public Class FormParentChild
    Inherits BaseForm

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public WithEvents cmdAddChild As System.Windows.Forms.Button
    Public WithEvents cmdDeleteChild As System.Windows.Forms.Button
    Public WithEvents ChildGrid As LSGrid.Grid
    Public WithEvents cmdCopyChild As System.Windows.Forms.Button
    Public WithEvents cmdUnDeleteChild As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ChildGrid = New LSGrid.Grid()
        Me.cmdAddChild = New System.Windows.Forms.Button()
        Me.cmdDeleteChild = New System.Windows.Forms.Button()
        Me.cmdUnDeleteChild = New System.Windows.Forms.Button()
        Me.cmdCopyChild = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Grid
        '
        Me.Grid.Location = New System.Drawing.Point(7, 3)
        Me.Grid.Size = New System.Drawing.Size(758, 197)
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(688, 366)
        '
        'cmdUnDelete
        '
        Me.cmdUnDelete.Location = New System.Drawing.Point(178, 366)
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(93, 366)
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(263, 366)
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Location = New System.Drawing.Point(603, 366)
        '
        'cmdValidate
        '
        Me.cmdValidate.Location = New System.Drawing.Point(348, 366)
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(433, 366)
        '
        'cmdCopy
        '
        Me.cmdCopy.Location = New System.Drawing.Point(8, 366)
        '
        'cmdSaveValid
        '
        Me.cmdSaveValid.Location = New System.Drawing.Point(518, 366)
        '
        'ChildGrid
        '
        Me.ChildGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChildGrid.ApplicationName = ""
        Me.ChildGrid.DontShowMessage = False
        Me.ChildGrid.EntireGridLocked = False
        Me.ChildGrid.Errors = Nothing
        Me.ChildGrid.ForcedType = Nothing
        Me.ChildGrid.FormName = ""
        Me.ChildGrid.GridName = "Grid"
        Me.ChildGrid.Location = New System.Drawing.Point(7, 207)
        Me.ChildGrid.MyCollection = Nothing
        Me.ChildGrid.Name = "ChildGrid"
        Me.ChildGrid.Size = New System.Drawing.Size(671, 146)
        Me.ChildGrid.TabIndex = 9
        '
        'cmdAddChild
        '
        Me.cmdAddChild.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddChild.Location = New System.Drawing.Point(688, 219)
        Me.cmdAddChild.Name = "cmdAddChild"
        Me.cmdAddChild.Size = New System.Drawing.Size(75, 23)
        Me.cmdAddChild.TabIndex = 10
        Me.cmdAddChild.Text = "Add"
        '
        'cmdDeleteChild
        '
        Me.cmdDeleteChild.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDeleteChild.Location = New System.Drawing.Point(688, 251)
        Me.cmdDeleteChild.Name = "cmdDeleteChild"
        Me.cmdDeleteChild.Size = New System.Drawing.Size(75, 23)
        Me.cmdDeleteChild.TabIndex = 11
        Me.cmdDeleteChild.Text = "Delete"
        '
        'cmdUnDeleteChild
        '
        Me.cmdUnDeleteChild.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUnDeleteChild.Location = New System.Drawing.Point(688, 282)
        Me.cmdUnDeleteChild.Name = "cmdUnDeleteChild"
        Me.cmdUnDeleteChild.Size = New System.Drawing.Size(75, 23)
        Me.cmdUnDeleteChild.TabIndex = 14
        Me.cmdUnDeleteChild.Text = "UnDelete"
        '
        'cmdCopyChild
        '
        Me.cmdCopyChild.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCopyChild.Location = New System.Drawing.Point(688, 312)
        Me.cmdCopyChild.Name = "cmdCopyChild"
        Me.cmdCopyChild.Size = New System.Drawing.Size(75, 23)
        Me.cmdCopyChild.TabIndex = 15
        Me.cmdCopyChild.Text = "Copy"
        Me.cmdCopyChild.UseVisualStyleBackColor = True
        '
        'FormParentChild
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(771, 397)
        Me.Controls.Add(Me.cmdCopyChild)
        Me.Controls.Add(Me.cmdUnDeleteChild)
        Me.Controls.Add(Me.cmdDeleteChild)
        Me.Controls.Add(Me.cmdAddChild)
        Me.Controls.Add(Me.ChildGrid)
        Me.Name = "FormParentChild"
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
        Me.Controls.SetChildIndex(Me.ChildGrid, 0)
        Me.Controls.SetChildIndex(Me.cmdAddChild, 0)
        Me.Controls.SetChildIndex(Me.cmdDeleteChild, 0)
        Me.Controls.SetChildIndex(Me.cmdUnDeleteChild, 0)
        Me.Controls.SetChildIndex(Me.cmdCopyChild, 0)
        Me.ResumeLayout(False)

    End Sub
End Class
