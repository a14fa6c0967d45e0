<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IAEAXMLExportForm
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
        Me.PrintXML = New System.Windows.Forms.Button()
        Me.btn_Load = New System.Windows.Forms.Button()
        Me.lbl_IAEARIS = New System.Windows.Forms.Label()
        Me.grdIAEAXMLExport = New LSGrid.Grid()
        Me.txt_RIS = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'PrintXML
        '
        Me.PrintXML.Location = New System.Drawing.Point(326, 15)
        Me.PrintXML.Name = "PrintXML"
        Me.PrintXML.Size = New System.Drawing.Size(85, 23)
        Me.PrintXML.TabIndex = 21
        Me.PrintXML.Text = "Export XML"
        Me.PrintXML.UseVisualStyleBackColor = True
        '
        'btn_Load
        '
        Me.btn_Load.Location = New System.Drawing.Point(164, 15)
        Me.btn_Load.Name = "btn_Load"
        Me.btn_Load.Size = New System.Drawing.Size(87, 23)
        Me.btn_Load.TabIndex = 20
        Me.btn_Load.Text = "Load"
        Me.btn_Load.UseVisualStyleBackColor = True
        '
        'lbl_IAEARIS
        '
        Me.lbl_IAEARIS.AutoSize = True
        Me.lbl_IAEARIS.Location = New System.Drawing.Point(33, 25)
        Me.lbl_IAEARIS.Name = "lbl_IAEARIS"
        Me.lbl_IAEARIS.Size = New System.Drawing.Size(25, 13)
        Me.lbl_IAEARIS.TabIndex = 19
        Me.lbl_IAEARIS.Text = "RIS"
        '
        'grdIAEAXMLExport
        '
        Me.grdIAEAXMLExport.ApplicationName = ""
        Me.grdIAEAXMLExport.DontShowMessage = False
        Me.grdIAEAXMLExport.EntireGridLocked = False
        Me.grdIAEAXMLExport.Errors = Nothing
        Me.grdIAEAXMLExport.ForcedType = Nothing
        Me.grdIAEAXMLExport.FormName = ""
        Me.grdIAEAXMLExport.GridName = "Grid"
        Me.grdIAEAXMLExport.Location = New System.Drawing.Point(12, 54)
        Me.grdIAEAXMLExport.MaximumSize = New System.Drawing.Size(3000, 266)
        Me.grdIAEAXMLExport.MinimumSize = New System.Drawing.Size(759, 266)
        Me.grdIAEAXMLExport.MyCollection = Nothing
        Me.grdIAEAXMLExport.Name = "grdIAEAXMLExport"
        Me.grdIAEAXMLExport.Size = New System.Drawing.Size(759, 266)
        Me.grdIAEAXMLExport.TabIndex = 18
        '
        'txt_RIS
        '
        Me.txt_RIS.Location = New System.Drawing.Point(64, 17)
        Me.txt_RIS.Name = "txt_RIS"
        Me.txt_RIS.Size = New System.Drawing.Size(87, 20)
        Me.txt_RIS.TabIndex = 22
        '
        'IAEAXMLExportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(821, 337)
        Me.Controls.Add(Me.txt_RIS)
        Me.Controls.Add(Me.PrintXML)
        Me.Controls.Add(Me.btn_Load)
        Me.Controls.Add(Me.lbl_IAEARIS)
        Me.Controls.Add(Me.grdIAEAXMLExport)
        Me.Name = "IAEAXMLExportForm"
        Me.Text = "IAEAXMLExportForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PrintXML As Button
    Friend WithEvents btn_Load As Button
    Friend WithEvents lbl_IAEARIS As Label
    Friend WithEvents grdIAEAXMLExport As LSGrid.Grid
    Friend WithEvents txt_RIS As TextBox
End Class
