<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfirmationOfIndirectReceipt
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
        Me.btnSearch3a = New System.Windows.Forms.Button()
        Me.dgConfirmationOfIndrectReceipt = New System.Windows.Forms.DataGridView()
        Me.tabObligation = New System.Windows.Forms.TabPage()
        Me.dgObligation = New System.Windows.Forms.DataGridView()
        Me.tabDetails = New System.Windows.Forms.TabControl()
        Me.tabMaterial = New System.Windows.Forms.TabPage()
        Me.dgMaterial = New System.Windows.Forms.DataGridView()
        Me.tabBatch = New System.Windows.Forms.TabPage()
        Me.dgBatch = New System.Windows.Forms.DataGridView()
        Me.tabDocuments = New System.Windows.Forms.TabPage()
        Me.dgDocument = New System.Windows.Forms.DataGridView()
        Me.tbTransitMatch = New System.Windows.Forms.TabPage()
        Me.dgTransitMatch = New System.Windows.Forms.DataGridView()
        Me.btnLoadDetails = New System.Windows.Forms.Button()
        Me.lblShipperRIS = New System.Windows.Forms.Label()
        Me.lblActivityDate = New System.Windows.Forms.Label()
        Me.lblReceiverRIS = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnActivityDateTo = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.btnActivityDateFrom = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtShipperRIS = New System.Windows.Forms.TextBox()
        Me.txtReceiverRIS = New System.Windows.Forms.TextBox()
        Me.txtRefNumber = New System.Windows.Forms.TextBox()
        Me.btnGenerateReport_Annex3a = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtLicenseNumber = New System.Windows.Forms.TextBox()
        Me.btnGenerateReport = New System.Windows.Forms.Button()
        Me.cbxReportNotProduced = New System.Windows.Forms.CheckBox()
        Me.cbxReportProduced = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tabCorrespondingAnnexes = New System.Windows.Forms.TabPage()
        Me.bgWorker3a = New System.ComponentModel.BackgroundWorker()
        CType(Me.dgConfirmationOfIndrectReceipt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabObligation.SuspendLayout()
        CType(Me.dgObligation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDetails.SuspendLayout()
        Me.tabMaterial.SuspendLayout()
        CType(Me.dgMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBatch.SuspendLayout()
        CType(Me.dgBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDocuments.SuspendLayout()
        CType(Me.dgDocument, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbTransitMatch.SuspendLayout()
        CType(Me.dgTransitMatch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnSearch3a
        '
        Me.btnSearch3a.Location = New System.Drawing.Point(609, 7)
        Me.btnSearch3a.Name = "btnSearch3a"
        Me.btnSearch3a.Size = New System.Drawing.Size(128, 23)
        Me.btnSearch3a.TabIndex = 55
        Me.btnSearch3a.Text = "Search"
        Me.btnSearch3a.UseVisualStyleBackColor = True
        '
        'dgConfirmationOfIndrectReceipt
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgConfirmationOfIndrectReceipt.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgConfirmationOfIndrectReceipt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgConfirmationOfIndrectReceipt.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgConfirmationOfIndrectReceipt.Location = New System.Drawing.Point(12, 73)
        Me.dgConfirmationOfIndrectReceipt.Name = "dgConfirmationOfIndrectReceipt"
        Me.dgConfirmationOfIndrectReceipt.Size = New System.Drawing.Size(1028, 182)
        Me.dgConfirmationOfIndrectReceipt.TabIndex = 36
        '
        'tabObligation
        '
        Me.tabObligation.Controls.Add(Me.dgObligation)
        Me.tabObligation.Location = New System.Drawing.Point(4, 22)
        Me.tabObligation.Name = "tabObligation"
        Me.tabObligation.Padding = New System.Windows.Forms.Padding(3)
        Me.tabObligation.Size = New System.Drawing.Size(1028, 150)
        Me.tabObligation.TabIndex = 1
        Me.tabObligation.Text = "Obligation"
        Me.tabObligation.UseVisualStyleBackColor = True
        '
        'dgObligation
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgObligation.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgObligation.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgObligation.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgObligation.Location = New System.Drawing.Point(6, 6)
        Me.dgObligation.Name = "dgObligation"
        Me.dgObligation.Size = New System.Drawing.Size(961, 172)
        Me.dgObligation.TabIndex = 1
        '
        'tabDetails
        '
        Me.tabDetails.Controls.Add(Me.tabMaterial)
        Me.tabDetails.Controls.Add(Me.tabObligation)
        Me.tabDetails.Controls.Add(Me.tabBatch)
        Me.tabDetails.Controls.Add(Me.tabDocuments)
        Me.tabDetails.Controls.Add(Me.tbTransitMatch)
        Me.tabDetails.Controls.Add(Me.tabCorrespondingAnnexes)
        Me.tabDetails.Location = New System.Drawing.Point(25, 329)
        Me.tabDetails.Name = "tabDetails"
        Me.tabDetails.SelectedIndex = 0
        Me.tabDetails.Size = New System.Drawing.Size(1036, 176)
        Me.tabDetails.TabIndex = 37
        '
        'tabMaterial
        '
        Me.tabMaterial.Controls.Add(Me.dgMaterial)
        Me.tabMaterial.Location = New System.Drawing.Point(4, 22)
        Me.tabMaterial.Name = "tabMaterial"
        Me.tabMaterial.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMaterial.Size = New System.Drawing.Size(1028, 150)
        Me.tabMaterial.TabIndex = 0
        Me.tabMaterial.Text = "Material "
        Me.tabMaterial.UseVisualStyleBackColor = True
        '
        'dgMaterial
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgMaterial.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgMaterial.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgMaterial.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgMaterial.Location = New System.Drawing.Point(0, 3)
        Me.dgMaterial.Name = "dgMaterial"
        Me.dgMaterial.Size = New System.Drawing.Size(1030, 147)
        Me.dgMaterial.TabIndex = 0
        '
        'tabBatch
        '
        Me.tabBatch.Controls.Add(Me.dgBatch)
        Me.tabBatch.Location = New System.Drawing.Point(4, 22)
        Me.tabBatch.Name = "tabBatch"
        Me.tabBatch.Size = New System.Drawing.Size(1028, 150)
        Me.tabBatch.TabIndex = 2
        Me.tabBatch.Text = "Batch"
        Me.tabBatch.UseVisualStyleBackColor = True
        '
        'dgBatch
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgBatch.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgBatch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgBatch.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgBatch.Location = New System.Drawing.Point(3, 3)
        Me.dgBatch.Name = "dgBatch"
        Me.dgBatch.Size = New System.Drawing.Size(967, 169)
        Me.dgBatch.TabIndex = 1
        '
        'tabDocuments
        '
        Me.tabDocuments.Controls.Add(Me.dgDocument)
        Me.tabDocuments.Location = New System.Drawing.Point(4, 22)
        Me.tabDocuments.Name = "tabDocuments"
        Me.tabDocuments.Size = New System.Drawing.Size(1028, 150)
        Me.tabDocuments.TabIndex = 5
        Me.tabDocuments.Text = "Documents"
        Me.tabDocuments.UseVisualStyleBackColor = True
        '
        'dgDocument
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgDocument.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dgDocument.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgDocument.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgDocument.Location = New System.Drawing.Point(0, 0)
        Me.dgDocument.Name = "dgDocument"
        Me.dgDocument.Size = New System.Drawing.Size(970, 150)
        Me.dgDocument.TabIndex = 0
        '
        'tbTransitMatch
        '
        Me.tbTransitMatch.Controls.Add(Me.dgTransitMatch)
        Me.tbTransitMatch.Location = New System.Drawing.Point(4, 22)
        Me.tbTransitMatch.Name = "tbTransitMatch"
        Me.tbTransitMatch.Size = New System.Drawing.Size(1028, 150)
        Me.tbTransitMatch.TabIndex = 6
        Me.tbTransitMatch.Text = "Transit Match"
        Me.tbTransitMatch.UseVisualStyleBackColor = True
        '
        'dgTransitMatch
        '
        Me.dgTransitMatch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgTransitMatch.Location = New System.Drawing.Point(3, 3)
        Me.dgTransitMatch.Name = "dgTransitMatch"
        Me.dgTransitMatch.Size = New System.Drawing.Size(1022, 144)
        Me.dgTransitMatch.TabIndex = 0
        '
        'btnLoadDetails
        '
        Me.btnLoadDetails.Location = New System.Drawing.Point(909, 300)
        Me.btnLoadDetails.Name = "btnLoadDetails"
        Me.btnLoadDetails.Size = New System.Drawing.Size(148, 23)
        Me.btnLoadDetails.TabIndex = 38
        Me.btnLoadDetails.Text = "Load Details"
        Me.btnLoadDetails.UseVisualStyleBackColor = True
        '
        'lblShipperRIS
        '
        Me.lblShipperRIS.AutoSize = True
        Me.lblShipperRIS.Location = New System.Drawing.Point(133, -64)
        Me.lblShipperRIS.Name = "lblShipperRIS"
        Me.lblShipperRIS.Size = New System.Drawing.Size(70, 15)
        Me.lblShipperRIS.TabIndex = 40
        Me.lblShipperRIS.Text = "ShipperRIS"
        '
        'lblActivityDate
        '
        Me.lblActivityDate.AutoSize = True
        Me.lblActivityDate.Location = New System.Drawing.Point(101, -35)
        Me.lblActivityDate.Name = "lblActivityDate"
        Me.lblActivityDate.Size = New System.Drawing.Size(103, 15)
        Me.lblActivityDate.TabIndex = 41
        Me.lblActivityDate.Text = "Activity Date From"
        '
        'lblReceiverRIS
        '
        Me.lblReceiverRIS.AutoSize = True
        Me.lblReceiverRIS.Location = New System.Drawing.Point(350, -64)
        Me.lblReceiverRIS.Name = "lblReceiverRIS"
        Me.lblReceiverRIS.Size = New System.Drawing.Size(75, 15)
        Me.lblReceiverRIS.TabIndex = 42
        Me.lblReceiverRIS.Text = "ReceiverRIS"
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(543, -69)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(128, 23)
        Me.btnSearch.TabIndex = 46
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(335, -38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 15)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Activity Date To"
        '
        'btnActivityDateTo
        '
        Me.btnActivityDateTo.Location = New System.Drawing.Point(424, -41)
        Me.btnActivityDateTo.Name = "btnActivityDateTo"
        Me.btnActivityDateTo.Size = New System.Drawing.Size(100, 20)
        Me.btnActivityDateTo.TabIndex = 48
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(200, -64)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 43
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(424, -67)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.TextBox2.TabIndex = 44
        '
        'btnActivityDateFrom
        '
        Me.btnActivityDateFrom.Location = New System.Drawing.Point(200, -38)
        Me.btnActivityDateFrom.Name = "btnActivityDateFrom"
        Me.btnActivityDateFrom.Size = New System.Drawing.Size(100, 20)
        Me.btnActivityDateFrom.TabIndex = 45
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(46, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 15)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "ShipperRIS"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(42, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 15)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "Ref Number"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(265, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 15)
        Me.Label3.TabIndex = 51
        Me.Label3.Text = "ReceiverRIS"
        '
        'txtShipperRIS
        '
        Me.txtShipperRIS.Location = New System.Drawing.Point(133, 9)
        Me.txtShipperRIS.Name = "txtShipperRIS"
        Me.txtShipperRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtShipperRIS.TabIndex = 52
        '
        'txtReceiverRIS
        '
        Me.txtReceiverRIS.Location = New System.Drawing.Point(346, 9)
        Me.txtReceiverRIS.Name = "txtReceiverRIS"
        Me.txtReceiverRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtReceiverRIS.TabIndex = 53
        '
        'txtRefNumber
        '
        Me.txtRefNumber.Location = New System.Drawing.Point(133, 35)
        Me.txtRefNumber.Name = "txtRefNumber"
        Me.txtRefNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtRefNumber.TabIndex = 54
        '
        'btnGenerateReport_Annex3a
        '
        Me.btnGenerateReport_Annex3a.Location = New System.Drawing.Point(909, 33)
        Me.btnGenerateReport_Annex3a.Name = "btnGenerateReport_Annex3a"
        Me.btnGenerateReport_Annex3a.Size = New System.Drawing.Size(128, 23)
        Me.btnGenerateReport_Annex3a.TabIndex = 58
        Me.btnGenerateReport_Annex3a.Text = "Generate Report"
        Me.btnGenerateReport_Annex3a.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(242, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 15)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "License Number"
        '
        'txtLicenseNumber
        '
        Me.txtLicenseNumber.Location = New System.Drawing.Point(346, 35)
        Me.txtLicenseNumber.Name = "txtLicenseNumber"
        Me.txtLicenseNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtLicenseNumber.TabIndex = 57
        '
        'btnGenerateReport
        '
        Me.btnGenerateReport.Location = New System.Drawing.Point(903, -48)
        Me.btnGenerateReport.Name = "btnGenerateReport"
        Me.btnGenerateReport.Size = New System.Drawing.Size(161, 23)
        Me.btnGenerateReport.TabIndex = 39
        Me.btnGenerateReport.Text = "Generate Report"
        Me.btnGenerateReport.UseVisualStyleBackColor = True
        '
        'cbxReportNotProduced
        '
        Me.cbxReportNotProduced.AutoSize = True
        Me.cbxReportNotProduced.Location = New System.Drawing.Point(465, 36)
        Me.cbxReportNotProduced.Name = "cbxReportNotProduced"
        Me.cbxReportNotProduced.Size = New System.Drawing.Size(149, 19)
        Me.cbxReportNotProduced.TabIndex = 59
        Me.cbxReportNotProduced.Text = "Report Not Generated"
        Me.cbxReportNotProduced.UseVisualStyleBackColor = True
        '
        'cbxReportProduced
        '
        Me.cbxReportProduced.AutoSize = True
        Me.cbxReportProduced.Location = New System.Drawing.Point(465, 9)
        Me.cbxReportProduced.Name = "cbxReportProduced"
        Me.cbxReportProduced.Size = New System.Drawing.Size(127, 19)
        Me.cbxReportProduced.TabIndex = 60
        Me.cbxReportProduced.Text = "Report Generated"
        Me.cbxReportProduced.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(763, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 15)
        Me.Label6.TabIndex = 61
        Me.Label6.Text = "Last Processed Date"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(889, 11)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 15)
        Me.Label7.TabIndex = 62
        Me.Label7.Text = "#######"
        '
        'tabCorrespondingAnnexes
        '
        Me.tabCorrespondingAnnexes.Location = New System.Drawing.Point(4, 22)
        Me.tabCorrespondingAnnexes.Name = "tabCorrespondingAnnexes"
        Me.tabCorrespondingAnnexes.Size = New System.Drawing.Size(1028, 150)
        Me.tabCorrespondingAnnexes.TabIndex = 7
        Me.tabCorrespondingAnnexes.Text = "Corresponding Annexes"
        Me.tabCorrespondingAnnexes.UseVisualStyleBackColor = True
        '
        'bgWorker3a
        '
        Me.bgWorker3a.WorkerReportsProgress = True
        Me.bgWorker3a.WorkerSupportsCancellation = True
        '
        'ConfirmationOfIndirectReceipt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1086, 528)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cbxReportProduced)
        Me.Controls.Add(Me.cbxReportNotProduced)
        Me.Controls.Add(Me.btnGenerateReport_Annex3a)
        Me.Controls.Add(Me.txtLicenseNumber)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnSearch3a)
        Me.Controls.Add(Me.txtRefNumber)
        Me.Controls.Add(Me.txtReceiverRIS)
        Me.Controls.Add(Me.txtShipperRIS)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnActivityDateFrom)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.btnActivityDateTo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.lblReceiverRIS)
        Me.Controls.Add(Me.lblActivityDate)
        Me.Controls.Add(Me.lblShipperRIS)
        Me.Controls.Add(Me.btnGenerateReport)
        Me.Controls.Add(Me.btnLoadDetails)
        Me.Controls.Add(Me.tabDetails)
        Me.Controls.Add(Me.dgConfirmationOfIndrectReceipt)
        Me.Name = "ConfirmationOfIndirectReceipt"
        Me.Text = "ConfirmationOfIndirectReceipt"
        CType(Me.dgConfirmationOfIndrectReceipt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabObligation.ResumeLayout(False)
        CType(Me.dgObligation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDetails.ResumeLayout(False)
        Me.tabMaterial.ResumeLayout(False)
        CType(Me.dgMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBatch.ResumeLayout(False)
        CType(Me.dgBatch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDocuments.ResumeLayout(False)
        CType(Me.dgDocument, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbTransitMatch.ResumeLayout(False)
        CType(Me.dgTransitMatch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnSearch3a As Button
    Friend WithEvents dgConfirmationOfIndrectReceipt As DataGridView
    Friend WithEvents tabObligation As TabPage
    Friend WithEvents dgObligation As DataGridView
    Friend WithEvents tabDetails As TabControl
    Friend WithEvents tabMaterial As TabPage
    Friend WithEvents dgMaterial As DataGridView
    Friend WithEvents tabBatch As TabPage
    Friend WithEvents dgBatch As DataGridView
    Friend WithEvents tabDocuments As TabPage
    Friend WithEvents dgDocument As DataGridView
    Friend WithEvents btnLoadDetails As Button
    Friend WithEvents lblShipperRIS As Label
    Friend WithEvents lblActivityDate As Label
    Friend WithEvents lblReceiverRIS As Label
    Friend WithEvents btnSearch As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents btnActivityDateTo As TextBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents btnActivityDateFrom As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtShipperRIS As TextBox
    Friend WithEvents txtReceiverRIS As TextBox
    Friend WithEvents txtRefNumber As TextBox
    Friend WithEvents btnGenerateReport_Annex3a As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents txtLicenseNumber As TextBox
    Friend WithEvents btnGenerateReport As Button
    Friend WithEvents tbTransitMatch As TabPage
    Friend WithEvents dgTransitMatch As DataGridView
    Friend WithEvents cbxReportNotProduced As CheckBox
    Friend WithEvents cbxReportProduced As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents tabCorrespondingAnnexes As TabPage
    Friend WithEvents bgWorker3a As System.ComponentModel.BackgroundWorker
End Class
