<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NotificationOfThirdPartyOnRetransfer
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnGenerateReport_Annex4 = New System.Windows.Forms.Button()
        Me.txtLicenseNumber = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tabObligation = New System.Windows.Forms.TabPage()
        Me.dgObligation = New System.Windows.Forms.DataGridView()
        Me.tabMaterial = New System.Windows.Forms.TabPage()
        Me.dgMaterial = New System.Windows.Forms.DataGridView()
        Me.tabBatch = New System.Windows.Forms.TabPage()
        Me.dgBatch = New System.Windows.Forms.DataGridView()
        Me.dgDocument = New System.Windows.Forms.DataGridView()
        Me.tabDocuments = New System.Windows.Forms.TabPage()
        Me.dgPurpose = New System.Windows.Forms.DataGridView()
        Me.tabPurpose = New System.Windows.Forms.TabPage()
        Me.btn_Search4 = New System.Windows.Forms.Button()
        Me.txtRefNumber = New System.Windows.Forms.TextBox()
        Me.txtReceiverRIS = New System.Windows.Forms.TextBox()
        Me.txtShipperRIS = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.label = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnActivityDateFrom = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.btnActivityDateTo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.lblActivityDate = New System.Windows.Forms.Label()
        Me.dgEndUse = New System.Windows.Forms.DataGridView()
        Me.lblShipperRIS = New System.Windows.Forms.Label()
        Me.dgNotificationOfThirdPartyOnRetransfer = New System.Windows.Forms.DataGridView()
        Me.lblReceiverRIS = New System.Windows.Forms.Label()
        Me.btnGenerateReport = New System.Windows.Forms.Button()
        Me.btnLoadDetails = New System.Windows.Forms.Button()
        Me.tabDetails = New System.Windows.Forms.TabControl()
        Me.tabEndUse = New System.Windows.Forms.TabPage()
        Me.tabCorrespondingAnnex = New System.Windows.Forms.TabPage()
        Me.dgCorrespondingdAnnexes = New System.Windows.Forms.DataGridView()
        Me.tabRelatedDocuments = New System.Windows.Forms.TabPage()
        Me.dgRelatedDocuments = New System.Windows.Forms.DataGridView()
        Me.cbxReportNotProduced = New System.Windows.Forms.CheckBox()
        Me.cbxReportProduced = New System.Windows.Forms.CheckBox()
        Me.lblProcessed = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.bgWorker4 = New System.ComponentModel.BackgroundWorker()
        Me.btnGenerateReportForCorrespondingAnnex = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblReportPath = New System.Windows.Forms.Label()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.btnFirst = New System.Windows.Forms.Button()
        Me.btnLast = New System.Windows.Forms.Button()
        Me.btnGenerateXML = New System.Windows.Forms.Button()
        Me.tabObligation.SuspendLayout()
        CType(Me.dgObligation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMaterial.SuspendLayout()
        CType(Me.dgMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBatch.SuspendLayout()
        CType(Me.dgBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgDocument, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDocuments.SuspendLayout()
        CType(Me.dgPurpose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPurpose.SuspendLayout()
        CType(Me.dgEndUse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgNotificationOfThirdPartyOnRetransfer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDetails.SuspendLayout()
        Me.tabEndUse.SuspendLayout()
        Me.tabCorrespondingAnnex.SuspendLayout()
        CType(Me.dgCorrespondingdAnnexes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabRelatedDocuments.SuspendLayout()
        CType(Me.dgRelatedDocuments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnGenerateReport_Annex4
        '
        Me.btnGenerateReport_Annex4.Location = New System.Drawing.Point(835, 27)
        Me.btnGenerateReport_Annex4.Name = "btnGenerateReport_Annex4"
        Me.btnGenerateReport_Annex4.Size = New System.Drawing.Size(230, 23)
        Me.btnGenerateReport_Annex4.TabIndex = 81
        Me.btnGenerateReport_Annex4.Text = "Generate Report for Selected Row"
        Me.btnGenerateReport_Annex4.UseVisualStyleBackColor = True
        '
        'txtLicenseNumber
        '
        Me.txtLicenseNumber.Location = New System.Drawing.Point(366, 42)
        Me.txtLicenseNumber.Name = "txtLicenseNumber"
        Me.txtLicenseNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtLicenseNumber.TabIndex = 80
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(262, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 15)
        Me.Label2.TabIndex = 79
        Me.Label2.Text = "License Number"
        '
        'tabObligation
        '
        Me.tabObligation.Controls.Add(Me.dgObligation)
        Me.tabObligation.Location = New System.Drawing.Point(4, 22)
        Me.tabObligation.Name = "tabObligation"
        Me.tabObligation.Padding = New System.Windows.Forms.Padding(3)
        Me.tabObligation.Size = New System.Drawing.Size(1028, 180)
        Me.tabObligation.TabIndex = 1
        Me.tabObligation.Text = "Obligation"
        Me.tabObligation.UseVisualStyleBackColor = True
        '
        'dgObligation
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgObligation.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgObligation.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgObligation.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgObligation.Location = New System.Drawing.Point(6, 6)
        Me.dgObligation.Name = "dgObligation"
        Me.dgObligation.Size = New System.Drawing.Size(1016, 138)
        Me.dgObligation.TabIndex = 1
        '
        'tabMaterial
        '
        Me.tabMaterial.Controls.Add(Me.dgMaterial)
        Me.tabMaterial.Location = New System.Drawing.Point(4, 22)
        Me.tabMaterial.Name = "tabMaterial"
        Me.tabMaterial.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMaterial.Size = New System.Drawing.Size(1028, 180)
        Me.tabMaterial.TabIndex = 0
        Me.tabMaterial.Text = "Material "
        Me.tabMaterial.UseVisualStyleBackColor = True
        '
        'dgMaterial
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgMaterial.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgMaterial.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgMaterial.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgMaterial.Location = New System.Drawing.Point(3, 3)
        Me.dgMaterial.Name = "dgMaterial"
        Me.dgMaterial.Size = New System.Drawing.Size(1019, 171)
        Me.dgMaterial.TabIndex = 0
        '
        'tabBatch
        '
        Me.tabBatch.Controls.Add(Me.dgBatch)
        Me.tabBatch.Location = New System.Drawing.Point(4, 22)
        Me.tabBatch.Name = "tabBatch"
        Me.tabBatch.Size = New System.Drawing.Size(1028, 180)
        Me.tabBatch.TabIndex = 2
        Me.tabBatch.Text = "Batch"
        Me.tabBatch.UseVisualStyleBackColor = True
        '
        'dgBatch
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgBatch.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgBatch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgBatch.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgBatch.Location = New System.Drawing.Point(3, 3)
        Me.dgBatch.Name = "dgBatch"
        Me.dgBatch.Size = New System.Drawing.Size(1022, 144)
        Me.dgBatch.TabIndex = 1
        '
        'dgDocument
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgDocument.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgDocument.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgDocument.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgDocument.Location = New System.Drawing.Point(0, 0)
        Me.dgDocument.Name = "dgDocument"
        Me.dgDocument.Size = New System.Drawing.Size(1025, 150)
        Me.dgDocument.TabIndex = 0
        '
        'tabDocuments
        '
        Me.tabDocuments.Controls.Add(Me.dgDocument)
        Me.tabDocuments.Location = New System.Drawing.Point(4, 22)
        Me.tabDocuments.Name = "tabDocuments"
        Me.tabDocuments.Size = New System.Drawing.Size(1028, 180)
        Me.tabDocuments.TabIndex = 5
        Me.tabDocuments.Text = "Documents"
        Me.tabDocuments.UseVisualStyleBackColor = True
        '
        'dgPurpose
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgPurpose.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dgPurpose.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgPurpose.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgPurpose.Location = New System.Drawing.Point(3, 3)
        Me.dgPurpose.Name = "dgPurpose"
        Me.dgPurpose.Size = New System.Drawing.Size(1022, 141)
        Me.dgPurpose.TabIndex = 1
        '
        'tabPurpose
        '
        Me.tabPurpose.Controls.Add(Me.dgPurpose)
        Me.tabPurpose.Location = New System.Drawing.Point(4, 22)
        Me.tabPurpose.Name = "tabPurpose"
        Me.tabPurpose.Size = New System.Drawing.Size(1028, 180)
        Me.tabPurpose.TabIndex = 4
        Me.tabPurpose.Text = "Purpose"
        Me.tabPurpose.UseVisualStyleBackColor = True
        '
        'btn_Search4
        '
        Me.btn_Search4.Location = New System.Drawing.Point(646, 5)
        Me.btn_Search4.Name = "btn_Search4"
        Me.btn_Search4.Size = New System.Drawing.Size(128, 23)
        Me.btn_Search4.TabIndex = 78
        Me.btn_Search4.Text = "Search"
        Me.btn_Search4.UseVisualStyleBackColor = True
        '
        'txtRefNumber
        '
        Me.txtRefNumber.Location = New System.Drawing.Point(132, 42)
        Me.txtRefNumber.Name = "txtRefNumber"
        Me.txtRefNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtRefNumber.TabIndex = 77
        '
        'txtReceiverRIS
        '
        Me.txtReceiverRIS.Location = New System.Drawing.Point(366, 10)
        Me.txtReceiverRIS.Name = "txtReceiverRIS"
        Me.txtReceiverRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtReceiverRIS.TabIndex = 76
        '
        'txtShipperRIS
        '
        Me.txtShipperRIS.Location = New System.Drawing.Point(132, 13)
        Me.txtShipperRIS.Name = "txtShipperRIS"
        Me.txtShipperRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtShipperRIS.TabIndex = 75
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(285, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 15)
        Me.Label3.TabIndex = 74
        Me.Label3.Text = "ReceiverRIS"
        '
        'label
        '
        Me.label.AutoSize = True
        Me.label.Location = New System.Drawing.Point(49, 46)
        Me.label.Name = "label"
        Me.label.Size = New System.Drawing.Size(77, 15)
        Me.label.TabIndex = 73
        Me.label.Text = "Ref. Number"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(56, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 15)
        Me.Label5.TabIndex = 72
        Me.Label5.Text = "ShipperRIS"
        '
        'btnActivityDateFrom
        '
        Me.btnActivityDateFrom.Location = New System.Drawing.Point(210, -54)
        Me.btnActivityDateFrom.Name = "btnActivityDateFrom"
        Me.btnActivityDateFrom.Size = New System.Drawing.Size(100, 20)
        Me.btnActivityDateFrom.TabIndex = 68
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(434, -83)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.TextBox2.TabIndex = 67
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(210, -80)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 66
        '
        'btnActivityDateTo
        '
        Me.btnActivityDateTo.Location = New System.Drawing.Point(434, -57)
        Me.btnActivityDateTo.Name = "btnActivityDateTo"
        Me.btnActivityDateTo.Size = New System.Drawing.Size(100, 20)
        Me.btnActivityDateTo.TabIndex = 71
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(345, -54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 15)
        Me.Label1.TabIndex = 70
        Me.Label1.Text = "Activity Date To"
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(553, -85)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(128, 23)
        Me.btnSearch.TabIndex = 69
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'lblActivityDate
        '
        Me.lblActivityDate.AutoSize = True
        Me.lblActivityDate.Location = New System.Drawing.Point(111, -51)
        Me.lblActivityDate.Name = "lblActivityDate"
        Me.lblActivityDate.Size = New System.Drawing.Size(103, 15)
        Me.lblActivityDate.TabIndex = 64
        Me.lblActivityDate.Text = "Activity Date From"
        '
        'dgEndUse
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgEndUse.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgEndUse.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgEndUse.DefaultCellStyle = DataGridViewCellStyle12
        Me.dgEndUse.Location = New System.Drawing.Point(3, 0)
        Me.dgEndUse.Name = "dgEndUse"
        Me.dgEndUse.Size = New System.Drawing.Size(1022, 177)
        Me.dgEndUse.TabIndex = 0
        '
        'lblShipperRIS
        '
        Me.lblShipperRIS.AutoSize = True
        Me.lblShipperRIS.Location = New System.Drawing.Point(143, -80)
        Me.lblShipperRIS.Name = "lblShipperRIS"
        Me.lblShipperRIS.Size = New System.Drawing.Size(70, 15)
        Me.lblShipperRIS.TabIndex = 63
        Me.lblShipperRIS.Text = "ShipperRIS"
        '
        'dgNotificationOfThirdPartyOnRetransfer
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgNotificationOfThirdPartyOnRetransfer.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dgNotificationOfThirdPartyOnRetransfer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgNotificationOfThirdPartyOnRetransfer.DefaultCellStyle = DataGridViewCellStyle14
        Me.dgNotificationOfThirdPartyOnRetransfer.Location = New System.Drawing.Point(39, 91)
        Me.dgNotificationOfThirdPartyOnRetransfer.Name = "dgNotificationOfThirdPartyOnRetransfer"
        Me.dgNotificationOfThirdPartyOnRetransfer.Size = New System.Drawing.Size(1028, 215)
        Me.dgNotificationOfThirdPartyOnRetransfer.TabIndex = 59
        '
        'lblReceiverRIS
        '
        Me.lblReceiverRIS.AutoSize = True
        Me.lblReceiverRIS.Location = New System.Drawing.Point(360, -80)
        Me.lblReceiverRIS.Name = "lblReceiverRIS"
        Me.lblReceiverRIS.Size = New System.Drawing.Size(75, 15)
        Me.lblReceiverRIS.TabIndex = 65
        Me.lblReceiverRIS.Text = "ReceiverRIS"
        '
        'btnGenerateReport
        '
        Me.btnGenerateReport.Location = New System.Drawing.Point(913, -64)
        Me.btnGenerateReport.Name = "btnGenerateReport"
        Me.btnGenerateReport.Size = New System.Drawing.Size(161, 23)
        Me.btnGenerateReport.TabIndex = 62
        Me.btnGenerateReport.Text = "Generate Report"
        Me.btnGenerateReport.UseVisualStyleBackColor = True
        '
        'btnLoadDetails
        '
        Me.btnLoadDetails.Location = New System.Drawing.Point(633, 329)
        Me.btnLoadDetails.Name = "btnLoadDetails"
        Me.btnLoadDetails.Size = New System.Drawing.Size(148, 23)
        Me.btnLoadDetails.TabIndex = 61
        Me.btnLoadDetails.Text = "Load Details"
        Me.btnLoadDetails.UseVisualStyleBackColor = True
        '
        'tabDetails
        '
        Me.tabDetails.Controls.Add(Me.tabMaterial)
        Me.tabDetails.Controls.Add(Me.tabBatch)
        Me.tabDetails.Controls.Add(Me.tabObligation)
        Me.tabDetails.Controls.Add(Me.tabPurpose)
        Me.tabDetails.Controls.Add(Me.tabEndUse)
        Me.tabDetails.Controls.Add(Me.tabDocuments)
        Me.tabDetails.Controls.Add(Me.tabCorrespondingAnnex)
        Me.tabDetails.Controls.Add(Me.tabRelatedDocuments)
        Me.tabDetails.Location = New System.Drawing.Point(39, 358)
        Me.tabDetails.Name = "tabDetails"
        Me.tabDetails.SelectedIndex = 0
        Me.tabDetails.Size = New System.Drawing.Size(1036, 206)
        Me.tabDetails.TabIndex = 60
        '
        'tabEndUse
        '
        Me.tabEndUse.Controls.Add(Me.dgEndUse)
        Me.tabEndUse.Location = New System.Drawing.Point(4, 22)
        Me.tabEndUse.Name = "tabEndUse"
        Me.tabEndUse.Size = New System.Drawing.Size(1028, 180)
        Me.tabEndUse.TabIndex = 3
        Me.tabEndUse.Text = "EndUse"
        Me.tabEndUse.UseVisualStyleBackColor = True
        '
        'tabCorrespondingAnnex
        '
        Me.tabCorrespondingAnnex.Controls.Add(Me.dgCorrespondingdAnnexes)
        Me.tabCorrespondingAnnex.Location = New System.Drawing.Point(4, 22)
        Me.tabCorrespondingAnnex.Name = "tabCorrespondingAnnex"
        Me.tabCorrespondingAnnex.Size = New System.Drawing.Size(1028, 180)
        Me.tabCorrespondingAnnex.TabIndex = 6
        Me.tabCorrespondingAnnex.Text = "Corresponding Annexes"
        Me.tabCorrespondingAnnex.UseVisualStyleBackColor = True
        '
        'dgCorrespondingdAnnexes
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgCorrespondingdAnnexes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.dgCorrespondingdAnnexes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgCorrespondingdAnnexes.DefaultCellStyle = DataGridViewCellStyle16
        Me.dgCorrespondingdAnnexes.Location = New System.Drawing.Point(2, 0)
        Me.dgCorrespondingdAnnexes.Name = "dgCorrespondingdAnnexes"
        Me.dgCorrespondingdAnnexes.Size = New System.Drawing.Size(1025, 167)
        Me.dgCorrespondingdAnnexes.TabIndex = 1
        '
        'tabRelatedDocuments
        '
        Me.tabRelatedDocuments.Controls.Add(Me.dgRelatedDocuments)
        Me.tabRelatedDocuments.Location = New System.Drawing.Point(4, 22)
        Me.tabRelatedDocuments.Name = "tabRelatedDocuments"
        Me.tabRelatedDocuments.Size = New System.Drawing.Size(1028, 180)
        Me.tabRelatedDocuments.TabIndex = 7
        Me.tabRelatedDocuments.Text = "Related Documents"
        Me.tabRelatedDocuments.UseVisualStyleBackColor = True
        '
        'dgRelatedDocuments
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgRelatedDocuments.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.dgRelatedDocuments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgRelatedDocuments.DefaultCellStyle = DataGridViewCellStyle18
        Me.dgRelatedDocuments.Location = New System.Drawing.Point(2, 7)
        Me.dgRelatedDocuments.Name = "dgRelatedDocuments"
        Me.dgRelatedDocuments.Size = New System.Drawing.Size(1025, 167)
        Me.dgRelatedDocuments.TabIndex = 2
        '
        'cbxReportNotProduced
        '
        Me.cbxReportNotProduced.AutoSize = True
        Me.cbxReportNotProduced.Location = New System.Drawing.Point(483, 42)
        Me.cbxReportNotProduced.Name = "cbxReportNotProduced"
        Me.cbxReportNotProduced.Size = New System.Drawing.Size(149, 19)
        Me.cbxReportNotProduced.TabIndex = 84
        Me.cbxReportNotProduced.Text = "Report Not Generated"
        Me.cbxReportNotProduced.UseVisualStyleBackColor = True
        '
        'cbxReportProduced
        '
        Me.cbxReportProduced.AutoSize = True
        Me.cbxReportProduced.Location = New System.Drawing.Point(483, 10)
        Me.cbxReportProduced.Name = "cbxReportProduced"
        Me.cbxReportProduced.Size = New System.Drawing.Size(127, 19)
        Me.cbxReportProduced.TabIndex = 85
        Me.cbxReportProduced.Text = "Report Generated"
        Me.cbxReportProduced.UseVisualStyleBackColor = True
        '
        'lblProcessed
        '
        Me.lblProcessed.AutoSize = True
        Me.lblProcessed.Location = New System.Drawing.Point(951, 9)
        Me.lblProcessed.Name = "lblProcessed"
        Me.lblProcessed.Size = New System.Drawing.Size(56, 15)
        Me.lblProcessed.TabIndex = 87
        Me.lblProcessed.Text = "#######"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(827, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(129, 15)
        Me.Label6.TabIndex = 86
        Me.Label6.Text = "Data Processed Date: "
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'bgWorker4
        '
        Me.bgWorker4.WorkerReportsProgress = True
        Me.bgWorker4.WorkerSupportsCancellation = True
        '
        'btnGenerateReportForCorrespondingAnnex
        '
        Me.btnGenerateReportForCorrespondingAnnex.Location = New System.Drawing.Point(787, 329)
        Me.btnGenerateReportForCorrespondingAnnex.Name = "btnGenerateReportForCorrespondingAnnex"
        Me.btnGenerateReportForCorrespondingAnnex.Size = New System.Drawing.Size(280, 23)
        Me.btnGenerateReportForCorrespondingAnnex.TabIndex = 88
        Me.btnGenerateReportForCorrespondingAnnex.Text = "Generate Report for Corresponding Annex"
        Me.btnGenerateReportForCorrespondingAnnex.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(650, 63)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(124, 23)
        Me.btnRefresh.TabIndex = 89
        Me.btnRefresh.Text = "Refresh Grid"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(40, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(244, 13)
        Me.Label4.TabIndex = 90
        Me.Label4.Text = "Notification To Third Party on Retransfers"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblReportPath
        '
        Me.lblReportPath.AutoSize = True
        Me.lblReportPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportPath.Location = New System.Drawing.Point(43, 567)
        Me.lblReportPath.Name = "lblReportPath"
        Me.lblReportPath.Size = New System.Drawing.Size(200, 18)
        Me.lblReportPath.TabIndex = 94
        Me.lblReportPath.Text = "Report Path Place Holder"
        Me.lblReportPath.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(169, 312)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(63, 23)
        Me.btnNext.TabIndex = 95
        Me.btnNext.Text = "Next>>"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnPrevious
        '
        Me.btnPrevious.Location = New System.Drawing.Point(85, 312)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(78, 23)
        Me.btnPrevious.TabIndex = 96
        Me.btnPrevious.Text = "<<Previous"
        Me.btnPrevious.UseVisualStyleBackColor = True
        '
        'btnFirst
        '
        Me.btnFirst.Location = New System.Drawing.Point(39, 312)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(42, 23)
        Me.btnFirst.TabIndex = 97
        Me.btnFirst.Text = "First"
        Me.btnFirst.UseVisualStyleBackColor = True
        '
        'btnLast
        '
        Me.btnLast.Location = New System.Drawing.Point(238, 312)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(57, 23)
        Me.btnLast.TabIndex = 98
        Me.btnLast.Text = "Last"
        Me.btnLast.UseVisualStyleBackColor = True
        '
        'btnGenerateXML
        '
        Me.btnGenerateXML.Location = New System.Drawing.Point(834, 56)
        Me.btnGenerateXML.Name = "btnGenerateXML"
        Me.btnGenerateXML.Size = New System.Drawing.Size(231, 23)
        Me.btnGenerateXML.TabIndex = 99
        Me.btnGenerateXML.Text = "Generate XML Report for Selected Row"
        Me.btnGenerateXML.UseVisualStyleBackColor = True
        '
        'NotificationOfThirdPartyOnRetransfer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1106, 593)
        Me.Controls.Add(Me.btnGenerateXML)
        Me.Controls.Add(Me.btnLast)
        Me.Controls.Add(Me.btnFirst)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.lblReportPath)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnGenerateReportForCorrespondingAnnex)
        Me.Controls.Add(Me.lblProcessed)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cbxReportProduced)
        Me.Controls.Add(Me.cbxReportNotProduced)
        Me.Controls.Add(Me.btnGenerateReport_Annex4)
        Me.Controls.Add(Me.txtLicenseNumber)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btn_Search4)
        Me.Controls.Add(Me.txtRefNumber)
        Me.Controls.Add(Me.txtReceiverRIS)
        Me.Controls.Add(Me.txtShipperRIS)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.label)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnActivityDateFrom)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.btnActivityDateTo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.lblActivityDate)
        Me.Controls.Add(Me.lblShipperRIS)
        Me.Controls.Add(Me.dgNotificationOfThirdPartyOnRetransfer)
        Me.Controls.Add(Me.lblReceiverRIS)
        Me.Controls.Add(Me.btnGenerateReport)
        Me.Controls.Add(Me.btnLoadDetails)
        Me.Controls.Add(Me.tabDetails)
        Me.Name = "NotificationOfThirdPartyOnRetransfer"
        Me.Text = "NotificationOfThirdPartyOnRetransfer"
        Me.tabObligation.ResumeLayout(False)
        CType(Me.dgObligation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMaterial.ResumeLayout(False)
        CType(Me.dgMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBatch.ResumeLayout(False)
        CType(Me.dgBatch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgDocument, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDocuments.ResumeLayout(False)
        CType(Me.dgPurpose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPurpose.ResumeLayout(False)
        CType(Me.dgEndUse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgNotificationOfThirdPartyOnRetransfer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDetails.ResumeLayout(False)
        Me.tabEndUse.ResumeLayout(False)
        Me.tabCorrespondingAnnex.ResumeLayout(False)
        CType(Me.dgCorrespondingdAnnexes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabRelatedDocuments.ResumeLayout(False)
        CType(Me.dgRelatedDocuments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnGenerateReport_Annex4 As Button
    Friend WithEvents txtLicenseNumber As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents tabObligation As TabPage
    Friend WithEvents dgObligation As DataGridView
    Friend WithEvents tabMaterial As TabPage
    Friend WithEvents dgMaterial As DataGridView
    Friend WithEvents tabBatch As TabPage
    Friend WithEvents dgBatch As DataGridView
    Friend WithEvents dgDocument As DataGridView
    Friend WithEvents tabDocuments As TabPage
    Friend WithEvents dgPurpose As DataGridView
    Friend WithEvents tabPurpose As TabPage
    Friend WithEvents btn_Search4 As Button
    Friend WithEvents txtRefNumber As TextBox
    Friend WithEvents txtReceiverRIS As TextBox
    Friend WithEvents txtShipperRIS As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents label As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents btnActivityDateFrom As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents btnActivityDateTo As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents btnSearch As Button
    Friend WithEvents lblActivityDate As Label
    Friend WithEvents dgEndUse As DataGridView
    Friend WithEvents lblShipperRIS As Label
    Friend WithEvents dgNotificationOfThirdPartyOnRetransfer As DataGridView
    Friend WithEvents lblReceiverRIS As Label
    Friend WithEvents btnGenerateReport As Button
    Friend WithEvents btnLoadDetails As Button
    Friend WithEvents tabDetails As TabControl
    Friend WithEvents tabEndUse As TabPage
    Friend WithEvents cbxReportNotProduced As CheckBox
    Friend WithEvents cbxReportProduced As CheckBox
    Friend WithEvents lblProcessed As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents tabCorrespondingAnnex As TabPage
    Friend WithEvents dgCorrespondingdAnnexes As DataGridView
    Friend WithEvents bgWorker4 As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnGenerateReportForCorrespondingAnnex As Button
    Friend WithEvents tabRelatedDocuments As TabPage
    Friend WithEvents dgRelatedDocuments As DataGridView
    Friend WithEvents btnRefresh As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents lblReportPath As Label
    Friend WithEvents btnNext As Button
    Friend WithEvents btnPrevious As Button
    Friend WithEvents btnFirst As Button
    Friend WithEvents btnLast As Button
    Friend WithEvents btnGenerateXML As Button
End Class
