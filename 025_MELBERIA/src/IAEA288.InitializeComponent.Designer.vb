Partial Class IAEA288
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.tpICR = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.dgvResults = New Zuby.ADGV.AdvancedDataGridView()
        Me.dgvChanges = New Zuby.ADGV.AdvancedDataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnToHTML = New System.Windows.Forms.Button()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnCSV = New System.Windows.Forms.Button()
        Me.txtChangeComments = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnToExcel = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnForceMaterial = New System.Windows.Forms.Button()
        Me.txtMaterialID = New System.Windows.Forms.TextBox()
        Me.btnForce = New System.Windows.Forms.Button()
        Me.txtRepNo = New System.Windows.Forms.TextBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtReportNumber = New System.Windows.Forms.TextBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.lblForce = New System.Windows.Forms.LinkLabel()
        Me.btnIAEASubmit = New System.Windows.Forms.Button()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblLastReport = New System.Windows.Forms.Label()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.btnProcess = New System.Windows.Forms.Button()
        Me.cbRIS = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tcMain = New System.Windows.Forms.TabControl()
        Me.tpCN = New System.Windows.Forms.TabPage()
        Me.dgvCN = New Zuby.ADGV.AdvancedDataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TXTCNRRIS = New System.Windows.Forms.TextBox()
        Me.txtCNSRIS = New System.Windows.Forms.TextBox()
        Me.btnToTxtCN = New System.Windows.Forms.Button()
        Me.lblLastReportCN = New System.Windows.Forms.Label()
        Me.btnFindCN = New System.Windows.Forms.Button()
        Me.txtCNReportNumber = New System.Windows.Forms.TextBox()
        Me.tpTR = New System.Windows.Forms.TabPage()
        Me.dgvTR = New Zuby.ADGV.AdvancedDataGridView()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.btnGenTR = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.txtTRRecRIS = New System.Windows.Forms.TextBox()
        Me.txtTRShipRIS = New System.Windows.Forms.TextBox()
        Me.btnToExtTR = New System.Windows.Forms.Button()
        Me.lblTR = New System.Windows.Forms.Label()
        Me.btnFindTR = New System.Windows.Forms.Button()
        Me.txtTRRepNo = New System.Windows.Forms.TextBox()
        Me.tpMBR = New System.Windows.Forms.TabPage()
        Me.dgvMBR = New Zuby.ADGV.AdvancedDataGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.txtDelMBR = New System.Windows.Forms.TextBox()
        Me.btnDelMBR = New System.Windows.Forms.Button()
        Me.lblMBRLastSubmitted = New System.Windows.Forms.Label()
        Me.lblMBRLast = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtMBRRepNumber = New System.Windows.Forms.TextBox()
        Me.btnSearchMBR = New System.Windows.Forms.Button()
        Me.btnSubmitMBR = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnGenMBR = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.txtMBREndDt = New System.Windows.Forms.TextBox()
        Me.txtMBRStartDt = New System.Windows.Forms.TextBox()
        Me.btnMBRToTXT = New System.Windows.Forms.Button()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.lblMBRUser = New System.Windows.Forms.Label()
        Me.txtMBRChangeComments = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnSaveMBR = New System.Windows.Forms.Button()
        Me.tpSearch = New System.Windows.Forms.TabPage()
        Me.adgSearchResults = New Zuby.ADGV.AdvancedDataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtPastReport = New System.Windows.Forms.TextBox()
        Me.btnFind = New System.Windows.Forms.Button()
        Me.llFindInfo = New System.Windows.Forms.LinkLabel()
        Me.txtShipRIS = New System.Windows.Forms.TextBox()
        Me.txtBatch = New System.Windows.Forms.TextBox()
        Me.txtRec = New System.Windows.Forms.TextBox()
        Me.txtTransfer = New System.Windows.Forms.TextBox()
        Me.tpReportNumbers = New System.Windows.Forms.TabPage()
        Me.dgvReportNumber = New Zuby.ADGV.AdvancedDataGridView()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.btnAddReport = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.tpICR.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvChanges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.tpCN.SuspendLayout()
        CType(Me.dgvCN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTR.SuspendLayout()
        CType(Me.dgvTR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpMBR.SuspendLayout()
        CType(Me.dgvMBR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        Me.tpSearch.SuspendLayout()
        CType(Me.adgSearchResults, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.tpReportNumbers.SuspendLayout()
        CType(Me.dgvReportNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tpICR
        '
        Me.tpICR.Controls.Add(Me.SplitContainer1)
        Me.tpICR.Controls.Add(Me.Panel4)
        Me.tpICR.Controls.Add(Me.Panel1)
        Me.tpICR.Location = New System.Drawing.Point(4, 22)
        Me.tpICR.Name = "tpICR"
        Me.tpICR.Padding = New System.Windows.Forms.Padding(3)
        Me.tpICR.Size = New System.Drawing.Size(1276, 523)
        Me.tpICR.TabIndex = 0
        Me.tpICR.Text = "IAEA288"
        Me.tpICR.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 83)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dgvResults)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgvChanges)
        Me.SplitContainer1.Size = New System.Drawing.Size(1270, 387)
        Me.SplitContainer1.SplitterDistance = 329
        Me.SplitContainer1.TabIndex = 9
        '
        'dgvResults
        '
        Me.dgvResults.AllowUserToAddRows = False
        Me.dgvResults.AllowUserToDeleteRows = False
        Me.dgvResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvResults.FilterAndSortEnabled = True
        Me.dgvResults.Location = New System.Drawing.Point(0, 0)
        Me.dgvResults.Name = "dgvResults"
        Me.dgvResults.Size = New System.Drawing.Size(1270, 329)
        Me.dgvResults.TabIndex = 3
        '
        'dgvChanges
        '
        Me.dgvChanges.AllowUserToAddRows = False
        Me.dgvChanges.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvChanges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvChanges.FilterAndSortEnabled = True
        Me.dgvChanges.Location = New System.Drawing.Point(0, 0)
        Me.dgvChanges.Name = "dgvChanges"
        Me.dgvChanges.Size = New System.Drawing.Size(1270, 54)
        Me.dgvChanges.TabIndex = 5
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnToHTML)
        Me.Panel4.Controls.Add(Me.lblUser)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.btnCSV)
        Me.Panel4.Controls.Add(Me.txtChangeComments)
        Me.Panel4.Controls.Add(Me.btnSave)
        Me.Panel4.Controls.Add(Me.btnToExcel)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(3, 470)
        Me.Panel4.MaximumSize = New System.Drawing.Size(0, 50)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1270, 50)
        Me.Panel4.TabIndex = 7
        '
        'btnToHTML
        '
        Me.btnToHTML.Location = New System.Drawing.Point(1006, 13)
        Me.btnToHTML.Name = "btnToHTML"
        Me.btnToHTML.Size = New System.Drawing.Size(75, 23)
        Me.btnToHTML.TabIndex = 17
        Me.btnToHTML.Text = "To HTML"
        Me.btnToHTML.UseVisualStyleBackColor = True
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(629, 21)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(39, 13)
        Me.lblUser.TabIndex = 5
        Me.lblUser.Text = "Label1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(133, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Change notes:"
        '
        'btnCSV
        '
        Me.btnCSV.Location = New System.Drawing.Point(1168, 12)
        Me.btnCSV.Name = "btnCSV"
        Me.btnCSV.Size = New System.Drawing.Size(75, 23)
        Me.btnCSV.TabIndex = 16
        Me.btnCSV.Text = "to TXT"
        Me.btnCSV.UseVisualStyleBackColor = True
        '
        'txtChangeComments
        '
        Me.txtChangeComments.Location = New System.Drawing.Point(215, 15)
        Me.txtChangeComments.Name = "txtChangeComments"
        Me.txtChangeComments.Size = New System.Drawing.Size(374, 20)
        Me.txtChangeComments.TabIndex = 3
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(17, 15)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Save Changes"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnToExcel
        '
        Me.btnToExcel.Location = New System.Drawing.Point(1087, 12)
        Me.btnToExcel.Name = "btnToExcel"
        Me.btnToExcel.Size = New System.Drawing.Size(75, 23)
        Me.btnToExcel.TabIndex = 3
        Me.btnToExcel.Text = "to Excel"
        Me.btnToExcel.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.btnForceMaterial)
        Me.Panel1.Controls.Add(Me.txtMaterialID)
        Me.Panel1.Controls.Add(Me.btnForce)
        Me.Panel1.Controls.Add(Me.txtRepNo)
        Me.Panel1.Controls.Add(Me.btnSearch)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.txtReportNumber)
        Me.Panel1.Controls.Add(Me.btnDelete)
        Me.Panel1.Controls.Add(Me.lblForce)
        Me.Panel1.Controls.Add(Me.btnIAEASubmit)
        Me.Panel1.Controls.Add(Me.txtStartDate)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtEndDate)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.lblLastReport)
        Me.Panel1.Controls.Add(Me.lblTotal)
        Me.Panel1.Controls.Add(Me.btnProcess)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.MaximumSize = New System.Drawing.Size(0, 80)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1270, 80)
        Me.Panel1.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(98, 19)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(61, 13)
        Me.Label13.TabIndex = 34
        Me.Label13.Text = "Material ID:"
        '
        'btnForceMaterial
        '
        Me.btnForceMaterial.Location = New System.Drawing.Point(233, 10)
        Me.btnForceMaterial.Name = "btnForceMaterial"
        Me.btnForceMaterial.Size = New System.Drawing.Size(43, 23)
        Me.btnForceMaterial.TabIndex = 33
        Me.btnForceMaterial.Text = "Add"
        Me.btnForceMaterial.UseVisualStyleBackColor = True
        '
        'txtMaterialID
        '
        Me.txtMaterialID.Location = New System.Drawing.Point(165, 12)
        Me.txtMaterialID.Name = "txtMaterialID"
        Me.txtMaterialID.Size = New System.Drawing.Size(62, 20)
        Me.txtMaterialID.TabIndex = 32
        '
        'btnForce
        '
        Me.btnForce.Location = New System.Drawing.Point(113, 51)
        Me.btnForce.Name = "btnForce"
        Me.btnForce.Size = New System.Drawing.Size(75, 23)
        Me.btnForce.TabIndex = 31
        Me.btnForce.Text = "Force Lines"
        Me.btnForce.UseVisualStyleBackColor = True
        '
        'txtRepNo
        '
        Me.txtRepNo.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtRepNo.Location = New System.Drawing.Point(358, 8)
        Me.txtRepNo.Name = "txtRepNo"
        Me.txtRepNo.Size = New System.Drawing.Size(100, 20)
        Me.txtRepNo.TabIndex = 29
        Me.txtRepNo.Text = "Report Number"
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(472, 7)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(75, 23)
        Me.btnSearch.TabIndex = 30
        Me.btnSearch.Text = "Find"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.iaea_logo
        Me.PictureBox1.Location = New System.Drawing.Point(3, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(89, 72)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 24
        Me.PictureBox1.TabStop = False
        '
        'txtReportNumber
        '
        Me.txtReportNumber.Location = New System.Drawing.Point(1168, 8)
        Me.txtReportNumber.Name = "txtReportNumber"
        Me.txtReportNumber.Size = New System.Drawing.Size(75, 20)
        Me.txtReportNumber.TabIndex = 18
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(1168, 33)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnDelete.TabIndex = 17
        Me.btnDelete.Text = "Delete Report"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'lblForce
        '
        Me.lblForce.AutoSize = True
        Me.lblForce.Location = New System.Drawing.Point(194, 61)
        Me.lblForce.Name = "lblForce"
        Me.lblForce.Size = New System.Drawing.Size(59, 13)
        Me.lblForce.TabIndex = 14
        Me.lblForce.TabStop = True
        Me.lblForce.Text = "LinkLabel1"
        '
        'btnIAEASubmit
        '
        Me.btnIAEASubmit.Location = New System.Drawing.Point(856, 8)
        Me.btnIAEASubmit.Name = "btnIAEASubmit"
        Me.btnIAEASubmit.Size = New System.Drawing.Size(106, 37)
        Me.btnIAEASubmit.TabIndex = 13
        Me.btnIAEASubmit.Text = "Mark Submitted"
        Me.btnIAEASubmit.UseVisualStyleBackColor = True
        '
        'txtStartDate
        '
        Me.txtStartDate.Location = New System.Drawing.Point(659, 6)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(100, 20)
        Me.txtStartDate.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(572, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Start Date:"
        '
        'txtEndDate
        '
        Me.txtEndDate.Location = New System.Drawing.Point(659, 31)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(100, 20)
        Me.txtEndDate.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(572, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "End Date:"
        '
        'lblLastReport
        '
        Me.lblLastReport.AutoSize = True
        Me.lblLastReport.Location = New System.Drawing.Point(355, 38)
        Me.lblLastReport.Name = "lblLastReport"
        Me.lblLastReport.Size = New System.Drawing.Size(68, 13)
        Me.lblLastReport.TabIndex = 8
        Me.lblLastReport.Text = "Last Report: "
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(580, 61)
        Me.lblTotal.MinimumSize = New System.Drawing.Size(30, 0)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(30, 13)
        Me.lblTotal.TabIndex = 4
        '
        'btnProcess
        '
        Me.btnProcess.Location = New System.Drawing.Point(764, 7)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(75, 38)
        Me.btnProcess.TabIndex = 2
        Me.btnProcess.Text = "Process"
        Me.btnProcess.UseVisualStyleBackColor = True
        '
        'cbRIS
        '
        Me.cbRIS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbRIS.FormattingEnabled = True
        Me.cbRIS.Location = New System.Drawing.Point(74, 7)
        Me.cbRIS.Name = "cbRIS"
        Me.cbRIS.Size = New System.Drawing.Size(419, 21)
        Me.cbRIS.TabIndex = 28
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(35, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 13)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "RIS:"
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.tpICR)
        Me.tcMain.Controls.Add(Me.tpCN)
        Me.tcMain.Controls.Add(Me.tpTR)
        Me.tcMain.Controls.Add(Me.tpMBR)
        Me.tcMain.Controls.Add(Me.tpSearch)
        Me.tcMain.Controls.Add(Me.tpReportNumbers)
        Me.tcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMain.Location = New System.Drawing.Point(0, 35)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.Size = New System.Drawing.Size(1284, 549)
        Me.tcMain.TabIndex = 0
        '
        'tpCN
        '
        Me.tpCN.Controls.Add(Me.dgvCN)
        Me.tpCN.Controls.Add(Me.Panel3)
        Me.tpCN.Location = New System.Drawing.Point(4, 22)
        Me.tpCN.Name = "tpCN"
        Me.tpCN.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCN.Size = New System.Drawing.Size(1276, 523)
        Me.tpCN.TabIndex = 1
        Me.tpCN.Text = "IAEA288 CN"
        Me.tpCN.UseVisualStyleBackColor = True
        '
        'dgvCN
        '
        Me.dgvCN.AllowUserToAddRows = False
        Me.dgvCN.AllowUserToDeleteRows = False
        Me.dgvCN.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCN.FilterAndSortEnabled = True
        Me.dgvCN.Location = New System.Drawing.Point(3, 73)
        Me.dgvCN.Name = "dgvCN"
        Me.dgvCN.Size = New System.Drawing.Size(1270, 447)
        Me.dgvCN.TabIndex = 3
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.PictureBox2)
        Me.Panel3.Controls.Add(Me.TXTCNRRIS)
        Me.Panel3.Controls.Add(Me.txtCNSRIS)
        Me.Panel3.Controls.Add(Me.btnToTxtCN)
        Me.Panel3.Controls.Add(Me.lblLastReportCN)
        Me.Panel3.Controls.Add(Me.btnFindCN)
        Me.Panel3.Controls.Add(Me.txtCNReportNumber)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.MaximumSize = New System.Drawing.Size(0, 70)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1270, 70)
        Me.Panel3.TabIndex = 4
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.iaea_logo
        Me.PictureBox2.Location = New System.Drawing.Point(3, 2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(87, 67)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 25
        Me.PictureBox2.TabStop = False
        '
        'TXTCNRRIS
        '
        Me.TXTCNRRIS.ForeColor = System.Drawing.SystemColors.GrayText
        Me.TXTCNRRIS.Location = New System.Drawing.Point(424, 40)
        Me.TXTCNRRIS.Name = "TXTCNRRIS"
        Me.TXTCNRRIS.Size = New System.Drawing.Size(100, 20)
        Me.TXTCNRRIS.TabIndex = 20
        Me.TXTCNRRIS.Text = "Receiver RIS"
        '
        'txtCNSRIS
        '
        Me.txtCNSRIS.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtCNSRIS.Location = New System.Drawing.Point(424, 8)
        Me.txtCNSRIS.Name = "txtCNSRIS"
        Me.txtCNSRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtCNSRIS.TabIndex = 19
        Me.txtCNSRIS.Text = "Shipper RIS"
        '
        'btnToTxtCN
        '
        Me.btnToTxtCN.Location = New System.Drawing.Point(675, 36)
        Me.btnToTxtCN.Name = "btnToTxtCN"
        Me.btnToTxtCN.Size = New System.Drawing.Size(75, 23)
        Me.btnToTxtCN.TabIndex = 16
        Me.btnToTxtCN.Text = "to TXT"
        Me.btnToTxtCN.UseVisualStyleBackColor = True
        '
        'lblLastReportCN
        '
        Me.lblLastReportCN.AutoSize = True
        Me.lblLastReportCN.Location = New System.Drawing.Point(133, 11)
        Me.lblLastReportCN.Name = "lblLastReportCN"
        Me.lblLastReportCN.Size = New System.Drawing.Size(108, 13)
        Me.lblLastReportCN.TabIndex = 8
        Me.lblLastReportCN.Text = "Last Report with CN: "
        '
        'btnFindCN
        '
        Me.btnFindCN.Location = New System.Drawing.Point(548, 37)
        Me.btnFindCN.Name = "btnFindCN"
        Me.btnFindCN.Size = New System.Drawing.Size(75, 23)
        Me.btnFindCN.TabIndex = 7
        Me.btnFindCN.Text = "Find"
        Me.btnFindCN.UseVisualStyleBackColor = True
        '
        'txtCNReportNumber
        '
        Me.txtCNReportNumber.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtCNReportNumber.Location = New System.Drawing.Point(548, 7)
        Me.txtCNReportNumber.Name = "txtCNReportNumber"
        Me.txtCNReportNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtCNReportNumber.TabIndex = 5
        Me.txtCNReportNumber.Text = "Report Number"
        '
        'tpTR
        '
        Me.tpTR.Controls.Add(Me.dgvTR)
        Me.tpTR.Controls.Add(Me.Panel5)
        Me.tpTR.Location = New System.Drawing.Point(4, 22)
        Me.tpTR.Name = "tpTR"
        Me.tpTR.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTR.Size = New System.Drawing.Size(1276, 523)
        Me.tpTR.TabIndex = 3
        Me.tpTR.Text = "IAEA288 TR"
        Me.tpTR.UseVisualStyleBackColor = True
        '
        'dgvTR
        '
        Me.dgvTR.AllowUserToAddRows = False
        Me.dgvTR.AllowUserToDeleteRows = False
        Me.dgvTR.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTR.FilterAndSortEnabled = True
        Me.dgvTR.Location = New System.Drawing.Point(3, 73)
        Me.dgvTR.Name = "dgvTR"
        Me.dgvTR.Size = New System.Drawing.Size(1270, 447)
        Me.dgvTR.TabIndex = 5
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.LinkLabel1)
        Me.Panel5.Controls.Add(Me.btnGenTR)
        Me.Panel5.Controls.Add(Me.PictureBox3)
        Me.Panel5.Controls.Add(Me.txtTRRecRIS)
        Me.Panel5.Controls.Add(Me.txtTRShipRIS)
        Me.Panel5.Controls.Add(Me.btnToExtTR)
        Me.Panel5.Controls.Add(Me.lblTR)
        Me.Panel5.Controls.Add(Me.btnFindTR)
        Me.Panel5.Controls.Add(Me.txtTRRepNo)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(3, 3)
        Me.Panel5.MaximumSize = New System.Drawing.Size(0, 70)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1270, 70)
        Me.Panel5.TabIndex = 6
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(117, 11)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(13, 13)
        Me.LinkLabel1.TabIndex = 28
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "?"
        '
        'btnGenTR
        '
        Me.btnGenTR.Location = New System.Drawing.Point(136, 44)
        Me.btnGenTR.Name = "btnGenTR"
        Me.btnGenTR.Size = New System.Drawing.Size(75, 23)
        Me.btnGenTR.TabIndex = 26
        Me.btnGenTR.Text = "Generate"
        Me.btnGenTR.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = My.Resources.Resources.iaea_logo
        Me.PictureBox3.Location = New System.Drawing.Point(3, 2)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(87, 67)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 25
        Me.PictureBox3.TabStop = False
        '
        'txtTRRecRIS
        '
        Me.txtTRRecRIS.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtTRRecRIS.Location = New System.Drawing.Point(424, 40)
        Me.txtTRRecRIS.Name = "txtTRRecRIS"
        Me.txtTRRecRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtTRRecRIS.TabIndex = 20
        Me.txtTRRecRIS.Text = "Receiver RIS"
        '
        'txtTRShipRIS
        '
        Me.txtTRShipRIS.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtTRShipRIS.Location = New System.Drawing.Point(424, 8)
        Me.txtTRShipRIS.Name = "txtTRShipRIS"
        Me.txtTRShipRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtTRShipRIS.TabIndex = 19
        Me.txtTRShipRIS.Text = "Shipper RIS"
        '
        'btnToExtTR
        '
        Me.btnToExtTR.Location = New System.Drawing.Point(675, 36)
        Me.btnToExtTR.Name = "btnToExtTR"
        Me.btnToExtTR.Size = New System.Drawing.Size(75, 23)
        Me.btnToExtTR.TabIndex = 16
        Me.btnToExtTR.Text = "to TXT"
        Me.btnToExtTR.UseVisualStyleBackColor = True
        '
        'lblTR
        '
        Me.lblTR.AutoSize = True
        Me.lblTR.Location = New System.Drawing.Point(133, 11)
        Me.lblTR.Name = "lblTR"
        Me.lblTR.Size = New System.Drawing.Size(171, 13)
        Me.lblTR.TabIndex = 8
        Me.lblTR.Text = "Stand Alone TR since last Report: "
        '
        'btnFindTR
        '
        Me.btnFindTR.Location = New System.Drawing.Point(548, 37)
        Me.btnFindTR.Name = "btnFindTR"
        Me.btnFindTR.Size = New System.Drawing.Size(75, 23)
        Me.btnFindTR.TabIndex = 7
        Me.btnFindTR.Text = "Find"
        Me.btnFindTR.UseVisualStyleBackColor = True
        '
        'txtTRRepNo
        '
        Me.txtTRRepNo.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtTRRepNo.Location = New System.Drawing.Point(548, 7)
        Me.txtTRRepNo.Name = "txtTRRepNo"
        Me.txtTRRepNo.Size = New System.Drawing.Size(100, 20)
        Me.txtTRRepNo.TabIndex = 5
        Me.txtTRRepNo.Text = "Report Number"
        '
        'tpMBR
        '
        Me.tpMBR.Controls.Add(Me.dgvMBR)
        Me.tpMBR.Controls.Add(Me.Panel6)
        Me.tpMBR.Controls.Add(Me.Panel8)
        Me.tpMBR.Location = New System.Drawing.Point(4, 22)
        Me.tpMBR.Name = "tpMBR"
        Me.tpMBR.Padding = New System.Windows.Forms.Padding(3)
        Me.tpMBR.Size = New System.Drawing.Size(1276, 523)
        Me.tpMBR.TabIndex = 5
        Me.tpMBR.Text = "IAEA288 MBR"
        Me.tpMBR.UseVisualStyleBackColor = True
        '
        'dgvMBR
        '
        Me.dgvMBR.AllowUserToAddRows = False
        Me.dgvMBR.AllowUserToDeleteRows = False
        Me.dgvMBR.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvMBR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvMBR.FilterAndSortEnabled = True
        Me.dgvMBR.Location = New System.Drawing.Point(3, 73)
        Me.dgvMBR.Name = "dgvMBR"
        Me.dgvMBR.Size = New System.Drawing.Size(1270, 387)
        Me.dgvMBR.TabIndex = 5
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.txtDelMBR)
        Me.Panel6.Controls.Add(Me.btnDelMBR)
        Me.Panel6.Controls.Add(Me.lblMBRLastSubmitted)
        Me.Panel6.Controls.Add(Me.lblMBRLast)
        Me.Panel6.Controls.Add(Me.GroupBox2)
        Me.Panel6.Controls.Add(Me.btnSubmitMBR)
        Me.Panel6.Controls.Add(Me.Label6)
        Me.Panel6.Controls.Add(Me.Label3)
        Me.Panel6.Controls.Add(Me.btnGenMBR)
        Me.Panel6.Controls.Add(Me.PictureBox4)
        Me.Panel6.Controls.Add(Me.txtMBREndDt)
        Me.Panel6.Controls.Add(Me.txtMBRStartDt)
        Me.Panel6.Controls.Add(Me.btnMBRToTXT)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(3, 3)
        Me.Panel6.MaximumSize = New System.Drawing.Size(0, 70)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1270, 70)
        Me.Panel6.TabIndex = 6
        '
        'txtDelMBR
        '
        Me.txtDelMBR.Location = New System.Drawing.Point(1109, 18)
        Me.txtDelMBR.Name = "txtDelMBR"
        Me.txtDelMBR.Size = New System.Drawing.Size(75, 20)
        Me.txtDelMBR.TabIndex = 38
        '
        'btnDelMBR
        '
        Me.btnDelMBR.Location = New System.Drawing.Point(1109, 43)
        Me.btnDelMBR.Name = "btnDelMBR"
        Me.btnDelMBR.Size = New System.Drawing.Size(75, 23)
        Me.btnDelMBR.TabIndex = 37
        Me.btnDelMBR.Text = "Delete Report"
        Me.btnDelMBR.UseVisualStyleBackColor = True
        '
        'lblMBRLastSubmitted
        '
        Me.lblMBRLastSubmitted.AutoSize = True
        Me.lblMBRLastSubmitted.Location = New System.Drawing.Point(111, 25)
        Me.lblMBRLastSubmitted.Name = "lblMBRLastSubmitted"
        Me.lblMBRLastSubmitted.Size = New System.Drawing.Size(68, 13)
        Me.lblMBRLastSubmitted.TabIndex = 36
        Me.lblMBRLastSubmitted.Text = "Last Report: "
        '
        'lblMBRLast
        '
        Me.lblMBRLast.AutoSize = True
        Me.lblMBRLast.Location = New System.Drawing.Point(111, 8)
        Me.lblMBRLast.Name = "lblMBRLast"
        Me.lblMBRLast.Size = New System.Drawing.Size(68, 13)
        Me.lblMBRLast.TabIndex = 35
        Me.lblMBRLast.Text = "Last Report: "
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtMBRRepNumber)
        Me.GroupBox2.Controls.Add(Me.btnSearchMBR)
        Me.GroupBox2.Location = New System.Drawing.Point(569, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(200, 52)
        Me.GroupBox2.TabIndex = 34
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Search"
        '
        'txtMBRRepNumber
        '
        Me.txtMBRRepNumber.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtMBRRepNumber.Location = New System.Drawing.Point(6, 15)
        Me.txtMBRRepNumber.Name = "txtMBRRepNumber"
        Me.txtMBRRepNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtMBRRepNumber.TabIndex = 5
        '
        'btnSearchMBR
        '
        Me.btnSearchMBR.Location = New System.Drawing.Point(119, 13)
        Me.btnSearchMBR.Name = "btnSearchMBR"
        Me.btnSearchMBR.Size = New System.Drawing.Size(75, 23)
        Me.btnSearchMBR.TabIndex = 30
        Me.btnSearchMBR.Text = "Search"
        Me.btnSearchMBR.UseVisualStyleBackColor = True
        '
        'btnSubmitMBR
        '
        Me.btnSubmitMBR.Enabled = False
        Me.btnSubmitMBR.Location = New System.Drawing.Point(438, 38)
        Me.btnSubmitMBR.Name = "btnSubmitMBR"
        Me.btnSubmitMBR.Size = New System.Drawing.Size(101, 24)
        Me.btnSubmitMBR.TabIndex = 33
        Me.btnSubmitMBR.Text = "Mark Submitted"
        Me.btnSubmitMBR.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(240, 42)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 13)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "End Date:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(240, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 13)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Start Date:"
        '
        'btnGenMBR
        '
        Me.btnGenMBR.Location = New System.Drawing.Point(114, 41)
        Me.btnGenMBR.Name = "btnGenMBR"
        Me.btnGenMBR.Size = New System.Drawing.Size(106, 23)
        Me.btnGenMBR.TabIndex = 26
        Me.btnGenMBR.Text = "Generate"
        Me.btnGenMBR.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = My.Resources.Resources.iaea_logo
        Me.PictureBox4.Location = New System.Drawing.Point(3, 2)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(87, 67)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 25
        Me.PictureBox4.TabStop = False
        '
        'txtMBREndDt
        '
        Me.txtMBREndDt.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtMBREndDt.Location = New System.Drawing.Point(304, 42)
        Me.txtMBREndDt.Name = "txtMBREndDt"
        Me.txtMBREndDt.Size = New System.Drawing.Size(100, 20)
        Me.txtMBREndDt.TabIndex = 20
        Me.txtMBREndDt.Text = "2/1/2020"
        '
        'txtMBRStartDt
        '
        Me.txtMBRStartDt.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtMBRStartDt.Location = New System.Drawing.Point(304, 10)
        Me.txtMBRStartDt.Name = "txtMBRStartDt"
        Me.txtMBRStartDt.Size = New System.Drawing.Size(100, 20)
        Me.txtMBRStartDt.TabIndex = 19
        Me.txtMBRStartDt.Text = "1/1/2020"
        '
        'btnMBRToTXT
        '
        Me.btnMBRToTXT.Location = New System.Drawing.Point(438, 8)
        Me.btnMBRToTXT.Name = "btnMBRToTXT"
        Me.btnMBRToTXT.Size = New System.Drawing.Size(101, 23)
        Me.btnMBRToTXT.TabIndex = 16
        Me.btnMBRToTXT.Text = "to TXT"
        Me.btnMBRToTXT.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.lblMBRUser)
        Me.Panel8.Controls.Add(Me.txtMBRChangeComments)
        Me.Panel8.Controls.Add(Me.Label15)
        Me.Panel8.Controls.Add(Me.btnSaveMBR)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel8.Location = New System.Drawing.Point(3, 460)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(1270, 60)
        Me.Panel8.TabIndex = 8
        '
        'lblMBRUser
        '
        Me.lblMBRUser.AutoSize = True
        Me.lblMBRUser.Location = New System.Drawing.Point(593, 27)
        Me.lblMBRUser.Name = "lblMBRUser"
        Me.lblMBRUser.Size = New System.Drawing.Size(39, 13)
        Me.lblMBRUser.TabIndex = 9
        Me.lblMBRUser.Text = "Label1"
        '
        'txtMBRChangeComments
        '
        Me.txtMBRChangeComments.Location = New System.Drawing.Point(202, 20)
        Me.txtMBRChangeComments.Name = "txtMBRChangeComments"
        Me.txtMBRChangeComments.Size = New System.Drawing.Size(374, 20)
        Me.txtMBRChangeComments.TabIndex = 7
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(106, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, 13)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "Change notes:"
        '
        'btnSaveMBR
        '
        Me.btnSaveMBR.Location = New System.Drawing.Point(15, 18)
        Me.btnSaveMBR.Name = "btnSaveMBR"
        Me.btnSaveMBR.Size = New System.Drawing.Size(75, 23)
        Me.btnSaveMBR.TabIndex = 31
        Me.btnSaveMBR.Text = "Save"
        Me.btnSaveMBR.UseVisualStyleBackColor = True
        '
        'tpSearch
        '
        Me.tpSearch.Controls.Add(Me.adgSearchResults)
        Me.tpSearch.Controls.Add(Me.GroupBox1)
        Me.tpSearch.Location = New System.Drawing.Point(4, 22)
        Me.tpSearch.Name = "tpSearch"
        Me.tpSearch.Size = New System.Drawing.Size(1276, 523)
        Me.tpSearch.TabIndex = 2
        Me.tpSearch.Text = "IAEA288 Search"
        Me.tpSearch.UseVisualStyleBackColor = True
        '
        'adgSearchResults
        '
        Me.adgSearchResults.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.adgSearchResults.Dock = System.Windows.Forms.DockStyle.Top
        Me.adgSearchResults.FilterAndSortEnabled = True
        Me.adgSearchResults.Location = New System.Drawing.Point(0, 68)
        Me.adgSearchResults.Name = "adgSearchResults"
        Me.adgSearchResults.Size = New System.Drawing.Size(1276, 417)
        Me.adgSearchResults.TabIndex = 27
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtPastReport)
        Me.GroupBox1.Controls.Add(Me.btnFind)
        Me.GroupBox1.Controls.Add(Me.llFindInfo)
        Me.GroupBox1.Controls.Add(Me.txtShipRIS)
        Me.GroupBox1.Controls.Add(Me.txtBatch)
        Me.GroupBox1.Controls.Add(Me.txtRec)
        Me.GroupBox1.Controls.Add(Me.txtTransfer)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1276, 68)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(389, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(59, 13)
        Me.Label12.TabIndex = 28
        Me.Label12.Text = "Report No:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(194, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 13)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "Batch:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(194, 46)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 13)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "Transfer No:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 46)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(74, 13)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Receiver RIS:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 13)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Shipper RIS:"
        '
        'txtPastReport
        '
        Me.txtPastReport.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtPastReport.Location = New System.Drawing.Point(454, 17)
        Me.txtPastReport.Name = "txtPastReport"
        Me.txtPastReport.Size = New System.Drawing.Size(100, 20)
        Me.txtPastReport.TabIndex = 5
        '
        'btnFind
        '
        Me.btnFind.Location = New System.Drawing.Point(594, 19)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(75, 23)
        Me.btnFind.TabIndex = 7
        Me.btnFind.Text = "Find"
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'llFindInfo
        '
        Me.llFindInfo.AutoSize = True
        Me.llFindInfo.Location = New System.Drawing.Point(578, 24)
        Me.llFindInfo.Name = "llFindInfo"
        Me.llFindInfo.Size = New System.Drawing.Size(13, 13)
        Me.llFindInfo.TabIndex = 23
        Me.llFindInfo.TabStop = True
        Me.llFindInfo.Text = "?"
        '
        'txtShipRIS
        '
        Me.txtShipRIS.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtShipRIS.Location = New System.Drawing.Point(83, 17)
        Me.txtShipRIS.Name = "txtShipRIS"
        Me.txtShipRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtShipRIS.TabIndex = 19
        '
        'txtBatch
        '
        Me.txtBatch.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtBatch.Location = New System.Drawing.Point(267, 17)
        Me.txtBatch.Name = "txtBatch"
        Me.txtBatch.Size = New System.Drawing.Size(100, 20)
        Me.txtBatch.TabIndex = 22
        '
        'txtRec
        '
        Me.txtRec.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtRec.Location = New System.Drawing.Point(83, 43)
        Me.txtRec.Name = "txtRec"
        Me.txtRec.Size = New System.Drawing.Size(100, 20)
        Me.txtRec.TabIndex = 20
        '
        'txtTransfer
        '
        Me.txtTransfer.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtTransfer.Location = New System.Drawing.Point(267, 43)
        Me.txtTransfer.Name = "txtTransfer"
        Me.txtTransfer.Size = New System.Drawing.Size(100, 20)
        Me.txtTransfer.TabIndex = 21
        '
        'tpReportNumbers
        '
        Me.tpReportNumbers.Controls.Add(Me.dgvReportNumber)
        Me.tpReportNumbers.Controls.Add(Me.Panel7)
        Me.tpReportNumbers.Location = New System.Drawing.Point(4, 22)
        Me.tpReportNumbers.Name = "tpReportNumbers"
        Me.tpReportNumbers.Size = New System.Drawing.Size(1276, 523)
        Me.tpReportNumbers.TabIndex = 6
        Me.tpReportNumbers.Text = "Report Numbers"
        Me.tpReportNumbers.UseVisualStyleBackColor = True
        '
        'dgvReportNumber
        '
        Me.dgvReportNumber.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvReportNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvReportNumber.FilterAndSortEnabled = True
        Me.dgvReportNumber.Location = New System.Drawing.Point(0, 40)
        Me.dgvReportNumber.Name = "dgvReportNumber"
        Me.dgvReportNumber.Size = New System.Drawing.Size(1276, 483)
        Me.dgvReportNumber.TabIndex = 0
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.btnAddReport)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1276, 40)
        Me.Panel7.TabIndex = 1
        '
        'btnAddReport
        '
        Me.btnAddReport.Location = New System.Drawing.Point(10, 7)
        Me.btnAddReport.Name = "btnAddReport"
        Me.btnAddReport.Size = New System.Drawing.Size(134, 23)
        Me.btnAddReport.TabIndex = 0
        Me.btnAddReport.Text = "Add ICR Report"
        Me.btnAddReport.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cbRIS)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1284, 35)
        Me.Panel2.TabIndex = 31
        '
        'IAEA288
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1284, 584)
        Me.Controls.Add(Me.tcMain)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "IAEA288"
        Me.Text = "IAEA288"
        Me.tpICR.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvChanges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.tpCN.ResumeLayout(False)
        CType(Me.dgvCN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTR.ResumeLayout(False)
        CType(Me.dgvTR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpMBR.ResumeLayout(False)
        CType(Me.dgvMBR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.tpSearch.ResumeLayout(False)
        CType(Me.adgSearchResults, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tpReportNumbers.ResumeLayout(False)
        CType(Me.dgvReportNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
