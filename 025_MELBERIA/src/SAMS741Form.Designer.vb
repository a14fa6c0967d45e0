<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SAMS741Form
    Inherits NS_TemplateForm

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
        Me.TransferSeriesGrid = New LSGrid.Grid()
        Me.TransactionHeaderGrid = New LSGrid.Grid()
        Me.Transaction741Grid = New LSGrid.Grid()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.lblClass = New System.Windows.Forms.Label()
        Me.cboClass = New BriraRel.Combo()
        Me.SuspendLayout()
        '
        'TransferSeriesGrid
        '
        Me.TransferSeriesGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TransferSeriesGrid.ApplicationName = ""
        Me.TransferSeriesGrid.DontShowMessage = False
        Me.TransferSeriesGrid.EntireGridLocked = False
        Me.TransferSeriesGrid.Errors = Nothing
        Me.TransferSeriesGrid.ForcedType = Nothing
        Me.TransferSeriesGrid.FormName = ""
        Me.TransferSeriesGrid.GridName = "Grid"
        Me.TransferSeriesGrid.Location = New System.Drawing.Point(3, 2)
        Me.TransferSeriesGrid.MyCollection = Nothing
        Me.TransferSeriesGrid.Name = "TransferSeriesGrid"
        Me.TransferSeriesGrid.Size = New System.Drawing.Size(590, 404)
        Me.TransferSeriesGrid.TabIndex = 0
        '
        'TransactionHeaderGrid
        '
        Me.TransactionHeaderGrid.ApplicationName = ""
        Me.TransactionHeaderGrid.DontShowMessage = False
        Me.TransactionHeaderGrid.EntireGridLocked = False
        Me.TransactionHeaderGrid.Errors = Nothing
        Me.TransactionHeaderGrid.ForcedType = Nothing
        Me.TransactionHeaderGrid.FormName = ""
        Me.TransactionHeaderGrid.GridName = "Grid"
        Me.TransactionHeaderGrid.Location = New System.Drawing.Point(3, 226)
        Me.TransactionHeaderGrid.MyCollection = Nothing
        Me.TransactionHeaderGrid.Name = "TransactionHeaderGrid"
        Me.TransactionHeaderGrid.Size = New System.Drawing.Size(90, 71)
        Me.TransactionHeaderGrid.TabIndex = 1
        Me.TransactionHeaderGrid.Visible = False
        '
        'Transaction741Grid
        '
        Me.Transaction741Grid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Transaction741Grid.ApplicationName = ""
        Me.Transaction741Grid.DontShowMessage = False
        Me.Transaction741Grid.EntireGridLocked = False
        Me.Transaction741Grid.Errors = Nothing
        Me.Transaction741Grid.ForcedType = Nothing
        Me.Transaction741Grid.FormName = ""
        Me.Transaction741Grid.GridName = "Grid"
        Me.Transaction741Grid.Location = New System.Drawing.Point(3, 412)
        Me.Transaction741Grid.MyCollection = Nothing
        Me.Transaction741Grid.Name = "Transaction741Grid"
        Me.Transaction741Grid.Size = New System.Drawing.Size(590, 172)
        Me.Transaction741Grid.TabIndex = 5
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnPrint.Location = New System.Drawing.Point(203, 622)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(75, 23)
        Me.btnPrint.TabIndex = 29
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnLoad.Location = New System.Drawing.Point(86, 621)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(72, 24)
        Me.btnLoad.TabIndex = 28
        Me.btnLoad.Text = "Load"
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.Location = New System.Drawing.Point(323, 621)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(72, 24)
        Me.btnRefresh.TabIndex = 30
        Me.btnRefresh.Text = "&Refresh"
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(440, 621)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 31
        Me.btnExit.Text = "E&xit"
        '
        'lblClass
        '
        Me.lblClass.AutoSize = True
        Me.lblClass.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClass.Location = New System.Drawing.Point(152, 595)
        Me.lblClass.Name = "lblClass"
        Me.lblClass.Size = New System.Drawing.Size(124, 13)
        Me.lblClass.TabIndex = 33
        Me.lblClass.Text = "Report Classification"
        Me.lblClass.Visible = False
        '
        'cboClass
        '
        Me.cboClass.AddNullEntry = False
        Me.cboClass.ApplicationName = Nothing
        Me.cboClass.AutoComplete = True
        Me.cboClass.DataWidth = 32767
        Me.cboClass.DisplayedFields = Nothing
        Me.cboClass.DropDownWidth = 0
        Me.cboClass.ForcedType = Nothing
        Me.cboClass.Location = New System.Drawing.Point(282, 590)
        Me.cboClass.MaxDropDownWidth = 0
        Me.cboClass.MaxLength = 32767
        Me.cboClass.MyCollection = Nothing
        Me.cboClass.Name = "cboClass"
        Me.cboClass.Size = New System.Drawing.Size(311, 21)
        Me.cboClass.SuppressSort = False
        Me.cboClass.TabIndex = 32
        Me.cboClass.Visible = False
        '
        'SAMS741Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(605, 657)
        Me.Controls.Add(Me.lblClass)
        Me.Controls.Add(Me.cboClass)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.Transaction741Grid)
        Me.Controls.Add(Me.TransactionHeaderGrid)
        Me.Controls.Add(Me.TransferSeriesGrid)
        Me.Name = "SAMS741Form"
        Me.Text = "SAMS741Form"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TransferSeriesGrid As LSGrid.Grid
    Friend WithEvents TransactionHeaderGrid As LSGrid.Grid
    Friend WithEvents Transaction741Grid As LSGrid.Grid
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblClass As System.Windows.Forms.Label
    Friend WithEvents cboClass As BriraRel.Combo
End Class
