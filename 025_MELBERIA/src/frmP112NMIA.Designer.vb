<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmP112NMIA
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
        Me.txtRepRIS = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.chkOpenOnly = New System.Windows.Forms.CheckBox()
        Me.txtInvClosedDt = New System.Windows.Forms.TextBox()
        Me.txtInvDt = New System.Windows.Forms.TextBox()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.llHelp = New System.Windows.Forms.LinkLabel()
        Me.btnShowSelected = New System.Windows.Forms.Button()
        Me.btnInvDetails = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbAll = New System.Windows.Forms.RadioButton()
        Me.rbRecent = New System.Windows.Forms.RadioButton()
        Me.cbGenerated = New System.Windows.Forms.CheckBox()
        Me.lblTotCount = New System.Windows.Forms.Label()
        Me.dgvMainLookUp = New Zuby.ADGV.AdvancedDataGridView()
        Me.LookUpBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ClsConnBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ClsConnBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.btnFilterClear = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgvMainLookUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClsConnBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClsConnBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtRepRIS
        '
        Me.txtRepRIS.Location = New System.Drawing.Point(687, 17)
        Me.txtRepRIS.MaxLength = 4
        Me.txtRepRIS.Name = "txtRepRIS"
        Me.txtRepRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtRepRIS.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(604, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Reporting RIS:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(808, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Inventory Date:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(181, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Date Closed:"
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(19, 39)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(136, 35)
        Me.btnSearch.TabIndex = 18
        Me.btnSearch.Text = "Show most Recent Inventory Date"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'chkOpenOnly
        '
        Me.chkOpenOnly.AutoSize = True
        Me.chkOpenOnly.Location = New System.Drawing.Point(199, 34)
        Me.chkOpenOnly.Name = "chkOpenOnly"
        Me.chkOpenOnly.Size = New System.Drawing.Size(76, 17)
        Me.chkOpenOnly.TabIndex = 19
        Me.chkOpenOnly.Text = "Open Only"
        Me.chkOpenOnly.UseVisualStyleBackColor = True
        '
        'txtInvClosedDt
        '
        Me.txtInvClosedDt.Location = New System.Drawing.Point(255, 55)
        Me.txtInvClosedDt.MaxLength = 10
        Me.txtInvClosedDt.Name = "txtInvClosedDt"
        Me.txtInvClosedDt.Size = New System.Drawing.Size(100, 20)
        Me.txtInvClosedDt.TabIndex = 20
        '
        'txtInvDt
        '
        Me.txtInvDt.Location = New System.Drawing.Point(888, 17)
        Me.txtInvDt.MaxLength = 10
        Me.txtInvDt.Name = "txtInvDt"
        Me.txtInvDt.Size = New System.Drawing.Size(100, 20)
        Me.txtInvDt.TabIndex = 21
        '
        'btnExport
        '
        Me.btnExport.Enabled = False
        Me.btnExport.Location = New System.Drawing.Point(1145, 61)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(89, 23)
        Me.btnExport.TabIndex = 22
        Me.btnExport.Text = "Export to Excel"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnFilterClear)
        Me.Panel1.Controls.Add(Me.llHelp)
        Me.Panel1.Controls.Add(Me.btnShowSelected)
        Me.Panel1.Controls.Add(Me.btnInvDetails)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.txtInvDt)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.lblTotCount)
        Me.Panel1.Controls.Add(Me.btnExport)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtRepRIS)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1246, 93)
        Me.Panel1.TabIndex = 7
        '
        'llHelp
        '
        Me.llHelp.AutoSize = True
        Me.llHelp.Location = New System.Drawing.Point(992, 52)
        Me.llHelp.Name = "llHelp"
        Me.llHelp.Size = New System.Drawing.Size(13, 13)
        Me.llHelp.TabIndex = 55
        Me.llHelp.TabStop = True
        Me.llHelp.Text = "?"
        '
        'btnShowSelected
        '
        Me.btnShowSelected.Location = New System.Drawing.Point(859, 46)
        Me.btnShowSelected.Name = "btnShowSelected"
        Me.btnShowSelected.Size = New System.Drawing.Size(129, 23)
        Me.btnShowSelected.TabIndex = 52
        Me.btnShowSelected.Text = "Show P-112"
        Me.btnShowSelected.UseVisualStyleBackColor = True
        '
        'btnInvDetails
        '
        Me.btnInvDetails.Location = New System.Drawing.Point(742, 46)
        Me.btnInvDetails.Name = "btnInvDetails"
        Me.btnInvDetails.Size = New System.Drawing.Size(111, 23)
        Me.btnInvDetails.TabIndex = 53
        Me.btnInvDetails.Text = "Show Details"
        Me.btnInvDetails.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbAll)
        Me.GroupBox1.Controls.Add(Me.rbRecent)
        Me.GroupBox1.Controls.Add(Me.btnSearch)
        Me.GroupBox1.Controls.Add(Me.cbGenerated)
        Me.GroupBox1.Controls.Add(Me.txtInvClosedDt)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.chkOpenOnly)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(480, 84)
        Me.GroupBox1.TabIndex = 51
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search Type"
        '
        'rbAll
        '
        Me.rbAll.AutoSize = True
        Me.rbAll.Location = New System.Drawing.Point(19, 18)
        Me.rbAll.Name = "rbAll"
        Me.rbAll.Size = New System.Drawing.Size(73, 17)
        Me.rbAll.TabIndex = 49
        Me.rbAll.Text = "Search All"
        Me.rbAll.UseVisualStyleBackColor = True
        '
        'rbRecent
        '
        Me.rbRecent.AutoSize = True
        Me.rbRecent.Checked = True
        Me.rbRecent.Location = New System.Drawing.Point(94, 18)
        Me.rbRecent.Name = "rbRecent"
        Me.rbRecent.Size = New System.Drawing.Size(86, 17)
        Me.rbRecent.TabIndex = 50
        Me.rbRecent.TabStop = True
        Me.rbRecent.Text = "Most Recent"
        Me.rbRecent.UseVisualStyleBackColor = True
        '
        'cbGenerated
        '
        Me.cbGenerated.AutoSize = True
        Me.cbGenerated.Location = New System.Drawing.Point(199, 14)
        Me.cbGenerated.Name = "cbGenerated"
        Me.cbGenerated.Size = New System.Drawing.Size(114, 17)
        Me.cbGenerated.TabIndex = 52
        Me.cbGenerated.Text = "Include Generated"
        Me.cbGenerated.UseVisualStyleBackColor = True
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
        'dgvMainLookUp
        '
        Me.dgvMainLookUp.AllowUserToAddRows = False
        Me.dgvMainLookUp.AllowUserToDeleteRows = False
        Me.dgvMainLookUp.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvMainLookUp.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvMainLookUp.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvMainLookUp.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedHeaders
        Me.dgvMainLookUp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMainLookUp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvMainLookUp.FilterAndSortEnabled = True
        Me.dgvMainLookUp.Location = New System.Drawing.Point(0, 93)
        Me.dgvMainLookUp.MultiSelect = False
        Me.dgvMainLookUp.Name = "dgvMainLookUp"
        Me.dgvMainLookUp.RowTemplate.Height = 20
        Me.dgvMainLookUp.Size = New System.Drawing.Size(1246, 524)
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
        'btnFilterClear
        '
        Me.btnFilterClear.Location = New System.Drawing.Point(1064, 62)
        Me.btnFilterClear.Name = "btnFilterClear"
        Me.btnFilterClear.Size = New System.Drawing.Size(75, 23)
        Me.btnFilterClear.TabIndex = 56
        Me.btnFilterClear.Text = "Clear Filter"
        Me.btnFilterClear.UseVisualStyleBackColor = True
        '
        'frmP112NMIA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1246, 617)
        Me.Controls.Add(Me.dgvMainLookUp)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmP112NMIA"
        Me.Text = "P-112-NMIA"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgvMainLookUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClsConnBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClsConnBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ClsConnBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents LookUpBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents dgvMainLookUp As Zuby.ADGV.AdvancedDataGridView
    Friend WithEvents txtRepRIS As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents chkOpenOnly As System.Windows.Forms.CheckBox
    Friend WithEvents txtInvClosedDt As System.Windows.Forms.TextBox
    Friend WithEvents txtInvDt As System.Windows.Forms.TextBox
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTotCount As System.Windows.Forms.Label
    Friend WithEvents ClsConnBindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents rbRecent As System.Windows.Forms.RadioButton
    Friend WithEvents rbAll As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnShowSelected As System.Windows.Forms.Button
    Friend WithEvents cbGenerated As System.Windows.Forms.CheckBox
    Friend WithEvents btnInvDetails As System.Windows.Forms.Button
    Friend WithEvents llHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents btnFilterClear As System.Windows.Forms.Button
End Class
