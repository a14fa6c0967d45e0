<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransSearch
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
        Me.dgvMainLookUp = New Zuby.ADGV.AdvancedDataGridView()
        Me.lblFiltCount = New System.Windows.Forms.Label()
        Me.btnExportXML = New System.Windows.Forms.Button()
        Me.btnFilterClear = New System.Windows.Forms.Button()
        Me.chkGenerated = New System.Windows.Forms.CheckBox()
        Me.lblTotCount = New System.Windows.Forms.Label()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.chkHistorical = New System.Windows.Forms.CheckBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LookUpBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ClsConnBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ClsConnBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.tpObligation = New System.Windows.Forms.TabPage()
        Me.chkReTransfer = New System.Windows.Forms.CheckBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtOblCorrection = New System.Windows.Forms.TextBox()
        Me.txtOblCountry = New System.Windows.Forms.TextBox()
        Me.txtOblActionCode = New System.Windows.Forms.TextBox()
        Me.txtOlbTransfer = New System.Windows.Forms.TextBox()
        Me.txtOblLicense = New System.Windows.Forms.TextBox()
        Me.txtOblMaterial = New System.Windows.Forms.TextBox()
        Me.txtOlbShip = New System.Windows.Forms.TextBox()
        Me.txtOlbRec = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cbOblCountry = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cbOblOperR = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cbOblOperS = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtOblFrom = New System.Windows.Forms.TextBox()
        Me.txtOblTo = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtOblProcess = New System.Windows.Forms.RadioButton()
        Me.rbOblActionDate = New System.Windows.Forms.RadioButton()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.tpTransaction = New System.Windows.Forms.TabPage()
        Me.txtCorrectionNo = New System.Windows.Forms.TextBox()
        Me.txtActionCode = New System.Windows.Forms.TextBox()
        Me.txtBatch = New System.Windows.Forms.TextBox()
        Me.txtUseCode = New System.Windows.Forms.TextBox()
        Me.txtTransfer = New System.Windows.Forms.TextBox()
        Me.txtProject = New System.Windows.Forms.TextBox()
        Me.txtLicense = New System.Windows.Forms.TextBox()
        Me.txtMaterial = New System.Windows.Forms.TextBox()
        Me.txtCompCode = New System.Windows.Forms.TextBox()
        Me.txtShipRIS = New System.Windows.Forms.TextBox()
        Me.txtRecRIS = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cbCountry = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cbOperTypeR = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cbOwnerCode = New System.Windows.Forms.ComboBox()
        Me.cbOperTypeS = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtFrom = New System.Windows.Forms.TextBox()
        Me.txtTo = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.rbProcess = New System.Windows.Forms.RadioButton()
        Me.rbActionDate = New System.Windows.Forms.RadioButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tcSearchType = New System.Windows.Forms.TabControl()
        CType(Me.dgvMainLookUp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.LookUpBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClsConnBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClsConnBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpObligation.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tpTransaction.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tcSearchType.SuspendLayout()
        Me.SuspendLayout()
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
        Me.dgvMainLookUp.Location = New System.Drawing.Point(0, 189)
        Me.dgvMainLookUp.MultiSelect = False
        Me.dgvMainLookUp.Name = "dgvMainLookUp"
        Me.dgvMainLookUp.RowTemplate.Height = 20
        Me.dgvMainLookUp.Size = New System.Drawing.Size(1246, 428)
        Me.dgvMainLookUp.TabIndex = 3
        '
        'lblFiltCount
        '
        Me.lblFiltCount.AutoSize = True
        Me.lblFiltCount.Location = New System.Drawing.Point(792, 23)
        Me.lblFiltCount.Name = "lblFiltCount"
        Me.lblFiltCount.Size = New System.Drawing.Size(87, 13)
        Me.lblFiltCount.TabIndex = 96
        Me.lblFiltCount.Text = "Filtered Records:"
        '
        'btnExportXML
        '
        Me.btnExportXML.Enabled = False
        Me.btnExportXML.Location = New System.Drawing.Point(12, 8)
        Me.btnExportXML.Name = "btnExportXML"
        Me.btnExportXML.Size = New System.Drawing.Size(90, 23)
        Me.btnExportXML.TabIndex = 94
        Me.btnExportXML.Text = "Export to XML"
        Me.btnExportXML.UseVisualStyleBackColor = True
        '
        'btnFilterClear
        '
        Me.btnFilterClear.Location = New System.Drawing.Point(690, 14)
        Me.btnFilterClear.Name = "btnFilterClear"
        Me.btnFilterClear.Size = New System.Drawing.Size(75, 23)
        Me.btnFilterClear.TabIndex = 93
        Me.btnFilterClear.Text = "Clear Filter"
        Me.btnFilterClear.UseVisualStyleBackColor = True
        '
        'chkGenerated
        '
        Me.chkGenerated.AutoSize = True
        Me.chkGenerated.Location = New System.Drawing.Point(480, 22)
        Me.chkGenerated.Name = "chkGenerated"
        Me.chkGenerated.Size = New System.Drawing.Size(114, 17)
        Me.chkGenerated.TabIndex = 77
        Me.chkGenerated.Text = "Include Generated"
        Me.chkGenerated.UseVisualStyleBackColor = True
        '
        'lblTotCount
        '
        Me.lblTotCount.AutoSize = True
        Me.lblTotCount.Location = New System.Drawing.Point(792, 3)
        Me.lblTotCount.Name = "lblTotCount"
        Me.lblTotCount.Size = New System.Drawing.Size(77, 13)
        Me.lblTotCount.TabIndex = 87
        Me.lblTotCount.Text = "Total Records:"
        '
        'btnExport
        '
        Me.btnExport.Enabled = False
        Me.btnExport.Location = New System.Drawing.Point(108, 8)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(89, 23)
        Me.btnExport.TabIndex = 80
        Me.btnExport.Text = "Export to Excel"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'chkHistorical
        '
        Me.chkHistorical.AutoSize = True
        Me.chkHistorical.Location = New System.Drawing.Point(480, 6)
        Me.chkHistorical.Name = "chkHistorical"
        Me.chkHistorical.Size = New System.Drawing.Size(107, 17)
        Me.chkHistorical.TabIndex = 76
        Me.chkHistorical.Text = "Include Historical"
        Me.chkHistorical.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(593, 2)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(91, 35)
        Me.btnSearch.TabIndex = 79
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnSearch)
        Me.Panel1.Controls.Add(Me.btnFilterClear)
        Me.Panel1.Controls.Add(Me.btnExport)
        Me.Panel1.Controls.Add(Me.btnExportXML)
        Me.Panel1.Controls.Add(Me.lblFiltCount)
        Me.Panel1.Controls.Add(Me.chkGenerated)
        Me.Panel1.Controls.Add(Me.lblTotCount)
        Me.Panel1.Controls.Add(Me.chkHistorical)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 148)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1246, 41)
        Me.Panel1.TabIndex = 63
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
        'tpObligation
        '
        Me.tpObligation.Controls.Add(Me.chkReTransfer)
        Me.tpObligation.Controls.Add(Me.Label25)
        Me.tpObligation.Controls.Add(Me.txtOblCorrection)
        Me.tpObligation.Controls.Add(Me.txtOblCountry)
        Me.tpObligation.Controls.Add(Me.txtOblActionCode)
        Me.tpObligation.Controls.Add(Me.txtOlbTransfer)
        Me.tpObligation.Controls.Add(Me.txtOblLicense)
        Me.tpObligation.Controls.Add(Me.txtOblMaterial)
        Me.tpObligation.Controls.Add(Me.txtOlbShip)
        Me.tpObligation.Controls.Add(Me.txtOlbRec)
        Me.tpObligation.Controls.Add(Me.Label23)
        Me.tpObligation.Controls.Add(Me.cbOblCountry)
        Me.tpObligation.Controls.Add(Me.Label19)
        Me.tpObligation.Controls.Add(Me.Label20)
        Me.tpObligation.Controls.Add(Me.Label22)
        Me.tpObligation.Controls.Add(Me.cbOblOperR)
        Me.tpObligation.Controls.Add(Me.Label24)
        Me.tpObligation.Controls.Add(Me.cbOblOperS)
        Me.tpObligation.Controls.Add(Me.GroupBox4)
        Me.tpObligation.Controls.Add(Me.Label28)
        Me.tpObligation.Controls.Add(Me.Label29)
        Me.tpObligation.Controls.Add(Me.Label32)
        Me.tpObligation.Controls.Add(Me.Label34)
        Me.tpObligation.Controls.Add(Me.Label35)
        Me.tpObligation.Controls.Add(Me.Label37)
        Me.tpObligation.Controls.Add(Me.Label38)
        Me.tpObligation.Location = New System.Drawing.Point(4, 22)
        Me.tpObligation.Name = "tpObligation"
        Me.tpObligation.Padding = New System.Windows.Forms.Padding(3)
        Me.tpObligation.Size = New System.Drawing.Size(1238, 122)
        Me.tpObligation.TabIndex = 1
        Me.tpObligation.Text = "Obligation Search"
        Me.tpObligation.UseVisualStyleBackColor = True
        '
        'chkReTransfer
        '
        Me.chkReTransfer.AutoSize = True
        Me.chkReTransfer.Location = New System.Drawing.Point(789, 17)
        Me.chkReTransfer.Name = "chkReTransfer"
        Me.chkReTransfer.Size = New System.Drawing.Size(111, 17)
        Me.chkReTransfer.TabIndex = 105
        Me.chkReTransfer.Text = "Re-Transfers Only"
        Me.chkReTransfer.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(406, 81)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(84, 13)
        Me.Label25.TabIndex = 104
        Me.Label25.Text = "+Correction No.:"
        '
        'txtOblCorrection
        '
        Me.txtOblCorrection.Location = New System.Drawing.Point(496, 78)
        Me.txtOblCorrection.MaxLength = 20
        Me.txtOblCorrection.Name = "txtOblCorrection"
        Me.txtOblCorrection.Size = New System.Drawing.Size(81, 20)
        Me.txtOblCorrection.TabIndex = 103
        '
        'txtOblCountry
        '
        Me.txtOblCountry.Location = New System.Drawing.Point(672, 19)
        Me.txtOblCountry.MaxLength = 20
        Me.txtOblCountry.Name = "txtOblCountry"
        Me.txtOblCountry.Size = New System.Drawing.Size(100, 20)
        Me.txtOblCountry.TabIndex = 102
        '
        'txtOblActionCode
        '
        Me.txtOblActionCode.Location = New System.Drawing.Point(672, 49)
        Me.txtOblActionCode.MaxLength = 20
        Me.txtOblActionCode.Name = "txtOblActionCode"
        Me.txtOblActionCode.Size = New System.Drawing.Size(100, 20)
        Me.txtOblActionCode.TabIndex = 98
        '
        'txtOlbTransfer
        '
        Me.txtOlbTransfer.Location = New System.Drawing.Point(93, 72)
        Me.txtOlbTransfer.MaxLength = 8
        Me.txtOlbTransfer.Name = "txtOlbTransfer"
        Me.txtOlbTransfer.Size = New System.Drawing.Size(100, 20)
        Me.txtOlbTransfer.TabIndex = 64
        '
        'txtOblLicense
        '
        Me.txtOblLicense.Location = New System.Drawing.Point(477, 46)
        Me.txtOblLicense.MaxLength = 10
        Me.txtOblLicense.Name = "txtOblLicense"
        Me.txtOblLicense.Size = New System.Drawing.Size(100, 20)
        Me.txtOblLicense.TabIndex = 70
        '
        'txtOblMaterial
        '
        Me.txtOblMaterial.Location = New System.Drawing.Point(477, 18)
        Me.txtOblMaterial.MaxLength = 20
        Me.txtOblMaterial.Name = "txtOblMaterial"
        Me.txtOblMaterial.Size = New System.Drawing.Size(100, 20)
        Me.txtOblMaterial.TabIndex = 65
        '
        'txtOlbShip
        '
        Me.txtOlbShip.Location = New System.Drawing.Point(93, 16)
        Me.txtOlbShip.MaxLength = 4
        Me.txtOlbShip.Name = "txtOlbShip"
        Me.txtOlbShip.Size = New System.Drawing.Size(100, 20)
        Me.txtOlbShip.TabIndex = 62
        '
        'txtOlbRec
        '
        Me.txtOlbRec.Location = New System.Drawing.Point(93, 43)
        Me.txtOlbRec.MaxLength = 4
        Me.txtOlbRec.Name = "txtOlbRec"
        Me.txtOlbRec.Size = New System.Drawing.Size(100, 20)
        Me.txtOlbRec.TabIndex = 63
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(589, 24)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(83, 13)
        Me.Label23.TabIndex = 101
        Me.Label23.Text = "+Country of Obl:"
        '
        'cbOblCountry
        '
        Me.cbOblCountry.FormattingEnabled = True
        Me.cbOblCountry.Location = New System.Drawing.Point(662, 77)
        Me.cbOblCountry.Name = "cbOblCountry"
        Me.cbOblCountry.Size = New System.Drawing.Size(110, 21)
        Me.cbOblCountry.TabIndex = 100
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(578, 80)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(67, 13)
        Me.Label19.TabIndex = 99
        Me.Label19.Text = "RIS Country:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(1029, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(169, 13)
        Me.Label20.TabIndex = 97
        Me.Label20.Text = "+ allows comma separated values."
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(592, 52)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(74, 13)
        Me.Label22.TabIndex = 95
        Me.Label22.Text = "+Action Code:"
        '
        'cbOblOperR
        '
        Me.cbOblOperR.FormattingEnabled = True
        Me.cbOblOperR.Location = New System.Drawing.Point(887, 77)
        Me.cbOblOperR.Name = "cbOblOperR"
        Me.cbOblOperR.Size = New System.Drawing.Size(50, 21)
        Me.cbOblOperR.TabIndex = 75
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(786, 80)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(100, 13)
        Me.Label24.TabIndex = 91
        Me.Label24.Text = "Operation Type (R):"
        '
        'cbOblOperS
        '
        Me.cbOblOperS.FormattingEnabled = True
        Me.cbOblOperS.Location = New System.Drawing.Point(887, 50)
        Me.cbOblOperS.Name = "cbOblOperS"
        Me.cbOblOperS.Size = New System.Drawing.Size(50, 21)
        Me.cbOblOperS.TabIndex = 74
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.txtOblFrom)
        Me.GroupBox4.Controls.Add(Me.txtOblTo)
        Me.GroupBox4.Controls.Add(Me.Label27)
        Me.GroupBox4.Controls.Add(Me.txtOblProcess)
        Me.GroupBox4.Controls.Add(Me.rbOblActionDate)
        Me.GroupBox4.Location = New System.Drawing.Point(199, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(192, 99)
        Me.GroupBox4.TabIndex = 89
        Me.GroupBox4.TabStop = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(46, 64)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(23, 13)
        Me.Label26.TabIndex = 15
        Me.Label26.Text = "To:"
        '
        'txtOblFrom
        '
        Me.txtOblFrom.Location = New System.Drawing.Point(75, 41)
        Me.txtOblFrom.MaxLength = 10
        Me.txtOblFrom.Name = "txtOblFrom"
        Me.txtOblFrom.Size = New System.Drawing.Size(100, 20)
        Me.txtOblFrom.TabIndex = 4
        '
        'txtOblTo
        '
        Me.txtOblTo.Location = New System.Drawing.Point(75, 66)
        Me.txtOblTo.MaxLength = 10
        Me.txtOblTo.Name = "txtOblTo"
        Me.txtOblTo.Size = New System.Drawing.Size(100, 20)
        Me.txtOblTo.TabIndex = 5
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(36, 41)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(33, 13)
        Me.Label27.TabIndex = 14
        Me.Label27.Text = "From:"
        '
        'txtOblProcess
        '
        Me.txtOblProcess.AutoSize = True
        Me.txtOblProcess.Location = New System.Drawing.Point(93, 16)
        Me.txtOblProcess.Name = "txtOblProcess"
        Me.txtOblProcess.Size = New System.Drawing.Size(96, 17)
        Me.txtOblProcess.TabIndex = 42
        Me.txtOblProcess.Text = "Process Period"
        Me.txtOblProcess.UseVisualStyleBackColor = True
        '
        'rbOblActionDate
        '
        Me.rbOblActionDate.AutoSize = True
        Me.rbOblActionDate.Checked = True
        Me.rbOblActionDate.Location = New System.Drawing.Point(6, 16)
        Me.rbOblActionDate.Name = "rbOblActionDate"
        Me.rbOblActionDate.Size = New System.Drawing.Size(81, 17)
        Me.rbOblActionDate.TabIndex = 41
        Me.rbOblActionDate.TabStop = True
        Me.rbOblActionDate.Text = "Action Date"
        Me.rbOblActionDate.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(786, 53)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(99, 13)
        Me.Label28.TabIndex = 88
        Me.Label28.Text = "Operation Type (S):"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(21, 77)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(70, 13)
        Me.Label29.TabIndex = 84
        Me.Label29.Text = "*Transfer No:"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(1029, 37)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(185, 13)
        Me.Label32.TabIndex = 85
        Me.Label32.Text = "* use % as wild card when searching. "
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(420, 49)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(51, 13)
        Me.Label34.TabIndex = 82
        Me.Label34.Text = "*License:"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(397, 25)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(80, 13)
        Me.Label35.TabIndex = 81
        Me.Label35.Text = "+Material Type:"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(20, 22)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(71, 13)
        Me.Label37.TabIndex = 71
        Me.Label37.Text = "*Shipper RIS:"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(13, 49)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(78, 13)
        Me.Label38.TabIndex = 69
        Me.Label38.Text = "*Reciever RIS:"
        '
        'tpTransaction
        '
        Me.tpTransaction.Controls.Add(Me.txtCorrectionNo)
        Me.tpTransaction.Controls.Add(Me.txtActionCode)
        Me.tpTransaction.Controls.Add(Me.txtBatch)
        Me.tpTransaction.Controls.Add(Me.txtUseCode)
        Me.tpTransaction.Controls.Add(Me.txtTransfer)
        Me.tpTransaction.Controls.Add(Me.txtProject)
        Me.tpTransaction.Controls.Add(Me.txtLicense)
        Me.tpTransaction.Controls.Add(Me.txtMaterial)
        Me.tpTransaction.Controls.Add(Me.txtCompCode)
        Me.tpTransaction.Controls.Add(Me.txtShipRIS)
        Me.tpTransaction.Controls.Add(Me.txtRecRIS)
        Me.tpTransaction.Controls.Add(Me.Label21)
        Me.tpTransaction.Controls.Add(Me.cbCountry)
        Me.tpTransaction.Controls.Add(Me.Label18)
        Me.tpTransaction.Controls.Add(Me.Label17)
        Me.tpTransaction.Controls.Add(Me.Label16)
        Me.tpTransaction.Controls.Add(Me.Label15)
        Me.tpTransaction.Controls.Add(Me.cbOperTypeR)
        Me.tpTransaction.Controls.Add(Me.Label11)
        Me.tpTransaction.Controls.Add(Me.Label14)
        Me.tpTransaction.Controls.Add(Me.cbOwnerCode)
        Me.tpTransaction.Controls.Add(Me.cbOperTypeS)
        Me.tpTransaction.Controls.Add(Me.GroupBox1)
        Me.tpTransaction.Controls.Add(Me.Label13)
        Me.tpTransaction.Controls.Add(Me.Label9)
        Me.tpTransaction.Controls.Add(Me.Label12)
        Me.tpTransaction.Controls.Add(Me.Label10)
        Me.tpTransaction.Controls.Add(Me.Label8)
        Me.tpTransaction.Controls.Add(Me.Label1)
        Me.tpTransaction.Controls.Add(Me.Label7)
        Me.tpTransaction.Controls.Add(Me.Label6)
        Me.tpTransaction.Controls.Add(Me.Label3)
        Me.tpTransaction.Controls.Add(Me.Label2)
        Me.tpTransaction.Location = New System.Drawing.Point(4, 22)
        Me.tpTransaction.Name = "tpTransaction"
        Me.tpTransaction.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTransaction.Size = New System.Drawing.Size(1238, 122)
        Me.tpTransaction.TabIndex = 0
        Me.tpTransaction.Text = "Transaction Search"
        Me.tpTransaction.UseVisualStyleBackColor = True
        '
        'txtCorrectionNo
        '
        Me.txtCorrectionNo.Location = New System.Drawing.Point(673, 89)
        Me.txtCorrectionNo.MaxLength = 20
        Me.txtCorrectionNo.Name = "txtCorrectionNo"
        Me.txtCorrectionNo.Size = New System.Drawing.Size(100, 20)
        Me.txtCorrectionNo.TabIndex = 102
        '
        'txtActionCode
        '
        Me.txtActionCode.Location = New System.Drawing.Point(672, 62)
        Me.txtActionCode.MaxLength = 20
        Me.txtActionCode.Name = "txtActionCode"
        Me.txtActionCode.Size = New System.Drawing.Size(100, 20)
        Me.txtActionCode.TabIndex = 98
        '
        'txtBatch
        '
        Me.txtBatch.Location = New System.Drawing.Point(837, 17)
        Me.txtBatch.MaxLength = 16
        Me.txtBatch.Name = "txtBatch"
        Me.txtBatch.Size = New System.Drawing.Size(100, 20)
        Me.txtBatch.TabIndex = 73
        '
        'txtUseCode
        '
        Me.txtUseCode.Location = New System.Drawing.Point(672, 36)
        Me.txtUseCode.MaxLength = 2
        Me.txtUseCode.Name = "txtUseCode"
        Me.txtUseCode.Size = New System.Drawing.Size(50, 20)
        Me.txtUseCode.TabIndex = 72
        '
        'txtTransfer
        '
        Me.txtTransfer.Location = New System.Drawing.Point(93, 72)
        Me.txtTransfer.MaxLength = 8
        Me.txtTransfer.Name = "txtTransfer"
        Me.txtTransfer.Size = New System.Drawing.Size(100, 20)
        Me.txtTransfer.TabIndex = 64
        '
        'txtProject
        '
        Me.txtProject.Location = New System.Drawing.Point(477, 77)
        Me.txtProject.MaxLength = 10
        Me.txtProject.Name = "txtProject"
        Me.txtProject.Size = New System.Drawing.Size(100, 20)
        Me.txtProject.TabIndex = 67
        '
        'txtLicense
        '
        Me.txtLicense.Location = New System.Drawing.Point(1013, 16)
        Me.txtLicense.MaxLength = 10
        Me.txtLicense.Name = "txtLicense"
        Me.txtLicense.Size = New System.Drawing.Size(100, 20)
        Me.txtLicense.TabIndex = 70
        '
        'txtMaterial
        '
        Me.txtMaterial.Location = New System.Drawing.Point(477, 18)
        Me.txtMaterial.MaxLength = 20
        Me.txtMaterial.Name = "txtMaterial"
        Me.txtMaterial.Size = New System.Drawing.Size(100, 20)
        Me.txtMaterial.TabIndex = 65
        '
        'txtCompCode
        '
        Me.txtCompCode.Location = New System.Drawing.Point(477, 49)
        Me.txtCompCode.MaxLength = 30
        Me.txtCompCode.Name = "txtCompCode"
        Me.txtCompCode.Size = New System.Drawing.Size(100, 20)
        Me.txtCompCode.TabIndex = 66
        '
        'txtShipRIS
        '
        Me.txtShipRIS.Location = New System.Drawing.Point(93, 16)
        Me.txtShipRIS.MaxLength = 4
        Me.txtShipRIS.Name = "txtShipRIS"
        Me.txtShipRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtShipRIS.TabIndex = 62
        '
        'txtRecRIS
        '
        Me.txtRecRIS.Location = New System.Drawing.Point(93, 43)
        Me.txtRecRIS.MaxLength = 4
        Me.txtRecRIS.Name = "txtRecRIS"
        Me.txtRecRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtRecRIS.TabIndex = 63
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(587, 94)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(84, 13)
        Me.Label21.TabIndex = 101
        Me.Label21.Text = "+Correction No.:"
        '
        'cbCountry
        '
        Me.cbCountry.FormattingEnabled = True
        Me.cbCountry.Location = New System.Drawing.Point(992, 45)
        Me.cbCountry.Name = "cbCountry"
        Me.cbCountry.Size = New System.Drawing.Size(121, 21)
        Me.cbCountry.TabIndex = 100
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(943, 45)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(46, 13)
        Me.Label18.TabIndex = 99
        Me.Label18.Text = "Country:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(1047, 74)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(169, 13)
        Me.Label17.TabIndex = 97
        Me.Label17.Text = "+ allows comma separated values."
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(598, 67)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(74, 13)
        Me.Label16.TabIndex = 95
        Me.Label16.Text = "+Action Code:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(786, 23)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(42, 13)
        Me.Label15.TabIndex = 92
        Me.Label15.Text = "*Batch:"
        '
        'cbOperTypeR
        '
        Me.cbOperTypeR.FormattingEnabled = True
        Me.cbOperTypeR.Location = New System.Drawing.Point(887, 77)
        Me.cbOperTypeR.Name = "cbOperTypeR"
        Me.cbOperTypeR.Size = New System.Drawing.Size(50, 21)
        Me.cbOperTypeR.TabIndex = 75
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(786, 80)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 13)
        Me.Label11.TabIndex = 91
        Me.Label11.Text = "Operation Type (R):"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(609, 40)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(61, 13)
        Me.Label14.TabIndex = 90
        Me.Label14.Text = "*Use Code:"
        '
        'cbOwnerCode
        '
        Me.cbOwnerCode.FormattingEnabled = True
        Me.cbOwnerCode.Location = New System.Drawing.Point(672, 5)
        Me.cbOwnerCode.Name = "cbOwnerCode"
        Me.cbOwnerCode.Size = New System.Drawing.Size(50, 21)
        Me.cbOwnerCode.TabIndex = 68
        '
        'cbOperTypeS
        '
        Me.cbOperTypeS.FormattingEnabled = True
        Me.cbOperTypeS.Location = New System.Drawing.Point(887, 50)
        Me.cbOperTypeS.Name = "cbOperTypeS"
        Me.cbOperTypeS.Size = New System.Drawing.Size(50, 21)
        Me.cbOperTypeS.TabIndex = 74
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtFrom)
        Me.GroupBox1.Controls.Add(Me.txtTo)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.rbProcess)
        Me.GroupBox1.Controls.Add(Me.rbActionDate)
        Me.GroupBox1.Location = New System.Drawing.Point(199, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(192, 99)
        Me.GroupBox1.TabIndex = 89
        Me.GroupBox1.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(46, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "To:"
        '
        'txtFrom
        '
        Me.txtFrom.Location = New System.Drawing.Point(75, 41)
        Me.txtFrom.MaxLength = 10
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(100, 20)
        Me.txtFrom.TabIndex = 4
        '
        'txtTo
        '
        Me.txtTo.Location = New System.Drawing.Point(75, 66)
        Me.txtTo.MaxLength = 10
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(100, 20)
        Me.txtTo.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(36, 41)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "From:"
        '
        'rbProcess
        '
        Me.rbProcess.AutoSize = True
        Me.rbProcess.Location = New System.Drawing.Point(93, 16)
        Me.rbProcess.Name = "rbProcess"
        Me.rbProcess.Size = New System.Drawing.Size(96, 17)
        Me.rbProcess.TabIndex = 42
        Me.rbProcess.Text = "Process Period"
        Me.rbProcess.UseVisualStyleBackColor = True
        '
        'rbActionDate
        '
        Me.rbActionDate.AutoSize = True
        Me.rbActionDate.Checked = True
        Me.rbActionDate.Location = New System.Drawing.Point(6, 16)
        Me.rbActionDate.Name = "rbActionDate"
        Me.rbActionDate.Size = New System.Drawing.Size(81, 17)
        Me.rbActionDate.TabIndex = 41
        Me.rbActionDate.TabStop = True
        Me.rbActionDate.Text = "Action Date"
        Me.rbActionDate.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(786, 53)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(99, 13)
        Me.Label13.TabIndex = 88
        Me.Label13.Text = "Operation Type (S):"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(21, 77)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 13)
        Me.Label9.TabIndex = 84
        Me.Label9.Text = "*Transfer No:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(598, 11)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(68, 13)
        Me.Label12.TabIndex = 86
        Me.Label12.Text = "Owner code:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(1047, 95)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(185, 13)
        Me.Label10.TabIndex = 85
        Me.Label10.Text = "* use % as wild card when searching. "
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(424, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 83
        Me.Label8.Text = "*Project:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(956, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 82
        Me.Label1.Text = "*License:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(397, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 81
        Me.Label7.Text = "+Material Type:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(406, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 78
        Me.Label6.Text = "+Comp Code:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 71
        Me.Label3.Text = "*Shipper RIS:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 69
        Me.Label2.Text = "*Reciever RIS:"
        '
        'tcSearchType
        '
        Me.tcSearchType.Controls.Add(Me.tpTransaction)
        Me.tcSearchType.Controls.Add(Me.tpObligation)
        Me.tcSearchType.Dock = System.Windows.Forms.DockStyle.Top
        Me.tcSearchType.Location = New System.Drawing.Point(0, 0)
        Me.tcSearchType.Name = "tcSearchType"
        Me.tcSearchType.SelectedIndex = 0
        Me.tcSearchType.Size = New System.Drawing.Size(1246, 148)
        Me.tcSearchType.TabIndex = 62
        '
        'TransSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1246, 617)
        Me.Controls.Add(Me.dgvMainLookUp)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.tcSearchType)
        Me.Name = "TransSearch"
        Me.Text = "Transaction Search"
        CType(Me.dgvMainLookUp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.LookUpBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClsConnBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClsConnBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpObligation.ResumeLayout(False)
        Me.tpObligation.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.tpTransaction.ResumeLayout(False)
        Me.tpTransaction.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tcSearchType.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ClsConnBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents LookUpBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents dgvMainLookUp As Zuby.ADGV.AdvancedDataGridView
    Friend WithEvents ClsConnBindingSource1 As BindingSource
    Friend WithEvents lblFiltCount As Label
    Friend WithEvents btnExportXML As Button
    Friend WithEvents btnFilterClear As Button
    Friend WithEvents chkGenerated As CheckBox
    Friend WithEvents lblTotCount As Label
    Friend WithEvents btnExport As Button
    Friend WithEvents chkHistorical As CheckBox
    Friend WithEvents btnSearch As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents tpObligation As TabPage
    Friend WithEvents chkReTransfer As CheckBox
    Friend WithEvents Label25 As Label
    Friend WithEvents txtOblCorrection As TextBox
    Friend WithEvents txtOblCountry As TextBox
    Friend WithEvents txtOblActionCode As TextBox
    Friend WithEvents txtOlbTransfer As TextBox
    Friend WithEvents txtOblLicense As TextBox
    Friend WithEvents txtOblMaterial As TextBox
    Friend WithEvents txtOlbShip As TextBox
    Friend WithEvents txtOlbRec As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents cbOblCountry As ComboBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents cbOblOperR As ComboBox
    Friend WithEvents Label24 As Label
    Friend WithEvents cbOblOperS As ComboBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Label26 As Label
    Friend WithEvents txtOblFrom As TextBox
    Friend WithEvents txtOblTo As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents txtOblProcess As RadioButton
    Friend WithEvents rbOblActionDate As RadioButton
    Friend WithEvents Label28 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents tpTransaction As TabPage
    Friend WithEvents txtCorrectionNo As TextBox
    Friend WithEvents txtActionCode As TextBox
    Friend WithEvents txtBatch As TextBox
    Friend WithEvents txtUseCode As TextBox
    Friend WithEvents txtTransfer As TextBox
    Friend WithEvents txtProject As TextBox
    Friend WithEvents txtLicense As TextBox
    Friend WithEvents txtMaterial As TextBox
    Friend WithEvents txtCompCode As TextBox
    Friend WithEvents txtShipRIS As TextBox
    Friend WithEvents txtRecRIS As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents cbCountry As ComboBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents cbOperTypeR As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents cbOwnerCode As ComboBox
    Friend WithEvents cbOperTypeS As ComboBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtFrom As TextBox
    Friend WithEvents txtTo As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents rbProcess As RadioButton
    Friend WithEvents rbActionDate As RadioButton
    Friend WithEvents Label13 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents tcSearchType As TabControl
End Class
