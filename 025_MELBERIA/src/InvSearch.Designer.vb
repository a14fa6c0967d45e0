<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InvSearch
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtCompCode = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cbMaterialType = New System.Windows.Forms.ComboBox()
        Me.chkLastInv = New System.Windows.Forms.CheckBox()
        Me.lblInvDateHelp = New System.Windows.Forms.LinkLabel()
        Me.lblFiltCount = New System.Windows.Forms.Label()
        Me.txtInvDt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRIS = New System.Windows.Forms.TextBox()
        Me.btnFilterClear = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtBatch = New System.Windows.Forms.TextBox()
        Me.cbOwnerCode = New System.Windows.Forms.ComboBox()
        Me.lblTotCount = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtProject = New System.Windows.Forms.TextBox()
        Me.dgvMainLookUp = New Zuby.ADGV.AdvancedDataGridView()
        Me.LookUpBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ClsConnBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ClsConnBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvMainLookUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClsConnBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClsConnBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCompCode
        '
        Me.txtCompCode.Location = New System.Drawing.Point(486, 9)
        Me.txtCompCode.MaxLength = 4
        Me.txtCompCode.Name = "txtCompCode"
        Me.txtCompCode.Size = New System.Drawing.Size(100, 20)
        Me.txtCompCode.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(415, 13)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Comp Code:"
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(680, 44)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(91, 35)
        Me.btnSearch.TabIndex = 18
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.Enabled = False
        Me.btnExport.Location = New System.Drawing.Point(1114, 88)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(89, 23)
        Me.btnExport.TabIndex = 22
        Me.btnExport.Text = "Export to Excel"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(406, 70)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 13)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Material Type:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cbMaterialType)
        Me.Panel1.Controls.Add(Me.chkLastInv)
        Me.Panel1.Controls.Add(Me.lblInvDateHelp)
        Me.Panel1.Controls.Add(Me.lblFiltCount)
        Me.Panel1.Controls.Add(Me.txtInvDt)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtRIS)
        Me.Panel1.Controls.Add(Me.btnFilterClear)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.txtBatch)
        Me.Panel1.Controls.Add(Me.cbOwnerCode)
        Me.Panel1.Controls.Add(Me.lblTotCount)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtProject)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.btnExport)
        Me.Panel1.Controls.Add(Me.btnSearch)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.txtCompCode)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1246, 119)
        Me.Panel1.TabIndex = 7
        '
        'cbMaterialType
        '
        Me.cbMaterialType.FormattingEnabled = True
        Me.cbMaterialType.Location = New System.Drawing.Point(486, 63)
        Me.cbMaterialType.Name = "cbMaterialType"
        Me.cbMaterialType.Size = New System.Drawing.Size(121, 21)
        Me.cbMaterialType.TabIndex = 60
        '
        'chkLastInv
        '
        Me.chkLastInv.AutoSize = True
        Me.chkLastInv.Location = New System.Drawing.Point(246, 8)
        Me.chkLastInv.Name = "chkLastInv"
        Me.chkLastInv.Size = New System.Drawing.Size(147, 17)
        Me.chkLastInv.TabIndex = 59
        Me.chkLastInv.Text = "Show Last Inventory Only"
        Me.chkLastInv.UseVisualStyleBackColor = True
        '
        'lblInvDateHelp
        '
        Me.lblInvDateHelp.AutoSize = True
        Me.lblInvDateHelp.Location = New System.Drawing.Point(395, 41)
        Me.lblInvDateHelp.Name = "lblInvDateHelp"
        Me.lblInvDateHelp.Size = New System.Drawing.Size(13, 13)
        Me.lblInvDateHelp.TabIndex = 58
        Me.lblInvDateHelp.TabStop = True
        Me.lblInvDateHelp.Text = "?"
        '
        'lblFiltCount
        '
        Me.lblFiltCount.AutoSize = True
        Me.lblFiltCount.Location = New System.Drawing.Point(1022, 32)
        Me.lblFiltCount.Name = "lblFiltCount"
        Me.lblFiltCount.Size = New System.Drawing.Size(71, 13)
        Me.lblFiltCount.TabIndex = 56
        Me.lblFiltCount.Text = "Total Filtered:"
        '
        'txtInvDt
        '
        Me.txtInvDt.Location = New System.Drawing.Point(293, 37)
        Me.txtInvDt.MaxLength = 10
        Me.txtInvDt.Name = "txtInvDt"
        Me.txtInvDt.Size = New System.Drawing.Size(100, 20)
        Me.txtInvDt.TabIndex = 55
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(213, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 54
        Me.Label4.Text = "Inventory Date:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(61, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 13)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "RIS:"
        '
        'txtRIS
        '
        Me.txtRIS.Location = New System.Drawing.Point(95, 10)
        Me.txtRIS.MaxLength = 4
        Me.txtRIS.Name = "txtRIS"
        Me.txtRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtRIS.TabIndex = 52
        '
        'btnFilterClear
        '
        Me.btnFilterClear.Location = New System.Drawing.Point(1030, 88)
        Me.btnFilterClear.Name = "btnFilterClear"
        Me.btnFilterClear.Size = New System.Drawing.Size(75, 23)
        Me.btnFilterClear.TabIndex = 51
        Me.btnFilterClear.Text = "Clear Filter"
        Me.btnFilterClear.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(618, 12)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(42, 13)
        Me.Label15.TabIndex = 50
        Me.Label15.Text = "*Batch:"
        '
        'txtBatch
        '
        Me.txtBatch.Location = New System.Drawing.Point(671, 9)
        Me.txtBatch.MaxLength = 16
        Me.txtBatch.Name = "txtBatch"
        Me.txtBatch.Size = New System.Drawing.Size(100, 20)
        Me.txtBatch.TabIndex = 12
        '
        'cbOwnerCode
        '
        Me.cbOwnerCode.FormattingEnabled = True
        Me.cbOwnerCode.Location = New System.Drawing.Point(95, 38)
        Me.cbOwnerCode.Name = "cbOwnerCode"
        Me.cbOwnerCode.Size = New System.Drawing.Size(50, 21)
        Me.cbOwnerCode.TabIndex = 9
        '
        'lblTotCount
        '
        Me.lblTotCount.AutoSize = True
        Me.lblTotCount.Location = New System.Drawing.Point(1022, 12)
        Me.lblTotCount.Name = "lblTotCount"
        Me.lblTotCount.Size = New System.Drawing.Size(77, 13)
        Me.lblTotCount.TabIndex = 37
        Me.lblTotCount.Text = "Total Records:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(21, 44)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(68, 13)
        Me.Label12.TabIndex = 36
        Me.Label12.Text = "Owner code:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(677, 82)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(185, 13)
        Me.Label10.TabIndex = 32
        Me.Label10.Text = "* use % as wild card when searching. "
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(433, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "*Project:"
        '
        'txtProject
        '
        Me.txtProject.Location = New System.Drawing.Point(486, 37)
        Me.txtProject.MaxLength = 10
        Me.txtProject.Name = "txtProject"
        Me.txtProject.Size = New System.Drawing.Size(100, 20)
        Me.txtProject.TabIndex = 8
        '
        'dgvMainLookUp
        '
        Me.dgvMainLookUp.AllowUserToAddRows = False
        Me.dgvMainLookUp.AllowUserToDeleteRows = False
        Me.dgvMainLookUp.AllowUserToOrderColumns = True
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvMainLookUp.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvMainLookUp.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvMainLookUp.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedHeaders
        Me.dgvMainLookUp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMainLookUp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvMainLookUp.FilterAndSortEnabled = True
        Me.dgvMainLookUp.Location = New System.Drawing.Point(0, 119)
        Me.dgvMainLookUp.MultiSelect = False
        Me.dgvMainLookUp.Name = "dgvMainLookUp"
        Me.dgvMainLookUp.RowTemplate.Height = 20
        Me.dgvMainLookUp.Size = New System.Drawing.Size(1246, 498)
        Me.dgvMainLookUp.TabIndex = 3
        '
        'LookUpBindingSource
        '
        Me.LookUpBindingSource.DataSource = GetType(CALVALIO.LookUp)
        '
        'ClsConnBindingSource
        '
        Me.ClsConnBindingSource.DataSource = GetType(CALVALIO.clsConn)
        '
        'ClsConnBindingSource1
        '
        Me.ClsConnBindingSource1.DataSource = GetType(CALVALIO.clsConn)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 103)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(509, 13)
        Me.Label1.TabIndex = 61
        Me.Label1.Text = "NOTE: Transactions will only be built up to the last Inventory Date if an NRC RIS" &
    " is specified in the search."
        '
        'InvSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1246, 617)
        Me.Controls.Add(Me.dgvMainLookUp)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "InvSearch"
        Me.Text = "Inventory Search"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgvMainLookUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClsConnBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClsConnBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ClsConnBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents LookUpBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents dgvMainLookUp As Zuby.ADGV.AdvancedDataGridView
    Friend WithEvents txtCompCode As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtProject As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblTotCount As System.Windows.Forms.Label
    Friend WithEvents ClsConnBindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents cbOwnerCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtBatch As System.Windows.Forms.TextBox
    Friend WithEvents btnFilterClear As System.Windows.Forms.Button
    Friend WithEvents txtInvDt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRIS As System.Windows.Forms.TextBox
    Friend WithEvents lblFiltCount As System.Windows.Forms.Label
    Friend WithEvents lblInvDateHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents chkLastInv As System.Windows.Forms.CheckBox
    Friend WithEvents cbMaterialType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As Label
End Class
