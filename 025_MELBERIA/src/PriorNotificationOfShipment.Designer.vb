<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PriorNotificationOfShipment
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
        Me.txtLicenseNumber = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.txtRefNumber = New System.Windows.Forms.TextBox()
        Me.txtReceiverRIS = New System.Windows.Forms.TextBox()
        Me.txtShipperRIS = New System.Windows.Forms.TextBox()
        Me.lblReceiverRIS = New System.Windows.Forms.Label()
        Me.lblActivityDate = New System.Windows.Forms.Label()
        Me.lblShipperRIS = New System.Windows.Forms.Label()
        Me.btnGenerateReport_Annex1a = New System.Windows.Forms.Button()
        Me.btnLoadDetails = New System.Windows.Forms.Button()
        Me.dgPriorNotificationOfShipment = New System.Windows.Forms.DataGridView()
        Me.tabDocuments = New System.Windows.Forms.TabPage()
        Me.dgDocument = New System.Windows.Forms.DataGridView()
        Me.tabPurpose = New System.Windows.Forms.TabPage()
        Me.dgPurpose = New System.Windows.Forms.DataGridView()
        Me.tabEndUse = New System.Windows.Forms.TabPage()
        Me.dgEndUse = New System.Windows.Forms.DataGridView()
        Me.tabObligation = New System.Windows.Forms.TabPage()
        Me.dgObligation = New System.Windows.Forms.DataGridView()
        Me.tabMaterial = New System.Windows.Forms.TabPage()
        Me.dgMaterial = New System.Windows.Forms.DataGridView()
        Me.tabDetails = New System.Windows.Forms.TabControl()
        Me.tbCorrespondingAnnexes = New System.Windows.Forms.TabPage()
        Me.dgCorrespondingAnnexes = New System.Windows.Forms.DataGridView()
        Me.tabRelatedDocuments = New System.Windows.Forms.TabPage()
        Me.dgRelatedDocuments = New System.Windows.Forms.DataGridView()
        Me.cbxReportProduced = New System.Windows.Forms.CheckBox()
        Me.cbxReportNotProduced = New System.Windows.Forms.CheckBox()
        Me.lblProcessed = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.bgWorker1A = New System.ComponentModel.BackgroundWorker()
        Me.btnGenerateReportForCorrespondingAnnex = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblReportPath = New System.Windows.Forms.Label()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.btnFirst = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnLast = New System.Windows.Forms.Button()
        Me.btnGenerateXML = New System.Windows.Forms.Button()
        CType(Me.dgPriorNotificationOfShipment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDocuments.SuspendLayout()
        CType(Me.dgDocument, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPurpose.SuspendLayout()
        CType(Me.dgPurpose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabEndUse.SuspendLayout()
        CType(Me.dgEndUse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabObligation.SuspendLayout()
        CType(Me.dgObligation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMaterial.SuspendLayout()
        CType(Me.dgMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDetails.SuspendLayout()
        Me.tbCorrespondingAnnexes.SuspendLayout()
        CType(Me.dgCorrespondingAnnexes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabRelatedDocuments.SuspendLayout()
        CType(Me.dgRelatedDocuments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtLicenseNumber
        '
        Me.txtLicenseNumber.Location = New System.Drawing.Point(343, 30)
        Me.txtLicenseNumber.Name = "txtLicenseNumber"
        Me.txtLicenseNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtLicenseNumber.TabIndex = 26
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(234, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 15)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "License Number"
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(614, 0)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(128, 23)
        Me.btnSearch.TabIndex = 24
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'txtRefNumber
        '
        Me.txtRefNumber.Location = New System.Drawing.Point(116, 30)
        Me.txtRefNumber.Name = "txtRefNumber"
        Me.txtRefNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtRefNumber.TabIndex = 23
        '
        'txtReceiverRIS
        '
        Me.txtReceiverRIS.Location = New System.Drawing.Point(343, 1)
        Me.txtReceiverRIS.Name = "txtReceiverRIS"
        Me.txtReceiverRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtReceiverRIS.TabIndex = 22
        '
        'txtShipperRIS
        '
        Me.txtShipperRIS.AcceptsReturn = True
        Me.txtShipperRIS.Location = New System.Drawing.Point(116, 6)
        Me.txtShipperRIS.Name = "txtShipperRIS"
        Me.txtShipperRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtShipperRIS.TabIndex = 21
        '
        'lblReceiverRIS
        '
        Me.lblReceiverRIS.AutoSize = True
        Me.lblReceiverRIS.Location = New System.Drawing.Point(257, 5)
        Me.lblReceiverRIS.Name = "lblReceiverRIS"
        Me.lblReceiverRIS.Size = New System.Drawing.Size(75, 15)
        Me.lblReceiverRIS.TabIndex = 20
        Me.lblReceiverRIS.Text = "ReceiverRIS"
        '
        'lblActivityDate
        '
        Me.lblActivityDate.AutoSize = True
        Me.lblActivityDate.Location = New System.Drawing.Point(35, 30)
        Me.lblActivityDate.Name = "lblActivityDate"
        Me.lblActivityDate.Size = New System.Drawing.Size(77, 15)
        Me.lblActivityDate.TabIndex = 19
        Me.lblActivityDate.Text = "Ref. Number"
        '
        'lblShipperRIS
        '
        Me.lblShipperRIS.AutoSize = True
        Me.lblShipperRIS.Location = New System.Drawing.Point(40, 9)
        Me.lblShipperRIS.Name = "lblShipperRIS"
        Me.lblShipperRIS.Size = New System.Drawing.Size(70, 15)
        Me.lblShipperRIS.TabIndex = 18
        Me.lblShipperRIS.Text = "ShipperRIS"
        '
        'btnGenerateReport_Annex1a
        '
        Me.btnGenerateReport_Annex1a.Location = New System.Drawing.Point(768, 33)
        Me.btnGenerateReport_Annex1a.Name = "btnGenerateReport_Annex1a"
        Me.btnGenerateReport_Annex1a.Size = New System.Drawing.Size(241, 23)
        Me.btnGenerateReport_Annex1a.TabIndex = 17
        Me.btnGenerateReport_Annex1a.Text = "Generate PDF Report for Selected Row"
        Me.btnGenerateReport_Annex1a.UseVisualStyleBackColor = True
        '
        'btnLoadDetails
        '
        Me.btnLoadDetails.Location = New System.Drawing.Point(605, 365)
        Me.btnLoadDetails.Name = "btnLoadDetails"
        Me.btnLoadDetails.Size = New System.Drawing.Size(93, 23)
        Me.btnLoadDetails.TabIndex = 16
        Me.btnLoadDetails.Text = "Load Details"
        Me.btnLoadDetails.UseVisualStyleBackColor = True
        '
        'dgPriorNotificationOfShipment
        '
        Me.dgPriorNotificationOfShipment.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPriorNotificationOfShipment.Location = New System.Drawing.Point(12, 89)
        Me.dgPriorNotificationOfShipment.Name = "dgPriorNotificationOfShipment"
        Me.dgPriorNotificationOfShipment.Size = New System.Drawing.Size(997, 241)
        Me.dgPriorNotificationOfShipment.TabIndex = 14
        '
        'tabDocuments
        '
        Me.tabDocuments.Controls.Add(Me.dgDocument)
        Me.tabDocuments.Location = New System.Drawing.Point(4, 22)
        Me.tabDocuments.Name = "tabDocuments"
        Me.tabDocuments.Size = New System.Drawing.Size(989, 185)
        Me.tabDocuments.TabIndex = 5
        Me.tabDocuments.Text = "Documents"
        Me.tabDocuments.UseVisualStyleBackColor = True
        '
        'dgDocument
        '
        Me.dgDocument.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDocument.Location = New System.Drawing.Point(0, 3)
        Me.dgDocument.Name = "dgDocument"
        Me.dgDocument.Size = New System.Drawing.Size(970, 179)
        Me.dgDocument.TabIndex = 0
        '
        'tabPurpose
        '
        Me.tabPurpose.Controls.Add(Me.dgPurpose)
        Me.tabPurpose.Location = New System.Drawing.Point(4, 22)
        Me.tabPurpose.Name = "tabPurpose"
        Me.tabPurpose.Size = New System.Drawing.Size(989, 185)
        Me.tabPurpose.TabIndex = 4
        Me.tabPurpose.Text = "Purpose"
        Me.tabPurpose.UseVisualStyleBackColor = True
        '
        'dgPurpose
        '
        Me.dgPurpose.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPurpose.Location = New System.Drawing.Point(3, 3)
        Me.dgPurpose.Name = "dgPurpose"
        Me.dgPurpose.Size = New System.Drawing.Size(967, 169)
        Me.dgPurpose.TabIndex = 1
        '
        'tabEndUse
        '
        Me.tabEndUse.Controls.Add(Me.dgEndUse)
        Me.tabEndUse.Location = New System.Drawing.Point(4, 22)
        Me.tabEndUse.Name = "tabEndUse"
        Me.tabEndUse.Size = New System.Drawing.Size(989, 185)
        Me.tabEndUse.TabIndex = 3
        Me.tabEndUse.Text = "EndUse"
        Me.tabEndUse.UseVisualStyleBackColor = True
        '
        'dgEndUse
        '
        Me.dgEndUse.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgEndUse.Location = New System.Drawing.Point(3, 3)
        Me.dgEndUse.Name = "dgEndUse"
        Me.dgEndUse.Size = New System.Drawing.Size(983, 179)
        Me.dgEndUse.TabIndex = 0
        '
        'tabObligation
        '
        Me.tabObligation.Controls.Add(Me.dgObligation)
        Me.tabObligation.Location = New System.Drawing.Point(4, 22)
        Me.tabObligation.Name = "tabObligation"
        Me.tabObligation.Padding = New System.Windows.Forms.Padding(3)
        Me.tabObligation.Size = New System.Drawing.Size(989, 185)
        Me.tabObligation.TabIndex = 1
        Me.tabObligation.Text = "Obligation"
        Me.tabObligation.UseVisualStyleBackColor = True
        '
        'dgObligation
        '
        Me.dgObligation.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgObligation.Location = New System.Drawing.Point(6, 6)
        Me.dgObligation.Name = "dgObligation"
        Me.dgObligation.Size = New System.Drawing.Size(969, 165)
        Me.dgObligation.TabIndex = 1
        '
        'tabMaterial
        '
        Me.tabMaterial.Controls.Add(Me.dgMaterial)
        Me.tabMaterial.Location = New System.Drawing.Point(4, 22)
        Me.tabMaterial.Name = "tabMaterial"
        Me.tabMaterial.Size = New System.Drawing.Size(989, 185)
        Me.tabMaterial.TabIndex = 6
        Me.tabMaterial.Text = "Material"
        Me.tabMaterial.UseVisualStyleBackColor = True
        '
        'dgMaterial
        '
        Me.dgMaterial.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgMaterial.Location = New System.Drawing.Point(3, 10)
        Me.dgMaterial.Name = "dgMaterial"
        Me.dgMaterial.Size = New System.Drawing.Size(975, 165)
        Me.dgMaterial.TabIndex = 2
        '
        'tabDetails
        '
        Me.tabDetails.Controls.Add(Me.tabMaterial)
        Me.tabDetails.Controls.Add(Me.tabObligation)
        Me.tabDetails.Controls.Add(Me.tabPurpose)
        Me.tabDetails.Controls.Add(Me.tabEndUse)
        Me.tabDetails.Controls.Add(Me.tabDocuments)
        Me.tabDetails.Controls.Add(Me.tbCorrespondingAnnexes)
        Me.tabDetails.Controls.Add(Me.tabRelatedDocuments)
        Me.tabDetails.Location = New System.Drawing.Point(12, 387)
        Me.tabDetails.Name = "tabDetails"
        Me.tabDetails.SelectedIndex = 0
        Me.tabDetails.Size = New System.Drawing.Size(997, 211)
        Me.tabDetails.TabIndex = 15
        '
        'tbCorrespondingAnnexes
        '
        Me.tbCorrespondingAnnexes.Controls.Add(Me.dgCorrespondingAnnexes)
        Me.tbCorrespondingAnnexes.Location = New System.Drawing.Point(4, 22)
        Me.tbCorrespondingAnnexes.Name = "tbCorrespondingAnnexes"
        Me.tbCorrespondingAnnexes.Size = New System.Drawing.Size(989, 185)
        Me.tbCorrespondingAnnexes.TabIndex = 7
        Me.tbCorrespondingAnnexes.Text = "Corresponding Annexes"
        Me.tbCorrespondingAnnexes.UseVisualStyleBackColor = True
        '
        'dgCorrespondingAnnexes
        '
        Me.dgCorrespondingAnnexes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgCorrespondingAnnexes.Location = New System.Drawing.Point(3, 3)
        Me.dgCorrespondingAnnexes.Name = "dgCorrespondingAnnexes"
        Me.dgCorrespondingAnnexes.Size = New System.Drawing.Size(969, 179)
        Me.dgCorrespondingAnnexes.TabIndex = 0
        '
        'tabRelatedDocuments
        '
        Me.tabRelatedDocuments.Controls.Add(Me.dgRelatedDocuments)
        Me.tabRelatedDocuments.Location = New System.Drawing.Point(4, 22)
        Me.tabRelatedDocuments.Name = "tabRelatedDocuments"
        Me.tabRelatedDocuments.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRelatedDocuments.Size = New System.Drawing.Size(989, 185)
        Me.tabRelatedDocuments.TabIndex = 8
        Me.tabRelatedDocuments.Text = "Related Documents"
        Me.tabRelatedDocuments.UseVisualStyleBackColor = True
        '
        'dgRelatedDocuments
        '
        Me.dgRelatedDocuments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgRelatedDocuments.Location = New System.Drawing.Point(10, 3)
        Me.dgRelatedDocuments.Name = "dgRelatedDocuments"
        Me.dgRelatedDocuments.Size = New System.Drawing.Size(969, 179)
        Me.dgRelatedDocuments.TabIndex = 1
        '
        'cbxReportProduced
        '
        Me.cbxReportProduced.AutoSize = True
        Me.cbxReportProduced.Location = New System.Drawing.Point(465, 3)
        Me.cbxReportProduced.Name = "cbxReportProduced"
        Me.cbxReportProduced.Size = New System.Drawing.Size(127, 19)
        Me.cbxReportProduced.TabIndex = 27
        Me.cbxReportProduced.Text = "Report Generated"
        Me.cbxReportProduced.UseVisualStyleBackColor = True
        '
        'cbxReportNotProduced
        '
        Me.cbxReportNotProduced.AutoSize = True
        Me.cbxReportNotProduced.Location = New System.Drawing.Point(465, 30)
        Me.cbxReportNotProduced.Name = "cbxReportNotProduced"
        Me.cbxReportNotProduced.Size = New System.Drawing.Size(149, 19)
        Me.cbxReportNotProduced.TabIndex = 28
        Me.cbxReportNotProduced.Text = "Report Not Generated"
        Me.cbxReportNotProduced.UseVisualStyleBackColor = True
        '
        'lblProcessed
        '
        Me.lblProcessed.AutoSize = True
        Me.lblProcessed.Location = New System.Drawing.Point(881, 4)
        Me.lblProcessed.Name = "lblProcessed"
        Me.lblProcessed.Size = New System.Drawing.Size(71, 15)
        Me.lblProcessed.TabIndex = 30
        Me.lblProcessed.Text = "##-##-####"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(758, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 15)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Data Processed Date:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'bgWorker1A
        '
        Me.bgWorker1A.WorkerReportsProgress = True
        Me.bgWorker1A.WorkerSupportsCancellation = True
        '
        'btnGenerateReportForCorrespondingAnnex
        '
        Me.btnGenerateReportForCorrespondingAnnex.Location = New System.Drawing.Point(725, 365)
        Me.btnGenerateReportForCorrespondingAnnex.Name = "btnGenerateReportForCorrespondingAnnex"
        Me.btnGenerateReportForCorrespondingAnnex.Size = New System.Drawing.Size(277, 23)
        Me.btnGenerateReportForCorrespondingAnnex.TabIndex = 31
        Me.btnGenerateReportForCorrespondingAnnex.Text = "Generate PDF Report for Corresponding Annex"
        Me.btnGenerateReportForCorrespondingAnnex.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(649, 60)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(93, 23)
        Me.btnRefresh.TabIndex = 32
        Me.btnRefresh.Text = "Refresh Grid"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(108, 13)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Prior Notifications"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblReportPath
        '
        Me.lblReportPath.AutoSize = True
        Me.lblReportPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportPath.Location = New System.Drawing.Point(16, 606)
        Me.lblReportPath.Name = "lblReportPath"
        Me.lblReportPath.Size = New System.Drawing.Size(200, 18)
        Me.lblReportPath.TabIndex = 34
        Me.lblReportPath.Text = "Report Path Place Holder"
        Me.lblReportPath.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnPrevious
        '
        Me.btnPrevious.Location = New System.Drawing.Point(73, 336)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(83, 23)
        Me.btnPrevious.TabIndex = 35
        Me.btnPrevious.Text = "<<Previous"
        Me.btnPrevious.UseVisualStyleBackColor = True
        '
        'btnFirst
        '
        Me.btnFirst.Location = New System.Drawing.Point(12, 336)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(60, 23)
        Me.btnFirst.TabIndex = 36
        Me.btnFirst.Text = "First"
        Me.btnFirst.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(162, 336)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(78, 23)
        Me.btnNext.TabIndex = 37
        Me.btnNext.Text = "Next >>"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnLast
        '
        Me.btnLast.Location = New System.Drawing.Point(246, 336)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(59, 23)
        Me.btnLast.TabIndex = 38
        Me.btnLast.Text = "Last"
        Me.btnLast.UseVisualStyleBackColor = True
        '
        'btnGenerateXML
        '
        Me.btnGenerateXML.Location = New System.Drawing.Point(768, 61)
        Me.btnGenerateXML.Name = "btnGenerateXML"
        Me.btnGenerateXML.Size = New System.Drawing.Size(241, 23)
        Me.btnGenerateXML.TabIndex = 39
        Me.btnGenerateXML.Text = "Generate XML Report for Selected Row"
        Me.btnGenerateXML.UseVisualStyleBackColor = True
        '
        'PriorNotificationOfShipment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1067, 633)
        Me.Controls.Add(Me.btnGenerateXML)
        Me.Controls.Add(Me.btnLast)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnFirst)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.lblReportPath)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnGenerateReportForCorrespondingAnnex)
        Me.Controls.Add(Me.lblProcessed)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbxReportNotProduced)
        Me.Controls.Add(Me.cbxReportProduced)
        Me.Controls.Add(Me.tabDetails)
        Me.Controls.Add(Me.txtLicenseNumber)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.txtRefNumber)
        Me.Controls.Add(Me.txtReceiverRIS)
        Me.Controls.Add(Me.txtShipperRIS)
        Me.Controls.Add(Me.lblReceiverRIS)
        Me.Controls.Add(Me.lblActivityDate)
        Me.Controls.Add(Me.lblShipperRIS)
        Me.Controls.Add(Me.btnGenerateReport_Annex1a)
        Me.Controls.Add(Me.btnLoadDetails)
        Me.Controls.Add(Me.dgPriorNotificationOfShipment)
        Me.Name = "PriorNotificationOfShipment"
        Me.Text = "USPriorNotification"
        CType(Me.dgPriorNotificationOfShipment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDocuments.ResumeLayout(False)
        CType(Me.dgDocument, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPurpose.ResumeLayout(False)
        CType(Me.dgPurpose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabEndUse.ResumeLayout(False)
        CType(Me.dgEndUse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabObligation.ResumeLayout(False)
        CType(Me.dgObligation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMaterial.ResumeLayout(False)
        CType(Me.dgMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDetails.ResumeLayout(False)
        Me.tbCorrespondingAnnexes.ResumeLayout(False)
        CType(Me.dgCorrespondingAnnexes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabRelatedDocuments.ResumeLayout(False)
        CType(Me.dgRelatedDocuments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtLicenseNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtRefNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtReceiverRIS As System.Windows.Forms.TextBox
    Friend WithEvents txtShipperRIS As System.Windows.Forms.TextBox
    Friend WithEvents lblReceiverRIS As System.Windows.Forms.Label
    Friend WithEvents lblActivityDate As System.Windows.Forms.Label
    Friend WithEvents lblShipperRIS As System.Windows.Forms.Label
    Friend WithEvents btnGenerateReport_Annex1a As System.Windows.Forms.Button
    Friend WithEvents btnLoadDetails As System.Windows.Forms.Button
    Friend WithEvents dgPriorNotificationOfShipment As System.Windows.Forms.DataGridView
    Friend WithEvents tabDocuments As System.Windows.Forms.TabPage
    Friend WithEvents dgDocument As System.Windows.Forms.DataGridView
    Friend WithEvents tabPurpose As System.Windows.Forms.TabPage
    Friend WithEvents dgPurpose As System.Windows.Forms.DataGridView
    Friend WithEvents tabEndUse As System.Windows.Forms.TabPage
    Friend WithEvents dgEndUse As System.Windows.Forms.DataGridView
    Friend WithEvents tabObligation As System.Windows.Forms.TabPage
    Friend WithEvents dgObligation As System.Windows.Forms.DataGridView
    Friend WithEvents tabMaterial As System.Windows.Forms.TabPage
    Friend WithEvents dgMaterial As System.Windows.Forms.DataGridView
    Friend WithEvents tabDetails As System.Windows.Forms.TabControl
    Friend WithEvents tbCorrespondingAnnexes As System.Windows.Forms.TabPage
    Friend WithEvents cbxReportProduced As System.Windows.Forms.CheckBox
    Friend WithEvents cbxReportNotProduced As System.Windows.Forms.CheckBox
    Friend WithEvents lblProcessed As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents bgWorker1A As System.ComponentModel.BackgroundWorker
    Friend WithEvents dgCorrespondingAnnexes As System.Windows.Forms.DataGridView
    Friend WithEvents btnGenerateReportForCorrespondingAnnex As System.Windows.Forms.Button
    Friend WithEvents tabRelatedDocuments As System.Windows.Forms.TabPage
    Friend WithEvents dgRelatedDocuments As System.Windows.Forms.DataGridView
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblReportPath As System.Windows.Forms.Label
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnFirst As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents btnGenerateXML As System.Windows.Forms.Button
End Class
