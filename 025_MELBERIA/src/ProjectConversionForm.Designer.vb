<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProjectConversionForm
    Inherits NS_TemplateForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Me.btnConvert = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.lblFYStartDate = New System.Windows.Forms.Label()
        Me.txtFiscalYear = New System.Windows.Forms.TextBox()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnConvert
        '
        Me.btnConvert.Location = New System.Drawing.Point(59, 132)
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(75, 23)
        Me.btnConvert.TabIndex = 0
        Me.btnConvert.Text = "Convert"
        Me.btnConvert.UseVisualStyleBackColor = True
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(153, 132)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(75, 23)
        Me.btnExit.TabIndex = 1
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'lblFYStartDate
        '
        Me.lblFYStartDate.AutoSize = True
        Me.lblFYStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFYStartDate.Location = New System.Drawing.Point(61, 17)
        Me.lblFYStartDate.Name = "lblFYStartDate"
        Me.lblFYStartDate.Size = New System.Drawing.Size(165, 13)
        Me.lblFYStartDate.TabIndex = 2
        Me.lblFYStartDate.Text = "Fiscal Year to be Converted"
        '
        'txtFiscalYear
        '
        Me.txtFiscalYear.BackColor = System.Drawing.SystemColors.Control
        Me.txtFiscalYear.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFiscalYear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFiscalYear.Location = New System.Drawing.Point(118, 67)
        Me.txtFiscalYear.Name = "txtFiscalYear"
        Me.txtFiscalYear.Size = New System.Drawing.Size(51, 13)
        Me.txtFiscalYear.TabIndex = 3
        Me.txtFiscalYear.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Location = New System.Drawing.Point(81, 99)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(125, 13)
        Me.lblMessage.TabIndex = 4
        Me.lblMessage.Text = "Processing...Please Wait"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProjectConversionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(287, 185)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.txtFiscalYear)
        Me.Controls.Add(Me.lblFYStartDate)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnConvert)
        Me.Name = "ProjectConversionForm"
        Me.Text = "End of Fiscal Year Project Conversion"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnConvert As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblFYStartDate As System.Windows.Forms.Label
    Friend WithEvents txtFiscalYear As System.Windows.Forms.TextBox
    Friend WithEvents lblMessage As System.Windows.Forms.Label
End Class
