<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IAEA207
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
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.dgvResults = New Zuby.ADGV.AdvancedDataGridView()
        Me.dgvChanges = New Zuby.ADGV.AdvancedDataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnCSV = New System.Windows.Forms.Button()
        Me.txtChangeComments = New System.Windows.Forms.TextBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnToExcel = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.llSubmitInfo = New System.Windows.Forms.LinkLabel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtPastReport = New System.Windows.Forms.TextBox()
        Me.btnFind = New System.Windows.Forms.Button()
        Me.llFindInfo = New System.Windows.Forms.LinkLabel()
        Me.txtShipRIS = New System.Windows.Forms.TextBox()
        Me.txtBatch = New System.Windows.Forms.TextBox()
        Me.txtRec = New System.Windows.Forms.TextBox()
        Me.txtTransfer = New System.Windows.Forms.TextBox()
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
        Me.tcMain = New System.Windows.Forms.TabControl()
        Me.tpReportNumbers = New System.Windows.Forms.TabPage()
        Me.dgvReportNumber = New Zuby.ADGV.AdvancedDataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.dgvCN = New Zuby.ADGV.AdvancedDataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TXTCNRRIS = New System.Windows.Forms.TextBox()
        Me.txtCNSRIS = New System.Windows.Forms.TextBox()
        Me.btnToTxtCN = New System.Windows.Forms.Button()
        Me.lblTotalCNs = New System.Windows.Forms.Label()
        Me.lblLastReportCN = New System.Windows.Forms.Label()
        Me.btnFindCN = New System.Windows.Forms.Button()
        Me.txtCNReportNumber = New System.Windows.Forms.TextBox()
        Me.TabPage1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dgvResults, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvChanges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcMain.SuspendLayout()
        Me.tpReportNumbers.SuspendLayout()
        CType(Me.dgvReportNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.dgvCN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.SplitContainer1)
        Me.TabPage1.Controls.Add(Me.Panel4)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1276, 521)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "IAEA207"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 73)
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
        Me.SplitContainer1.Size = New System.Drawing.Size(1270, 395)
        Me.SplitContainer1.SplitterDistance = 366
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
        Me.dgvResults.Size = New System.Drawing.Size(1270, 366)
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
        Me.dgvChanges.Size = New System.Drawing.Size(1270, 25)
        Me.dgvChanges.TabIndex = 5
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lblUser)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.btnCSV)
        Me.Panel4.Controls.Add(Me.txtChangeComments)
        Me.Panel4.Controls.Add(Me.btnSave)
        Me.Panel4.Controls.Add(Me.btnToExcel)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(3, 468)
        Me.Panel4.MaximumSize = New System.Drawing.Size(0, 50)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1270, 50)
        Me.Panel4.TabIndex = 7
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
        Me.Panel1.Controls.Add(Me.llSubmitInfo)
        Me.Panel1.Controls.Add(Me.GroupBox1)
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
        Me.Panel1.MaximumSize = New System.Drawing.Size(0, 70)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1270, 70)
        Me.Panel1.TabIndex = 4
        '
        'llSubmitInfo
        '
        Me.llSubmitInfo.AutoSize = True
        Me.llSubmitInfo.Location = New System.Drawing.Point(491, 15)
        Me.llSubmitInfo.Name = "llSubmitInfo"
        Me.llSubmitInfo.Size = New System.Drawing.Size(13, 13)
        Me.llSubmitInfo.TabIndex = 26
        Me.llSubmitInfo.TabStop = True
        Me.llSubmitInfo.Text = "?"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtPastReport)
        Me.GroupBox1.Controls.Add(Me.btnFind)
        Me.GroupBox1.Controls.Add(Me.llFindInfo)
        Me.GroupBox1.Controls.Add(Me.txtShipRIS)
        Me.GroupBox1.Controls.Add(Me.txtBatch)
        Me.GroupBox1.Controls.Add(Me.txtRec)
        Me.GroupBox1.Controls.Add(Me.txtTransfer)
        Me.GroupBox1.Location = New System.Drawing.Point(708, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(396, 68)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search"
        '
        'txtPastReport
        '
        Me.txtPastReport.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtPastReport.Location = New System.Drawing.Point(270, 17)
        Me.txtPastReport.Name = "txtPastReport"
        Me.txtPastReport.Size = New System.Drawing.Size(100, 20)
        Me.txtPastReport.TabIndex = 5
        Me.txtPastReport.Text = "Report Number"
        '
        'btnFind
        '
        Me.btnFind.Location = New System.Drawing.Point(295, 43)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(75, 23)
        Me.btnFind.TabIndex = 7
        Me.btnFind.Text = "Find"
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'llFindInfo
        '
        Me.llFindInfo.AutoSize = True
        Me.llFindInfo.Location = New System.Drawing.Point(279, 48)
        Me.llFindInfo.Name = "llFindInfo"
        Me.llFindInfo.Size = New System.Drawing.Size(13, 13)
        Me.llFindInfo.TabIndex = 23
        Me.llFindInfo.TabStop = True
        Me.llFindInfo.Text = "?"
        '
        'txtShipRIS
        '
        Me.txtShipRIS.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtShipRIS.Location = New System.Drawing.Point(31, 17)
        Me.txtShipRIS.Name = "txtShipRIS"
        Me.txtShipRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtShipRIS.TabIndex = 19
        Me.txtShipRIS.Text = "Shipper RIS"
        '
        'txtBatch
        '
        Me.txtBatch.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtBatch.Location = New System.Drawing.Point(149, 17)
        Me.txtBatch.Name = "txtBatch"
        Me.txtBatch.Size = New System.Drawing.Size(100, 20)
        Me.txtBatch.TabIndex = 22
        Me.txtBatch.Text = "Batch"
        '
        'txtRec
        '
        Me.txtRec.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtRec.Location = New System.Drawing.Point(31, 43)
        Me.txtRec.Name = "txtRec"
        Me.txtRec.Size = New System.Drawing.Size(100, 20)
        Me.txtRec.TabIndex = 20
        Me.txtRec.Text = "Receiver RIS"
        '
        'txtTransfer
        '
        Me.txtTransfer.ForeColor = System.Drawing.SystemColors.GrayText
        Me.txtTransfer.Location = New System.Drawing.Point(149, 43)
        Me.txtTransfer.Name = "txtTransfer"
        Me.txtTransfer.Size = New System.Drawing.Size(100, 20)
        Me.txtTransfer.TabIndex = 21
        Me.txtTransfer.Text = "Transfer No"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.iaea_logo
        Me.PictureBox1.Location = New System.Drawing.Point(3, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(87, 67)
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
        Me.lblForce.Location = New System.Drawing.Point(298, 38)
        Me.lblForce.Name = "lblForce"
        Me.lblForce.Size = New System.Drawing.Size(59, 13)
        Me.lblForce.TabIndex = 14
        Me.lblForce.TabStop = True
        Me.lblForce.Text = "LinkLabel1"
        '
        'btnIAEASubmit
        '
        Me.btnIAEASubmit.Location = New System.Drawing.Point(382, 8)
        Me.btnIAEASubmit.Name = "btnIAEASubmit"
        Me.btnIAEASubmit.Size = New System.Drawing.Size(103, 23)
        Me.btnIAEASubmit.TabIndex = 13
        Me.btnIAEASubmit.Text = "Mark Submitted"
        Me.btnIAEASubmit.UseVisualStyleBackColor = True
        '
        'txtStartDate
        '
        Me.txtStartDate.Location = New System.Drawing.Point(184, 7)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(100, 20)
        Me.txtStartDate.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(97, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Start Date:"
        '
        'txtEndDate
        '
        Me.txtEndDate.Location = New System.Drawing.Point(184, 31)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(100, 20)
        Me.txtEndDate.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(97, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "End Date:"
        '
        'lblLastReport
        '
        Me.lblLastReport.AutoSize = True
        Me.lblLastReport.Location = New System.Drawing.Point(510, 7)
        Me.lblLastReport.Name = "lblLastReport"
        Me.lblLastReport.Size = New System.Drawing.Size(68, 13)
        Me.lblLastReport.TabIndex = 8
        Me.lblLastReport.Text = "Last Report: "
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(510, 31)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(0, 13)
        Me.lblTotal.TabIndex = 4
        '
        'btnProcess
        '
        Me.btnProcess.Location = New System.Drawing.Point(301, 8)
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(75, 23)
        Me.btnProcess.TabIndex = 2
        Me.btnProcess.Text = "Process"
        Me.btnProcess.UseVisualStyleBackColor = True
        '
        'tcMain
        '
        Me.tcMain.Controls.Add(Me.TabPage1)
        Me.tcMain.Controls.Add(Me.TabPage2)
        Me.tcMain.Controls.Add(Me.tpReportNumbers)
        Me.tcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcMain.Location = New System.Drawing.Point(0, 0)
        Me.tcMain.Name = "tcMain"
        Me.tcMain.SelectedIndex = 0
        Me.tcMain.Size = New System.Drawing.Size(1284, 547)
        Me.tcMain.TabIndex = 0
        '
        'tpReportNumbers
        '
        Me.tpReportNumbers.Controls.Add(Me.dgvReportNumber)
        Me.tpReportNumbers.Location = New System.Drawing.Point(4, 22)
        Me.tpReportNumbers.Name = "tpReportNumbers"
        Me.tpReportNumbers.Size = New System.Drawing.Size(1276, 521)
        Me.tpReportNumbers.TabIndex = 7
        Me.tpReportNumbers.Text = "Report Numbers"
        Me.tpReportNumbers.UseVisualStyleBackColor = True
        '
        'dgvReportNumber
        '
        Me.dgvReportNumber.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvReportNumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvReportNumber.FilterAndSortEnabled = True
        Me.dgvReportNumber.Location = New System.Drawing.Point(0, 0)
        Me.dgvReportNumber.Name = "dgvReportNumber"
        Me.dgvReportNumber.Size = New System.Drawing.Size(1276, 521)
        Me.dgvReportNumber.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.dgvCN)
        Me.TabPage2.Controls.Add(Me.Panel3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1276, 521)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "IAEA207 CN"
        Me.TabPage2.UseVisualStyleBackColor = True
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
        Me.dgvCN.Size = New System.Drawing.Size(1270, 445)
        Me.dgvCN.TabIndex = 3
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.PictureBox2)
        Me.Panel3.Controls.Add(Me.TXTCNRRIS)
        Me.Panel3.Controls.Add(Me.txtCNSRIS)
        Me.Panel3.Controls.Add(Me.btnToTxtCN)
        Me.Panel3.Controls.Add(Me.lblTotalCNs)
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
        'lblTotalCNs
        '
        Me.lblTotalCNs.AutoSize = True
        Me.lblTotalCNs.Location = New System.Drawing.Point(133, 37)
        Me.lblTotalCNs.Name = "lblTotalCNs"
        Me.lblTotalCNs.Size = New System.Drawing.Size(148, 13)
        Me.lblTotalCNs.TabIndex = 15
        Me.lblTotalCNs.Text = "Total Number of CNs to date: "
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
        'IAEA207
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1284, 547)
        Me.Controls.Add(Me.tcMain)
        Me.Name = "IAEA207"
        Me.Text = "IAEA207"
        Me.TabPage1.ResumeLayout(False)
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
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcMain.ResumeLayout(False)
        Me.tpReportNumbers.ResumeLayout(False)
        CType(Me.dgvReportNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.dgvCN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents dgvResults As Zuby.ADGV.AdvancedDataGridView
    Friend WithEvents dgvChanges As Zuby.ADGV.AdvancedDataGridView
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtChangeComments As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtReportNumber As System.Windows.Forms.TextBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnCSV As System.Windows.Forms.Button
    Friend WithEvents lblForce As System.Windows.Forms.LinkLabel
    Friend WithEvents btnIAEASubmit As System.Windows.Forms.Button
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnToExcel As System.Windows.Forms.Button
    Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblLastReport As System.Windows.Forms.Label
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents txtPastReport As System.Windows.Forms.TextBox
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents btnProcess As System.Windows.Forms.Button
    Friend WithEvents tcMain As System.Windows.Forms.TabControl
    Friend WithEvents txtBatch As System.Windows.Forms.TextBox
    Friend WithEvents txtTransfer As System.Windows.Forms.TextBox
    Friend WithEvents txtRec As System.Windows.Forms.TextBox
    Friend WithEvents txtShipRIS As System.Windows.Forms.TextBox
    Friend WithEvents llFindInfo As System.Windows.Forms.LinkLabel
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents dgvCN As Zuby.ADGV.AdvancedDataGridView
    Friend WithEvents btnToTxtCN As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TXTCNRRIS As System.Windows.Forms.TextBox
    Friend WithEvents txtCNSRIS As System.Windows.Forms.TextBox
    Friend WithEvents lblTotalCNs As System.Windows.Forms.Label
    Friend WithEvents lblLastReportCN As System.Windows.Forms.Label
    Friend WithEvents btnFindCN As System.Windows.Forms.Button
    Friend WithEvents txtCNReportNumber As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents llSubmitInfo As System.Windows.Forms.LinkLabel
    Friend WithEvents tpReportNumbers As System.Windows.Forms.TabPage
    Friend WithEvents dgvReportNumber As Zuby.ADGV.AdvancedDataGridView
End Class
