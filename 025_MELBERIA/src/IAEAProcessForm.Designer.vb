<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IAEAProcessForm
    Inherits MELBERIA.BaseProcessForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Me.btnIAEAProcess = New System.Windows.Forms.Button()
        Me.btnIAEAExit = New System.Windows.Forms.Button()
        Me.cboRIS = New BriraRel.Combo()
        Me.lblRIS = New System.Windows.Forms.Label()
        Me.cboBeginDate = New LSCalendar.DateDropDown()
        Me.cboEndDate = New LSCalendar.DateDropDown()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.lblGeneratedDate = New System.Windows.Forms.Label()
        Me.cboDateGenerated = New LSCalendar.DateDropDown()
        Me.SuspendLayout()
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(-3, 69)
        Me.txtStatus.Size = New System.Drawing.Size(334, 176)
        '
        'lblRunNumber
        '
        Me.lblRunNumber.Location = New System.Drawing.Point(103, 28)
        '
        'btnIAEAProcess
        '
        Me.btnIAEAProcess.Location = New System.Drawing.Point(70, 201)
        Me.btnIAEAProcess.Name = "btnIAEAProcess"
        Me.btnIAEAProcess.Size = New System.Drawing.Size(75, 23)
        Me.btnIAEAProcess.TabIndex = 0
        Me.btnIAEAProcess.Text = "Process"
        Me.btnIAEAProcess.UseVisualStyleBackColor = True
        '
        'btnIAEAExit
        '
        Me.btnIAEAExit.Location = New System.Drawing.Point(199, 201)
        Me.btnIAEAExit.Name = "btnIAEAExit"
        Me.btnIAEAExit.Size = New System.Drawing.Size(75, 23)
        Me.btnIAEAExit.TabIndex = 1
        Me.btnIAEAExit.Text = "Exit"
        Me.btnIAEAExit.UseVisualStyleBackColor = True
        '
        'cboRIS
        '
        Me.cboRIS.AddNullEntry = False
        Me.cboRIS.ApplicationName = Nothing
        Me.cboRIS.AutoComplete = True
        Me.cboRIS.DataWidth = 32767
        Me.cboRIS.DisplayedFields = Nothing
        Me.cboRIS.DropDownWidth = 0
        Me.cboRIS.ForcedType = Nothing
        Me.cboRIS.Location = New System.Drawing.Point(163, 31)
        Me.cboRIS.MaxDropDownWidth = 0
        Me.cboRIS.MaxLength = 32767
        Me.cboRIS.MyCollection = Nothing
        Me.cboRIS.Name = "cboRIS"
        Me.cboRIS.Size = New System.Drawing.Size(100, 21)
        Me.cboRIS.SuppressSort = False
        Me.cboRIS.TabIndex = 4
        '
        'lblRIS
        '
        Me.lblRIS.AutoSize = True
        Me.lblRIS.Location = New System.Drawing.Point(132, 35)
        Me.lblRIS.Name = "lblRIS"
        Me.lblRIS.Size = New System.Drawing.Size(25, 13)
        Me.lblRIS.TabIndex = 5
        Me.lblRIS.Text = "RIS"
        '
        'cboBeginDate
        '
        Me.cboBeginDate.AllowNullEntry = False
        Me.cboBeginDate.DateFieldName = Nothing
        Me.cboBeginDate.DateSelected = New Date(0)
        Me.cboBeginDate.FutureAllowed = False
        Me.cboBeginDate.Location = New System.Drawing.Point(163, 69)
        Me.cboBeginDate.Name = "cboBeginDate"
        Me.cboBeginDate.Size = New System.Drawing.Size(131, 20)
        Me.cboBeginDate.TabIndex = 8
        Me.cboBeginDate.UserAction = CType(0, LSCalendar.Calendar.DateUserActions)
        '
        'cboEndDate
        '
        Me.cboEndDate.AllowNullEntry = False
        Me.cboEndDate.DateFieldName = Nothing
        Me.cboEndDate.DateSelected = New Date(0)
        Me.cboEndDate.FutureAllowed = False
        Me.cboEndDate.Location = New System.Drawing.Point(163, 105)
        Me.cboEndDate.Name = "cboEndDate"
        Me.cboEndDate.Size = New System.Drawing.Size(131, 20)
        Me.cboEndDate.TabIndex = 9
        Me.cboEndDate.UserAction = CType(0, LSCalendar.Calendar.DateUserActions)
        '
        'lblStart
        '
        Me.lblStart.AutoSize = True
        Me.lblStart.Location = New System.Drawing.Point(79, 76)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(55, 13)
        Me.lblStart.TabIndex = 10
        Me.lblStart.Text = "Start Date"
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Location = New System.Drawing.Point(79, 105)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(52, 13)
        Me.lblEndDate.TabIndex = 11
        Me.lblEndDate.Text = "End Date"
        '
        'lblGeneratedDate
        '
        Me.lblGeneratedDate.AutoSize = True
        Me.lblGeneratedDate.Location = New System.Drawing.Point(79, 164)
        Me.lblGeneratedDate.Name = "lblGeneratedDate"
        Me.lblGeneratedDate.Size = New System.Drawing.Size(83, 13)
        Me.lblGeneratedDate.TabIndex = 22
        Me.lblGeneratedDate.Text = "Date Generated"
        '
        'cboDateGenerated
        '
        Me.cboDateGenerated.AllowNullEntry = False
        Me.cboDateGenerated.DateFieldName = Nothing
        Me.cboDateGenerated.DateSelected = New Date(0)
        Me.cboDateGenerated.FutureAllowed = False
        Me.cboDateGenerated.Location = New System.Drawing.Point(163, 157)
        Me.cboDateGenerated.Name = "cboDateGenerated"
        Me.cboDateGenerated.Size = New System.Drawing.Size(131, 20)
        Me.cboDateGenerated.TabIndex = 21
        Me.cboDateGenerated.UserAction = CType(0, LSCalendar.Calendar.DateUserActions)
        '
        'IAEAProcessForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(343, 274)
        Me.Controls.Add(Me.lblGeneratedDate)
        Me.Controls.Add(Me.cboDateGenerated)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.lblStart)
        Me.Controls.Add(Me.cboEndDate)
        Me.Controls.Add(Me.cboBeginDate)
        Me.Controls.Add(Me.lblRIS)
        Me.Controls.Add(Me.cboRIS)
        Me.Controls.Add(Me.btnIAEAExit)
        Me.Controls.Add(Me.btnIAEAProcess)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Name = "IAEAProcessForm"
        Me.Text = "IAEA Process Form"
        Me.Controls.SetChildIndex(Me.txtStatus, 0)
        Me.Controls.SetChildIndex(Me.btnIAEAProcess, 0)
        Me.Controls.SetChildIndex(Me.btnIAEAExit, 0)
        Me.Controls.SetChildIndex(Me.cboRIS, 0)
        Me.Controls.SetChildIndex(Me.lblRIS, 0)
        Me.Controls.SetChildIndex(Me.cboBeginDate, 0)
        Me.Controls.SetChildIndex(Me.cboEndDate, 0)
        Me.Controls.SetChildIndex(Me.lblStart, 0)
        Me.Controls.SetChildIndex(Me.lblEndDate, 0)
        Me.Controls.SetChildIndex(Me.lblStatus, 0)
        Me.Controls.SetChildIndex(Me.lblRunNumber, 0)
        Me.Controls.SetChildIndex(Me.lblWorkdate, 0)
        Me.Controls.SetChildIndex(Me.txtFileName, 0)
        Me.Controls.SetChildIndex(Me.cboDateGenerated, 0)
        Me.Controls.SetChildIndex(Me.lblGeneratedDate, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnIAEAProcess As System.Windows.Forms.Button
    Friend WithEvents btnIAEAExit As System.Windows.Forms.Button
    Friend WithEvents cboRIS As BriraRel.Combo
    Friend WithEvents lblRIS As System.Windows.Forms.Label
    Friend WithEvents cboBeginDate As LSCalendar.DateDropDown
    Friend WithEvents cboEndDate As LSCalendar.DateDropDown
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents lblGeneratedDate As System.Windows.Forms.Label
    Friend WithEvents cboDateGenerated As LSCalendar.DateDropDown
End Class
