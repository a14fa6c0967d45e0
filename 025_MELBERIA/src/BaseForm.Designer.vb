<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaseForm
    Inherits NS_TemplateForm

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents Grid As LSGrid.Grid
    Public WithEvents cmdExit As System.Windows.Forms.Button
    Public WithEvents cmdUnDelete As System.Windows.Forms.Button
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdAdd As System.Windows.Forms.Button
    Public WithEvents cmdRefresh As System.Windows.Forms.Button
    Public WithEvents cmdValidate As System.Windows.Forms.Button
    Public WithEvents cmdSave As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdExit = New System.Windows.Forms.Button
        Me.cmdUnDelete = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.cmdValidate = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.Grid = New LSGrid.Grid
        Me.cmdSaveValid = New System.Windows.Forms.Button
        Me.cmdCopy = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdExit.Location = New System.Drawing.Point(664, 263)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(75, 23)
        Me.cmdExit.TabIndex = 8
        Me.cmdExit.Text = "&Exit"
        '
        'cmdUnDelete
        '
        Me.cmdUnDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdUnDelete.Location = New System.Drawing.Point(166, 263)
        Me.cmdUnDelete.Name = "cmdUnDelete"
        Me.cmdUnDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdUnDelete.TabIndex = 2
        Me.cmdUnDelete.Text = "&UnDelete"
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdDelete.Location = New System.Drawing.Point(83, 263)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdDelete.TabIndex = 1
        Me.cmdDelete.Text = "&Delete"
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdAdd.Location = New System.Drawing.Point(249, 263)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(75, 23)
        Me.cmdAdd.TabIndex = 3
        Me.cmdAdd.Text = "&Add"
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdRefresh.Location = New System.Drawing.Point(581, 263)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(75, 23)
        Me.cmdRefresh.TabIndex = 7
        Me.cmdRefresh.Text = "&Refresh"
        '
        'cmdValidate
        '
        Me.cmdValidate.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdValidate.Location = New System.Drawing.Point(332, 263)
        Me.cmdValidate.Name = "cmdValidate"
        Me.cmdValidate.Size = New System.Drawing.Size(75, 23)
        Me.cmdValidate.TabIndex = 4
        Me.cmdValidate.Text = "&Validate"
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSave.Location = New System.Drawing.Point(415, 263)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "&Save"
        '
        'Grid
        '
        Me.Grid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Grid.ApplicationName = ""
        Me.Grid.DontShowMessage = False
        Me.Grid.EntireGridLocked = False
        Me.Grid.Errors = Nothing
        Me.Grid.ForcedType = Nothing
        Me.Grid.FormName = ""
        Me.Grid.GridName = "Grid"
        Me.Grid.Location = New System.Drawing.Point(0, 0)
        Me.Grid.MyCollection = Nothing
        Me.Grid.Name = "Grid"
        Me.Grid.Size = New System.Drawing.Size(740, 255)
        Me.Grid.TabIndex = 0
        '
        'cmdSaveValid
        '
        Me.cmdSaveValid.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSaveValid.Location = New System.Drawing.Point(498, 263)
        Me.cmdSaveValid.Name = "cmdSaveValid"
        Me.cmdSaveValid.Size = New System.Drawing.Size(75, 23)
        Me.cmdSaveValid.TabIndex = 6
        Me.cmdSaveValid.Text = "Sav&e Valid"
        '
        'cmdCopy
        '
        Me.cmdCopy.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCopy.Location = New System.Drawing.Point(0, 263)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(75, 23)
        Me.cmdCopy.TabIndex = 9
        Me.cmdCopy.Text = "&Copy"
        Me.cmdCopy.UseVisualStyleBackColor = True
        '
        'BaseForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(741, 298)
        Me.Controls.Add(Me.cmdCopy)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdUnDelete)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.cmdValidate)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdSaveValid)
        Me.Name = "BaseForm"
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents cmdSaveValid As System.Windows.Forms.Button
    Public WithEvents cmdCopy As System.Windows.Forms.Button

End Class
