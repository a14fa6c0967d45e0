<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MaterialBalanceSearch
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnSumSearch = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cbMaterialType = New System.Windows.Forms.ComboBox()
        Me.rbObligations = New System.Windows.Forms.RadioButton()
        Me.rbInventory = New System.Windows.Forms.RadioButton()
        Me.btnDetails = New System.Windows.Forms.Button()
        Me.lblInvDateHelp = New System.Windows.Forms.LinkLabel()
        Me.lblFiltCount = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRIS = New System.Windows.Forms.TextBox()
        Me.btnFilterClear = New System.Windows.Forms.Button()
        Me.cbOwnerCode = New System.Windows.Forms.ComboBox()
        Me.lblTotCount = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.dgvMainLookUp = New Zuby.ADGV.AdvancedDataGridView()
        Me.lblLastMB = New System.Windows.Forms.Label()
        Me.LookUpBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ClsConnBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ClsConnBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.dgvMainLookUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClsConnBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClsConnBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSumSearch
        '
        Me.btnSumSearch.Location = New System.Drawing.Point(298, 76)
        Me.btnSumSearch.Name = "btnSumSearch"
        Me.btnSumSearch.Size = New System.Drawing.Size(91, 35)
        Me.btnSumSearch.TabIndex = 18
        Me.btnSumSearch.Text = "Summary"
        Me.btnSumSearch.UseVisualStyleBackColor = True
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
        Me.Label7.Location = New System.Drawing.Point(209, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 13)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Material Type:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblLastMB)
        Me.Panel1.Controls.Add(Me.cbMaterialType)
        Me.Panel1.Controls.Add(Me.rbObligations)
        Me.Panel1.Controls.Add(Me.rbInventory)
        Me.Panel1.Controls.Add(Me.btnDetails)
        Me.Panel1.Controls.Add(Me.lblInvDateHelp)
        Me.Panel1.Controls.Add(Me.lblFiltCount)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtRIS)
        Me.Panel1.Controls.Add(Me.btnFilterClear)
        Me.Panel1.Controls.Add(Me.cbOwnerCode)
        Me.Panel1.Controls.Add(Me.lblTotCount)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.btnExport)
        Me.Panel1.Controls.Add(Me.btnSumSearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1246, 119)
        Me.Panel1.TabIndex = 7
        '
        'cbMaterialType
        '
        Me.cbMaterialType.FormattingEnabled = True
        Me.cbMaterialType.Location = New System.Drawing.Point(289, 10)
        Me.cbMaterialType.Name = "cbMaterialType"
        Me.cbMaterialType.Size = New System.Drawing.Size(121, 21)
        Me.cbMaterialType.TabIndex = 63
        '
        'rbObligations
        '
        Me.rbObligations.AutoSize = True
        Me.rbObligations.Location = New System.Drawing.Point(24, 99)
        Me.rbObligations.Name = "rbObligations"
        Me.rbObligations.Size = New System.Drawing.Size(150, 17)
        Me.rbObligations.TabIndex = 62
        Me.rbObligations.Text = "Ending Obligation Balance"
        Me.rbObligations.UseVisualStyleBackColor = True
        '
        'rbInventory
        '
        Me.rbInventory.AutoSize = True
        Me.rbInventory.Checked = True
        Me.rbInventory.Location = New System.Drawing.Point(24, 76)
        Me.rbInventory.Name = "rbInventory"
        Me.rbInventory.Size = New System.Drawing.Size(145, 17)
        Me.rbInventory.TabIndex = 61
        Me.rbInventory.TabStop = True
        Me.rbInventory.Text = "Ending Material Inventory"
        Me.rbInventory.UseVisualStyleBackColor = True
        '
        'btnDetails
        '
        Me.btnDetails.Location = New System.Drawing.Point(201, 76)
        Me.btnDetails.Name = "btnDetails"
        Me.btnDetails.Size = New System.Drawing.Size(91, 35)
        Me.btnDetails.TabIndex = 60
        Me.btnDetails.Text = "Details"
        Me.btnDetails.UseVisualStyleBackColor = True
        '
        'lblInvDateHelp
        '
        Me.lblInvDateHelp.AutoSize = True
        Me.lblInvDateHelp.Location = New System.Drawing.Point(1209, 95)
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
        'dgvMainLookUp
        '
        Me.dgvMainLookUp.AllowUserToAddRows = False
        Me.dgvMainLookUp.AllowUserToDeleteRows = False
        Me.dgvMainLookUp.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.dgvMainLookUp.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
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
        'lblLastMB
        '
        Me.lblLastMB.AutoSize = True
        Me.lblLastMB.Location = New System.Drawing.Point(1024, 51)
        Me.lblLastMB.Name = "lblLastMB"
        Me.lblLastMB.Size = New System.Drawing.Size(85, 13)
        Me.lblLastMB.TabIndex = 64
        Me.lblLastMB.Text = "Last Close Date:"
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
        'MaterialBalanceSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1246, 617)
        Me.Controls.Add(Me.dgvMainLookUp)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "MaterialBalanceSearch"
        Me.Text = "Material Balance Search"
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
    Friend WithEvents btnSumSearch As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblTotCount As System.Windows.Forms.Label
    Friend WithEvents ClsConnBindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents cbOwnerCode As System.Windows.Forms.ComboBox
    Friend WithEvents btnFilterClear As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRIS As System.Windows.Forms.TextBox
    Friend WithEvents lblFiltCount As System.Windows.Forms.Label
    Friend WithEvents lblInvDateHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents btnDetails As System.Windows.Forms.Button
    Friend WithEvents rbObligations As System.Windows.Forms.RadioButton
    Friend WithEvents rbInventory As System.Windows.Forms.RadioButton
    Friend WithEvents cbMaterialType As System.Windows.Forms.ComboBox
    Friend WithEvents lblLastMB As System.Windows.Forms.Label
End Class
