<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfirmationOfShipment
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
        Me.dgConfirmationOfShipment = New System.Windows.Forms.DataGridView()
        Me.btnLoadDetails = New System.Windows.Forms.Button()
        Me.btnGenerateReport_Annex2 = New System.Windows.Forms.Button()
        Me.lblShipperRIS = New System.Windows.Forms.Label()
        Me.lblReceiverRIS = New System.Windows.Forms.Label()
        Me.txtShipperRIS = New System.Windows.Forms.TextBox()
        Me.txtReceiverRIS = New System.Windows.Forms.TextBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.tabDocuments = New System.Windows.Forms.TabPage()
        Me.dgDocument = New System.Windows.Forms.DataGridView()
        Me.tabPurpose = New System.Windows.Forms.TabPage()
        Me.dgPurpose = New System.Windows.Forms.DataGridView()
        Me.tabEndUse = New System.Windows.Forms.TabPage()
        Me.dgEndUse = New System.Windows.Forms.DataGridView()
        Me.tabBatch = New System.Windows.Forms.TabPage()
        Me.dgBatch = New System.Windows.Forms.DataGridView()
        Me.tabObligation = New System.Windows.Forms.TabPage()
        Me.dgObligation = New System.Windows.Forms.DataGridView()
        Me.tabMaterial = New System.Windows.Forms.TabPage()
        Me.dgMaterial = New System.Windows.Forms.DataGridView()
        Me.tabDetails = New System.Windows.Forms.TabControl()
        Me.tbCorAnnexes = New System.Windows.Forms.TabPage()
        Me.dgCorrespondingAnnexes = New System.Windows.Forms.DataGridView()
        Me.tbRelatedDocument = New System.Windows.Forms.TabPage()
        Me.dgRelatedDocuments = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtRefNumber = New System.Windows.Forms.TextBox()
        Me.txtLicenseNumber = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbxReportNotProduced = New System.Windows.Forms.CheckBox()
        Me.cbxReportProduced = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblProcessed = New System.Windows.Forms.Label()
        Me.bgWorker2 = New System.ComponentModel.BackgroundWorker()
        Me.btnGenerateReportForCorrespondingAnnex = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblReportPath = New System.Windows.Forms.Label()
        Me.btnLast = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.btnFirst = New System.Windows.Forms.Button()
        Me.btnGenerateXML = New System.Windows.Forms.Button()
        CType(Me.dgConfirmationOfShipment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDocuments.SuspendLayout()
        CType(Me.dgDocument, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPurpose.SuspendLayout()
        CType(Me.dgPurpose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabEndUse.SuspendLayout()
        CType(Me.dgEndUse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBatch.SuspendLayout()
        CType(Me.dgBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabObligation.SuspendLayout()
        CType(Me.dgObligation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMaterial.SuspendLayout()
        CType(Me.dgMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDetails.SuspendLayout()
        Me.tbCorAnnexes.SuspendLayout()
        CType(Me.dgCorrespondingAnnexes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbRelatedDocument.SuspendLayout()
        CType(Me.dgRelatedDocuments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgConfirmationOfShipment
        '
        Me.dgConfirmationOfShipment.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgConfirmationOfShipment.Location = New System.Drawing.Point(12, 85)
        Me.dgConfirmationOfShipment.MultiSelect = False
        Me.dgConfirmationOfShipment.Name = "dgConfirmationOfShipment"
        Me.dgConfirmationOfShipment.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgConfirmationOfShipment.Size = New System.Drawing.Size(977, 209)
        Me.dgConfirmationOfShipment.TabIndex = 0
        '
        'btnLoadDetails
        '
        Me.btnLoadDetails.Location = New System.Drawing.Point(628, 326)
        Me.btnLoadDetails.Name = "btnLoadDetails"
        Me.btnLoadDetails.Size = New System.Drawing.Size(100, 23)
        Me.btnLoadDetails.TabIndex = 2
        Me.btnLoadDetails.Text = "Load Details"
        Me.btnLoadDetails.UseVisualStyleBackColor = True
        '
        'btnGenerateReport_Annex2
        '
        Me.btnGenerateReport_Annex2.Location = New System.Drawing.Point(771, 28)
        Me.btnGenerateReport_Annex2.Name = "btnGenerateReport_Annex2"
        Me.btnGenerateReport_Annex2.Size = New System.Drawing.Size(223, 23)
        Me.btnGenerateReport_Annex2.TabIndex = 3
        Me.btnGenerateReport_Annex2.Text = "Generate Report for Selected Row"
        Me.btnGenerateReport_Annex2.UseVisualStyleBackColor = True
        '
        'lblShipperRIS
        '
        Me.lblShipperRIS.AutoSize = True
        Me.lblShipperRIS.Location = New System.Drawing.Point(16, 12)
        Me.lblShipperRIS.Name = "lblShipperRIS"
        Me.lblShipperRIS.Size = New System.Drawing.Size(70, 15)
        Me.lblShipperRIS.TabIndex = 4
        Me.lblShipperRIS.Text = "ShipperRIS"
        '
        'lblReceiverRIS
        '
        Me.lblReceiverRIS.AutoSize = True
        Me.lblReceiverRIS.Location = New System.Drawing.Point(221, 9)
        Me.lblReceiverRIS.Name = "lblReceiverRIS"
        Me.lblReceiverRIS.Size = New System.Drawing.Size(75, 15)
        Me.lblReceiverRIS.TabIndex = 7
        Me.lblReceiverRIS.Text = "ReceiverRIS"
        '
        'txtShipperRIS
        '
        Me.txtShipperRIS.Location = New System.Drawing.Point(92, 9)
        Me.txtShipperRIS.Name = "txtShipperRIS"
        Me.txtShipperRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtShipperRIS.TabIndex = 8
        '
        'txtReceiverRIS
        '
        Me.txtReceiverRIS.Location = New System.Drawing.Point(297, 9)
        Me.txtReceiverRIS.Name = "txtReceiverRIS"
        Me.txtReceiverRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtReceiverRIS.TabIndex = 9
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(565, 10)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(128, 23)
        Me.btnSearch.TabIndex = 11
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'tabDocuments
        '
        Me.tabDocuments.Controls.Add(Me.dgDocument)
        Me.tabDocuments.Location = New System.Drawing.Point(4, 22)
        Me.tabDocuments.Name = "tabDocuments"
        Me.tabDocuments.Size = New System.Drawing.Size(973, 150)
        Me.tabDocuments.TabIndex = 5
        Me.tabDocuments.Text = "Documents"
        Me.tabDocuments.UseVisualStyleBackColor = True
        '
        'dgDocument
        '
        Me.dgDocument.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDocument.Location = New System.Drawing.Point(3, 0)
        Me.dgDocument.Name = "dgDocument"
        Me.dgDocument.Size = New System.Drawing.Size(970, 150)
        Me.dgDocument.TabIndex = 0
        '
        'tabPurpose
        '
        Me.tabPurpose.Controls.Add(Me.dgPurpose)
        Me.tabPurpose.Location = New System.Drawing.Point(4, 22)
        Me.tabPurpose.Name = "tabPurpose"
        Me.tabPurpose.Size = New System.Drawing.Size(973, 150)
        Me.tabPurpose.TabIndex = 4
        Me.tabPurpose.Text = "Purpose"
        Me.tabPurpose.UseVisualStyleBackColor = True
        '
        'dgPurpose
        '
        Me.dgPurpose.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPurpose.Location = New System.Drawing.Point(3, 3)
        Me.dgPurpose.Name = "dgPurpose"
        Me.dgPurpose.Size = New System.Drawing.Size(967, 141)
        Me.dgPurpose.TabIndex = 1
        '
        'tabEndUse
        '
        Me.tabEndUse.Controls.Add(Me.dgEndUse)
        Me.tabEndUse.Location = New System.Drawing.Point(4, 22)
        Me.tabEndUse.Name = "tabEndUse"
        Me.tabEndUse.Size = New System.Drawing.Size(973, 150)
        Me.tabEndUse.TabIndex = 3
        Me.tabEndUse.Text = "EndUse"
        Me.tabEndUse.UseVisualStyleBackColor = True
        '
        'dgEndUse
        '
        Me.dgEndUse.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgEndUse.Location = New System.Drawing.Point(3, 0)
        Me.dgEndUse.Name = "dgEndUse"
        Me.dgEndUse.Size = New System.Drawing.Size(964, 147)
        Me.dgEndUse.TabIndex = 0
        '
        'tabBatch
        '
        Me.tabBatch.Controls.Add(Me.dgBatch)
        Me.tabBatch.Location = New System.Drawing.Point(4, 22)
        Me.tabBatch.Name = "tabBatch"
        Me.tabBatch.Size = New System.Drawing.Size(973, 150)
        Me.tabBatch.TabIndex = 2
        Me.tabBatch.Text = "Batch"
        Me.tabBatch.UseVisualStyleBackColor = True
        '
        'dgBatch
        '
        Me.dgBatch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgBatch.Location = New System.Drawing.Point(3, 3)
        Me.dgBatch.Name = "dgBatch"
        Me.dgBatch.Size = New System.Drawing.Size(967, 169)
        Me.dgBatch.TabIndex = 1
        '
        'tabObligation
        '
        Me.tabObligation.Controls.Add(Me.dgObligation)
        Me.tabObligation.Location = New System.Drawing.Point(4, 22)
        Me.tabObligation.Name = "tabObligation"
        Me.tabObligation.Padding = New System.Windows.Forms.Padding(3)
        Me.tabObligation.Size = New System.Drawing.Size(973, 150)
        Me.tabObligation.TabIndex = 1
        Me.tabObligation.Text = "Obligation"
        Me.tabObligation.UseVisualStyleBackColor = True
        '
        'dgObligation
        '
        Me.dgObligation.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgObligation.Location = New System.Drawing.Point(6, 6)
        Me.dgObligation.Name = "dgObligation"
        Me.dgObligation.Size = New System.Drawing.Size(961, 172)
        Me.dgObligation.TabIndex = 1
        '
        'tabMaterial
        '
        Me.tabMaterial.Controls.Add(Me.dgMaterial)
        Me.tabMaterial.Location = New System.Drawing.Point(4, 22)
        Me.tabMaterial.Name = "tabMaterial"
        Me.tabMaterial.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMaterial.Size = New System.Drawing.Size(973, 150)
        Me.tabMaterial.TabIndex = 0
        Me.tabMaterial.Text = "Material "
        Me.tabMaterial.UseVisualStyleBackColor = True
        '
        'dgMaterial
        '
        Me.dgMaterial.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgMaterial.Location = New System.Drawing.Point(0, 3)
        Me.dgMaterial.Name = "dgMaterial"
        Me.dgMaterial.Size = New System.Drawing.Size(970, 135)
        Me.dgMaterial.TabIndex = 0
        '
        'tabDetails
        '
        Me.tabDetails.Controls.Add(Me.tabMaterial)
        Me.tabDetails.Controls.Add(Me.tabBatch)
        Me.tabDetails.Controls.Add(Me.tabObligation)
        Me.tabDetails.Controls.Add(Me.tabPurpose)
        Me.tabDetails.Controls.Add(Me.tabEndUse)
        Me.tabDetails.Controls.Add(Me.tabDocuments)
        Me.tabDetails.Controls.Add(Me.tbCorAnnexes)
        Me.tabDetails.Controls.Add(Me.tbRelatedDocument)
        Me.tabDetails.Location = New System.Drawing.Point(12, 355)
        Me.tabDetails.Name = "tabDetails"
        Me.tabDetails.SelectedIndex = 0
        Me.tabDetails.Size = New System.Drawing.Size(981, 176)
        Me.tabDetails.TabIndex = 1
        '
        'tbCorAnnexes
        '
        Me.tbCorAnnexes.Controls.Add(Me.dgCorrespondingAnnexes)
        Me.tbCorAnnexes.Location = New System.Drawing.Point(4, 22)
        Me.tbCorAnnexes.Name = "tbCorAnnexes"
        Me.tbCorAnnexes.Size = New System.Drawing.Size(973, 150)
        Me.tbCorAnnexes.TabIndex = 6
        Me.tbCorAnnexes.Text = "Corresponding Annexes"
        Me.tbCorAnnexes.UseVisualStyleBackColor = True
        '
        'dgCorrespondingAnnexes
        '
        Me.dgCorrespondingAnnexes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgCorrespondingAnnexes.Location = New System.Drawing.Point(3, 3)
        Me.dgCorrespondingAnnexes.Name = "dgCorrespondingAnnexes"
        Me.dgCorrespondingAnnexes.Size = New System.Drawing.Size(970, 144)
        Me.dgCorrespondingAnnexes.TabIndex = 0
        '
        'tbRelatedDocument
        '
        Me.tbRelatedDocument.Controls.Add(Me.dgRelatedDocuments)
        Me.tbRelatedDocument.Location = New System.Drawing.Point(4, 22)
        Me.tbRelatedDocument.Name = "tbRelatedDocument"
        Me.tbRelatedDocument.Size = New System.Drawing.Size(973, 150)
        Me.tbRelatedDocument.TabIndex = 7
        Me.tbRelatedDocument.Text = "Related Documents"
        Me.tbRelatedDocument.UseVisualStyleBackColor = True
        '
        'dgRelatedDocuments
        '
        Me.dgRelatedDocuments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgRelatedDocuments.Location = New System.Drawing.Point(1, 3)
        Me.dgRelatedDocuments.Name = "dgRelatedDocuments"
        Me.dgRelatedDocuments.Size = New System.Drawing.Size(970, 144)
        Me.dgRelatedDocuments.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 15)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Ref. Number"
        '
        'txtRefNumber
        '
        Me.txtRefNumber.Location = New System.Drawing.Point(92, 35)
        Me.txtRefNumber.Name = "txtRefNumber"
        Me.txtRefNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtRefNumber.TabIndex = 13
        '
        'txtLicenseNumber
        '
        Me.txtLicenseNumber.Location = New System.Drawing.Point(297, 34)
        Me.txtLicenseNumber.Name = "txtLicenseNumber"
        Me.txtLicenseNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtLicenseNumber.TabIndex = 14
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(198, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 15)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "License Number"
        '
        'cbxReportNotProduced
        '
        Me.cbxReportNotProduced.AutoSize = True
        Me.cbxReportNotProduced.Location = New System.Drawing.Point(416, 36)
        Me.cbxReportNotProduced.Name = "cbxReportNotProduced"
        Me.cbxReportNotProduced.Size = New System.Drawing.Size(149, 19)
        Me.cbxReportNotProduced.TabIndex = 17
        Me.cbxReportNotProduced.Text = "Report Not Generated"
        Me.cbxReportNotProduced.UseVisualStyleBackColor = True
        '
        'cbxReportProduced
        '
        Me.cbxReportProduced.AutoSize = True
        Me.cbxReportProduced.Location = New System.Drawing.Point(416, 10)
        Me.cbxReportProduced.Name = "cbxReportProduced"
        Me.cbxReportProduced.Size = New System.Drawing.Size(127, 19)
        Me.cbxReportProduced.TabIndex = 18
        Me.cbxReportProduced.Text = "Report Generated"
        Me.cbxReportProduced.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(718, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(126, 15)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Data Processed Date:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblProcessed
        '
        Me.lblProcessed.AutoSize = True
        Me.lblProcessed.Location = New System.Drawing.Point(840, 12)
        Me.lblProcessed.Name = "lblProcessed"
        Me.lblProcessed.Size = New System.Drawing.Size(71, 15)
        Me.lblProcessed.TabIndex = 20
        Me.lblProcessed.Text = "##-##-####"
        '
        'bgWorker2
        '
        Me.bgWorker2.WorkerReportsProgress = True
        Me.bgWorker2.WorkerSupportsCancellation = True
        '
        'btnGenerateReportForCorrespondingAnnex
        '
        Me.btnGenerateReportForCorrespondingAnnex.Location = New System.Drawing.Point(734, 326)
        Me.btnGenerateReportForCorrespondingAnnex.Name = "btnGenerateReportForCorrespondingAnnex"
        Me.btnGenerateReportForCorrespondingAnnex.Size = New System.Drawing.Size(255, 23)
        Me.btnGenerateReportForCorrespondingAnnex.TabIndex = 21
        Me.btnGenerateReportForCorrespondingAnnex.Text = "Generate Report for Corresponding Annex"
        Me.btnGenerateReportForCorrespondingAnnex.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(646, 56)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(114, 23)
        Me.btnRefresh.TabIndex = 33
        Me.btnRefresh.Text = "Refresh Grid"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(156, 13)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "Confirmation Of Shipments"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblReportPath
        '
        Me.lblReportPath.AutoSize = True
        Me.lblReportPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportPath.Location = New System.Drawing.Point(16, 534)
        Me.lblReportPath.Name = "lblReportPath"
        Me.lblReportPath.Size = New System.Drawing.Size(200, 18)
        Me.lblReportPath.TabIndex = 35
        Me.lblReportPath.Text = "Report Path Place Holder"
        Me.lblReportPath.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnLast
        '
        Me.btnLast.Location = New System.Drawing.Point(245, 300)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(68, 23)
        Me.btnLast.TabIndex = 36
        Me.btnLast.Text = "Last"
        Me.btnLast.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(166, 300)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(73, 23)
        Me.btnNext.TabIndex = 37
        Me.btnNext.Text = "Next>>"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnPrevious
        '
        Me.btnPrevious.Location = New System.Drawing.Point(75, 300)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(85, 23)
        Me.btnPrevious.TabIndex = 38
        Me.btnPrevious.Text = "<<Previous"
        Me.btnPrevious.UseVisualStyleBackColor = True
        '
        'btnFirst
        '
        Me.btnFirst.Location = New System.Drawing.Point(12, 300)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(57, 23)
        Me.btnFirst.TabIndex = 39
        Me.btnFirst.Text = "First"
        Me.btnFirst.UseVisualStyleBackColor = True
        '
        'btnGenerateXML
        '
        Me.btnGenerateXML.Location = New System.Drawing.Point(771, 56)
        Me.btnGenerateXML.Name = "btnGenerateXML"
        Me.btnGenerateXML.Size = New System.Drawing.Size(223, 23)
        Me.btnGenerateXML.TabIndex = 40
        Me.btnGenerateXML.Text = "Generate XML Report for Selected Row"
        Me.btnGenerateXML.UseVisualStyleBackColor = True
        '
        'ConfirmationOfShipment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1006, 561)
        Me.Controls.Add(Me.btnGenerateXML)
        Me.Controls.Add(Me.btnFirst)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnLast)
        Me.Controls.Add(Me.lblReportPath)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnGenerateReportForCorrespondingAnnex)
        Me.Controls.Add(Me.lblProcessed)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbxReportProduced)
        Me.Controls.Add(Me.cbxReportNotProduced)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtLicenseNumber)
        Me.Controls.Add(Me.txtRefNumber)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.txtReceiverRIS)
        Me.Controls.Add(Me.txtShipperRIS)
        Me.Controls.Add(Me.lblReceiverRIS)
        Me.Controls.Add(Me.lblShipperRIS)
        Me.Controls.Add(Me.btnGenerateReport_Annex2)
        Me.Controls.Add(Me.btnLoadDetails)
        Me.Controls.Add(Me.tabDetails)
        Me.Controls.Add(Me.dgConfirmationOfShipment)
        Me.Name = "ConfirmationOfShipment"
        Me.Text = "ConfirmationOfShipment"
        CType(Me.dgConfirmationOfShipment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDocuments.ResumeLayout(False)
        CType(Me.dgDocument, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPurpose.ResumeLayout(False)
        CType(Me.dgPurpose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabEndUse.ResumeLayout(False)
        CType(Me.dgEndUse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBatch.ResumeLayout(False)
        CType(Me.dgBatch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabObligation.ResumeLayout(False)
        CType(Me.dgObligation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMaterial.ResumeLayout(False)
        CType(Me.dgMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDetails.ResumeLayout(False)
        Me.tbCorAnnexes.ResumeLayout(False)
        CType(Me.dgCorrespondingAnnexes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbRelatedDocument.ResumeLayout(False)
        CType(Me.dgRelatedDocuments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgConfirmationOfShipment As DataGridView
    Friend WithEvents btnLoadDetails As Button
    Friend WithEvents btnGenerateReport_Annex2 As Button
    Friend WithEvents lblShipperRIS As Label
    Friend WithEvents lblReceiverRIS As Label
    Friend WithEvents txtShipperRIS As TextBox
    Friend WithEvents txtReceiverRIS As TextBox
    Friend WithEvents btnSearch As Button
    Friend WithEvents tabDocuments As TabPage
    Friend WithEvents tabPurpose As TabPage
    Friend WithEvents dgPurpose As DataGridView
    Friend WithEvents tabEndUse As TabPage
    Friend WithEvents dgEndUse As DataGridView
    Friend WithEvents tabBatch As TabPage
    Friend WithEvents dgBatch As DataGridView
    Friend WithEvents tabObligation As TabPage
    Friend WithEvents dgObligation As DataGridView
    Friend WithEvents tabMaterial As TabPage
    Friend WithEvents dgMaterial As DataGridView
    Friend WithEvents tabDetails As TabControl
    Friend WithEvents dgDocument As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents txtRefNumber As TextBox
    Friend WithEvents txtLicenseNumber As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents cbxReportNotProduced As CheckBox
    Friend WithEvents cbxReportProduced As CheckBox
    Friend WithEvents tbCorAnnexes As TabPage
    Friend WithEvents dgCorrespondingAnnexes As DataGridView
    Friend WithEvents Label2 As Label
    Friend WithEvents lblProcessed As Label
    Friend WithEvents bgWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnGenerateReportForCorrespondingAnnex As Button
    Friend WithEvents tbRelatedDocument As TabPage
    Friend WithEvents dgRelatedDocuments As DataGridView
    Friend WithEvents btnRefresh As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents lblReportPath As Label
    Friend WithEvents btnLast As Button
    Friend WithEvents btnNext As Button
    Friend WithEvents btnPrevious As Button
    Friend WithEvents btnFirst As Button
    Friend WithEvents btnGenerateXML As Button
End Class
