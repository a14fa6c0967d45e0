<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfirmationOfThirdPartyOnRetransfer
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
        Me.btnGenerateReport_Annex5 = New System.Windows.Forms.Button()
        Me.txtLicenseNumber = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSearch5 = New System.Windows.Forms.Button()
        Me.txtShipperRIS = New System.Windows.Forms.TextBox()
        Me.txtReceiverRIS = New System.Windows.Forms.TextBox()
        Me.txtRefNumber = New System.Windows.Forms.TextBox()
        Me.lagel = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dgDocument = New System.Windows.Forms.DataGridView()
        Me.dgPurpose = New System.Windows.Forms.DataGridView()
        Me.dgEndUse = New System.Windows.Forms.DataGridView()
        Me.dgBatch = New System.Windows.Forms.DataGridView()
        Me.tabMaterial = New System.Windows.Forms.TabPage()
        Me.dgMaterial = New System.Windows.Forms.DataGridView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tabObligation = New System.Windows.Forms.TabPage()
        Me.dgObligation = New System.Windows.Forms.DataGridView()
        Me.tabBatch = New System.Windows.Forms.TabPage()
        Me.btnLoadDetails = New System.Windows.Forms.Button()
        Me.tabDetails = New System.Windows.Forms.TabControl()
        Me.tabEndUse = New System.Windows.Forms.TabPage()
        Me.tabPurpose = New System.Windows.Forms.TabPage()
        Me.tabDocuments = New System.Windows.Forms.TabPage()
        Me.tabConrespondingAAnnexes = New System.Windows.Forms.TabPage()
        Me.dgCorrespondingAnnexes = New System.Windows.Forms.DataGridView()
        Me.tbRelatedDocuments = New System.Windows.Forms.TabPage()
        Me.dgRelatedDocuments = New System.Windows.Forms.DataGridView()
        Me.dgConfirmationOfThirdPartyOnRetransfer = New System.Windows.Forms.DataGridView()
        Me.cbxReportNotProduced = New System.Windows.Forms.CheckBox()
        Me.cbxReportProduced = New System.Windows.Forms.CheckBox()
        Me.bgWorker5 = New System.ComponentModel.BackgroundWorker()
        Me.btnGenerateReportForCorrespondingAnnex = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblProcessed = New System.Windows.Forms.Label()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblReportPath = New System.Windows.Forms.Label()
        Me.btnLast = New System.Windows.Forms.Button()
        Me.btnFirst = New System.Windows.Forms.Button()
        Me.btnPrevious = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnGenerateXML = New System.Windows.Forms.Button()
        CType(Me.dgDocument, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgPurpose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgEndUse, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMaterial.SuspendLayout()
        CType(Me.dgMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabObligation.SuspendLayout()
        CType(Me.dgObligation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBatch.SuspendLayout()
        Me.tabDetails.SuspendLayout()
        Me.tabEndUse.SuspendLayout()
        Me.tabPurpose.SuspendLayout()
        Me.tabDocuments.SuspendLayout()
        Me.tabConrespondingAAnnexes.SuspendLayout()
        CType(Me.dgCorrespondingAnnexes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbRelatedDocuments.SuspendLayout()
        CType(Me.dgRelatedDocuments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgConfirmationOfThirdPartyOnRetransfer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnGenerateReport_Annex5
        '
        Me.btnGenerateReport_Annex5.Location = New System.Drawing.Point(780, 40)
        Me.btnGenerateReport_Annex5.Name = "btnGenerateReport_Annex5"
        Me.btnGenerateReport_Annex5.Size = New System.Drawing.Size(227, 23)
        Me.btnGenerateReport_Annex5.TabIndex = 59
        Me.btnGenerateReport_Annex5.Text = "Generate Report for Selected Row"
        Me.btnGenerateReport_Annex5.UseVisualStyleBackColor = True
        '
        'txtLicenseNumber
        '
        Me.txtLicenseNumber.Location = New System.Drawing.Point(310, 40)
        Me.txtLicenseNumber.Name = "txtLicenseNumber"
        Me.txtLicenseNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtLicenseNumber.TabIndex = 58
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(206, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 15)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "License Number"
        '
        'btnSearch5
        '
        Me.btnSearch5.Location = New System.Drawing.Point(619, 14)
        Me.btnSearch5.Name = "btnSearch5"
        Me.btnSearch5.Size = New System.Drawing.Size(114, 23)
        Me.btnSearch5.TabIndex = 56
        Me.btnSearch5.Text = "Search"
        Me.btnSearch5.UseVisualStyleBackColor = True
        '
        'txtShipperRIS
        '
        Me.txtShipperRIS.Location = New System.Drawing.Point(95, 14)
        Me.txtShipperRIS.Name = "txtShipperRIS"
        Me.txtShipperRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtShipperRIS.TabIndex = 55
        '
        'txtReceiverRIS
        '
        Me.txtReceiverRIS.Location = New System.Drawing.Point(310, 14)
        Me.txtReceiverRIS.Name = "txtReceiverRIS"
        Me.txtReceiverRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtReceiverRIS.TabIndex = 54
        '
        'txtRefNumber
        '
        Me.txtRefNumber.Location = New System.Drawing.Point(95, 43)
        Me.txtRefNumber.Name = "txtRefNumber"
        Me.txtRefNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtRefNumber.TabIndex = 53
        '
        'lagel
        '
        Me.lagel.AutoSize = True
        Me.lagel.Location = New System.Drawing.Point(2, 46)
        Me.lagel.Name = "lagel"
        Me.lagel.Size = New System.Drawing.Size(77, 15)
        Me.lagel.TabIndex = 52
        Me.lagel.Text = "Ref. Number"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(2, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 15)
        Me.Label5.TabIndex = 50
        Me.Label5.Text = "ShipperRIS"
        '
        'dgDocument
        '
        Me.dgDocument.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDocument.Location = New System.Drawing.Point(0, 3)
        Me.dgDocument.Name = "dgDocument"
        Me.dgDocument.Size = New System.Drawing.Size(991, 144)
        Me.dgDocument.TabIndex = 0
        '
        'dgPurpose
        '
        Me.dgPurpose.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgPurpose.Location = New System.Drawing.Point(3, 3)
        Me.dgPurpose.Name = "dgPurpose"
        Me.dgPurpose.Size = New System.Drawing.Size(967, 141)
        Me.dgPurpose.TabIndex = 1
        '
        'dgEndUse
        '
        Me.dgEndUse.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgEndUse.Location = New System.Drawing.Point(3, 0)
        Me.dgEndUse.Name = "dgEndUse"
        Me.dgEndUse.Size = New System.Drawing.Size(988, 147)
        Me.dgEndUse.TabIndex = 0
        '
        'dgBatch
        '
        Me.dgBatch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgBatch.Location = New System.Drawing.Point(3, 3)
        Me.dgBatch.Name = "dgBatch"
        Me.dgBatch.Size = New System.Drawing.Size(988, 144)
        Me.dgBatch.TabIndex = 1
        '
        'tabMaterial
        '
        Me.tabMaterial.Controls.Add(Me.dgMaterial)
        Me.tabMaterial.Location = New System.Drawing.Point(4, 22)
        Me.tabMaterial.Name = "tabMaterial"
        Me.tabMaterial.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMaterial.Size = New System.Drawing.Size(994, 150)
        Me.tabMaterial.TabIndex = 0
        Me.tabMaterial.Text = "Material "
        Me.tabMaterial.UseVisualStyleBackColor = True
        '
        'dgMaterial
        '
        Me.dgMaterial.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgMaterial.Location = New System.Drawing.Point(5, 6)
        Me.dgMaterial.Name = "dgMaterial"
        Me.dgMaterial.Size = New System.Drawing.Size(985, 138)
        Me.dgMaterial.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(229, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 15)
        Me.Label4.TabIndex = 51
        Me.Label4.Text = "ReceiverRIS"
        '
        'tabObligation
        '
        Me.tabObligation.Controls.Add(Me.dgObligation)
        Me.tabObligation.Location = New System.Drawing.Point(4, 22)
        Me.tabObligation.Name = "tabObligation"
        Me.tabObligation.Padding = New System.Windows.Forms.Padding(3)
        Me.tabObligation.Size = New System.Drawing.Size(994, 150)
        Me.tabObligation.TabIndex = 1
        Me.tabObligation.Text = "Obligation"
        Me.tabObligation.UseVisualStyleBackColor = True
        '
        'dgObligation
        '
        Me.dgObligation.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgObligation.Location = New System.Drawing.Point(6, 6)
        Me.dgObligation.Name = "dgObligation"
        Me.dgObligation.Size = New System.Drawing.Size(985, 127)
        Me.dgObligation.TabIndex = 1
        '
        'tabBatch
        '
        Me.tabBatch.Controls.Add(Me.dgBatch)
        Me.tabBatch.Location = New System.Drawing.Point(4, 22)
        Me.tabBatch.Name = "tabBatch"
        Me.tabBatch.Size = New System.Drawing.Size(994, 150)
        Me.tabBatch.TabIndex = 2
        Me.tabBatch.Text = "Batch"
        Me.tabBatch.UseVisualStyleBackColor = True
        '
        'btnLoadDetails
        '
        Me.btnLoadDetails.Location = New System.Drawing.Point(620, 318)
        Me.btnLoadDetails.Name = "btnLoadDetails"
        Me.btnLoadDetails.Size = New System.Drawing.Size(115, 23)
        Me.btnLoadDetails.TabIndex = 39
        Me.btnLoadDetails.Text = "Load Details"
        Me.btnLoadDetails.UseVisualStyleBackColor = True
        '
        'tabDetails
        '
        Me.tabDetails.Controls.Add(Me.tabMaterial)
        Me.tabDetails.Controls.Add(Me.tabObligation)
        Me.tabDetails.Controls.Add(Me.tabBatch)
        Me.tabDetails.Controls.Add(Me.tabEndUse)
        Me.tabDetails.Controls.Add(Me.tabPurpose)
        Me.tabDetails.Controls.Add(Me.tabDocuments)
        Me.tabDetails.Controls.Add(Me.tabConrespondingAAnnexes)
        Me.tabDetails.Controls.Add(Me.tbRelatedDocuments)
        Me.tabDetails.Location = New System.Drawing.Point(5, 334)
        Me.tabDetails.Name = "tabDetails"
        Me.tabDetails.SelectedIndex = 0
        Me.tabDetails.Size = New System.Drawing.Size(1002, 176)
        Me.tabDetails.TabIndex = 38
        '
        'tabEndUse
        '
        Me.tabEndUse.Controls.Add(Me.dgEndUse)
        Me.tabEndUse.Location = New System.Drawing.Point(4, 22)
        Me.tabEndUse.Name = "tabEndUse"
        Me.tabEndUse.Size = New System.Drawing.Size(994, 150)
        Me.tabEndUse.TabIndex = 3
        Me.tabEndUse.Text = "EndUse"
        Me.tabEndUse.UseVisualStyleBackColor = True
        '
        'tabPurpose
        '
        Me.tabPurpose.Controls.Add(Me.dgPurpose)
        Me.tabPurpose.Location = New System.Drawing.Point(4, 22)
        Me.tabPurpose.Name = "tabPurpose"
        Me.tabPurpose.Size = New System.Drawing.Size(994, 150)
        Me.tabPurpose.TabIndex = 4
        Me.tabPurpose.Text = "Purpose"
        Me.tabPurpose.UseVisualStyleBackColor = True
        '
        'tabDocuments
        '
        Me.tabDocuments.Controls.Add(Me.dgDocument)
        Me.tabDocuments.Location = New System.Drawing.Point(4, 22)
        Me.tabDocuments.Name = "tabDocuments"
        Me.tabDocuments.Size = New System.Drawing.Size(994, 150)
        Me.tabDocuments.TabIndex = 5
        Me.tabDocuments.Text = "Documents"
        Me.tabDocuments.UseVisualStyleBackColor = True
        '
        'tabConrespondingAAnnexes
        '
        Me.tabConrespondingAAnnexes.Controls.Add(Me.dgCorrespondingAnnexes)
        Me.tabConrespondingAAnnexes.Location = New System.Drawing.Point(4, 22)
        Me.tabConrespondingAAnnexes.Name = "tabConrespondingAAnnexes"
        Me.tabConrespondingAAnnexes.Size = New System.Drawing.Size(994, 150)
        Me.tabConrespondingAAnnexes.TabIndex = 6
        Me.tabConrespondingAAnnexes.Text = "Corresponding Annexes"
        Me.tabConrespondingAAnnexes.UseVisualStyleBackColor = True
        '
        'dgCorrespondingAnnexes
        '
        Me.dgCorrespondingAnnexes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgCorrespondingAnnexes.Location = New System.Drawing.Point(2, 3)
        Me.dgCorrespondingAnnexes.Name = "dgCorrespondingAnnexes"
        Me.dgCorrespondingAnnexes.Size = New System.Drawing.Size(991, 144)
        Me.dgCorrespondingAnnexes.TabIndex = 1
        '
        'tbRelatedDocuments
        '
        Me.tbRelatedDocuments.Controls.Add(Me.dgRelatedDocuments)
        Me.tbRelatedDocuments.Location = New System.Drawing.Point(4, 22)
        Me.tbRelatedDocuments.Name = "tbRelatedDocuments"
        Me.tbRelatedDocuments.Padding = New System.Windows.Forms.Padding(3)
        Me.tbRelatedDocuments.Size = New System.Drawing.Size(994, 150)
        Me.tbRelatedDocuments.TabIndex = 7
        Me.tbRelatedDocuments.Text = "Related Documents"
        Me.tbRelatedDocuments.UseVisualStyleBackColor = True
        '
        'dgRelatedDocuments
        '
        Me.dgRelatedDocuments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgRelatedDocuments.Location = New System.Drawing.Point(2, 3)
        Me.dgRelatedDocuments.Name = "dgRelatedDocuments"
        Me.dgRelatedDocuments.Size = New System.Drawing.Size(991, 144)
        Me.dgRelatedDocuments.TabIndex = 2
        '
        'dgConfirmationOfThirdPartyOnRetransfer
        '
        Me.dgConfirmationOfThirdPartyOnRetransfer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgConfirmationOfThirdPartyOnRetransfer.Location = New System.Drawing.Point(5, 96)
        Me.dgConfirmationOfThirdPartyOnRetransfer.Name = "dgConfirmationOfThirdPartyOnRetransfer"
        Me.dgConfirmationOfThirdPartyOnRetransfer.Size = New System.Drawing.Size(1002, 187)
        Me.dgConfirmationOfThirdPartyOnRetransfer.TabIndex = 37
        '
        'cbxReportNotProduced
        '
        Me.cbxReportNotProduced.AutoSize = True
        Me.cbxReportNotProduced.Location = New System.Drawing.Point(454, 38)
        Me.cbxReportNotProduced.Name = "cbxReportNotProduced"
        Me.cbxReportNotProduced.Size = New System.Drawing.Size(149, 19)
        Me.cbxReportNotProduced.TabIndex = 86
        Me.cbxReportNotProduced.Text = "Report Not Generated"
        Me.cbxReportNotProduced.UseVisualStyleBackColor = True
        '
        'cbxReportProduced
        '
        Me.cbxReportProduced.AutoSize = True
        Me.cbxReportProduced.Location = New System.Drawing.Point(454, 13)
        Me.cbxReportProduced.Name = "cbxReportProduced"
        Me.cbxReportProduced.Size = New System.Drawing.Size(127, 19)
        Me.cbxReportProduced.TabIndex = 87
        Me.cbxReportProduced.Text = "Report Generated"
        Me.cbxReportProduced.UseVisualStyleBackColor = True
        '
        'bgWorker5
        '
        Me.bgWorker5.WorkerReportsProgress = True
        Me.bgWorker5.WorkerSupportsCancellation = True
        '
        'btnGenerateReportForCorrespondingAnnex
        '
        Me.btnGenerateReportForCorrespondingAnnex.Location = New System.Drawing.Point(740, 318)
        Me.btnGenerateReportForCorrespondingAnnex.Name = "btnGenerateReportForCorrespondingAnnex"
        Me.btnGenerateReportForCorrespondingAnnex.Size = New System.Drawing.Size(263, 23)
        Me.btnGenerateReportForCorrespondingAnnex.TabIndex = 88
        Me.btnGenerateReportForCorrespondingAnnex.Text = "Generate Report for Corresponding Annex"
        Me.btnGenerateReportForCorrespondingAnnex.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(746, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(129, 15)
        Me.Label6.TabIndex = 89
        Me.Label6.Text = "Data Processed Date: "
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblProcessed
        '
        Me.lblProcessed.AutoSize = True
        Me.lblProcessed.Location = New System.Drawing.Point(866, 9)
        Me.lblProcessed.Name = "lblProcessed"
        Me.lblProcessed.Size = New System.Drawing.Size(56, 15)
        Me.lblProcessed.TabIndex = 90
        Me.lblProcessed.Text = "#######"
        Me.lblProcessed.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(620, 46)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(114, 23)
        Me.btnRefresh.TabIndex = 91
        Me.btnRefresh.Text = "Refresh Grid"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.6!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 78)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(212, 13)
        Me.Label1.TabIndex = 92
        Me.Label1.Text = "Confirmation of Third on Retransfers"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblReportPath
        '
        Me.lblReportPath.AutoSize = True
        Me.lblReportPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportPath.Location = New System.Drawing.Point(6, 527)
        Me.lblReportPath.Name = "lblReportPath"
        Me.lblReportPath.Size = New System.Drawing.Size(200, 18)
        Me.lblReportPath.TabIndex = 93
        Me.lblReportPath.Text = "Report Path Place Holder"
        Me.lblReportPath.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btnLast
        '
        Me.btnLast.Location = New System.Drawing.Point(204, 289)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(57, 23)
        Me.btnLast.TabIndex = 102
        Me.btnLast.Text = "Last"
        Me.btnLast.UseVisualStyleBackColor = True
        '
        'btnFirst
        '
        Me.btnFirst.Location = New System.Drawing.Point(5, 289)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(42, 23)
        Me.btnFirst.TabIndex = 101
        Me.btnFirst.Text = "First"
        Me.btnFirst.UseVisualStyleBackColor = True
        '
        'btnPrevious
        '
        Me.btnPrevious.Location = New System.Drawing.Point(51, 289)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(78, 23)
        Me.btnPrevious.TabIndex = 100
        Me.btnPrevious.Text = "<<Previous"
        Me.btnPrevious.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(135, 289)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(63, 23)
        Me.btnNext.TabIndex = 99
        Me.btnNext.Text = "Next>>"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnGenerateXML
        '
        Me.btnGenerateXML.Location = New System.Drawing.Point(780, 67)
        Me.btnGenerateXML.Name = "btnGenerateXML"
        Me.btnGenerateXML.Size = New System.Drawing.Size(227, 23)
        Me.btnGenerateXML.TabIndex = 103
        Me.btnGenerateXML.Text = "Generate XML Report for Selected Row"
        Me.btnGenerateXML.UseVisualStyleBackColor = True
        '
        'ConfirmationOfThirdPartyOnRetransfer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1038, 554)
        Me.Controls.Add(Me.btnGenerateXML)
        Me.Controls.Add(Me.btnLast)
        Me.Controls.Add(Me.btnFirst)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.lblReportPath)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.lblProcessed)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnGenerateReportForCorrespondingAnnex)
        Me.Controls.Add(Me.cbxReportProduced)
        Me.Controls.Add(Me.cbxReportNotProduced)
        Me.Controls.Add(Me.btnGenerateReport_Annex5)
        Me.Controls.Add(Me.txtLicenseNumber)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnSearch5)
        Me.Controls.Add(Me.txtShipperRIS)
        Me.Controls.Add(Me.txtReceiverRIS)
        Me.Controls.Add(Me.txtRefNumber)
        Me.Controls.Add(Me.lagel)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnLoadDetails)
        Me.Controls.Add(Me.tabDetails)
        Me.Controls.Add(Me.dgConfirmationOfThirdPartyOnRetransfer)
        Me.Name = "ConfirmationOfThirdPartyOnRetransfer"
        Me.Text = "ConfirmationOfThirdPartyOnRetransfer"
        CType(Me.dgDocument, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgPurpose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgEndUse, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgBatch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMaterial.ResumeLayout(False)
        CType(Me.dgMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabObligation.ResumeLayout(False)
        CType(Me.dgObligation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBatch.ResumeLayout(False)
        Me.tabDetails.ResumeLayout(False)
        Me.tabEndUse.ResumeLayout(False)
        Me.tabPurpose.ResumeLayout(False)
        Me.tabDocuments.ResumeLayout(False)
        Me.tabConrespondingAAnnexes.ResumeLayout(False)
        CType(Me.dgCorrespondingAnnexes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbRelatedDocuments.ResumeLayout(False)
        CType(Me.dgRelatedDocuments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgConfirmationOfThirdPartyOnRetransfer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnGenerateReport_Annex5 As System.Windows.Forms.Button
    Friend WithEvents txtLicenseNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSearch5 As System.Windows.Forms.Button
    Friend WithEvents txtShipperRIS As System.Windows.Forms.TextBox
    Friend WithEvents txtReceiverRIS As System.Windows.Forms.TextBox
    Friend WithEvents txtRefNumber As System.Windows.Forms.TextBox
    Friend WithEvents lagel As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dgDocument As System.Windows.Forms.DataGridView
    Friend WithEvents dgPurpose As System.Windows.Forms.DataGridView
    Friend WithEvents dgEndUse As System.Windows.Forms.DataGridView
    Friend WithEvents dgBatch As System.Windows.Forms.DataGridView
    Friend WithEvents tabMaterial As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tabObligation As System.Windows.Forms.TabPage
    Friend WithEvents dgObligation As System.Windows.Forms.DataGridView
    Friend WithEvents tabBatch As System.Windows.Forms.TabPage
    Friend WithEvents btnLoadDetails As System.Windows.Forms.Button
    Friend WithEvents tabDetails As System.Windows.Forms.TabControl
    Friend WithEvents tabEndUse As System.Windows.Forms.TabPage
    Friend WithEvents tabPurpose As System.Windows.Forms.TabPage
    Friend WithEvents tabDocuments As System.Windows.Forms.TabPage
    Friend WithEvents dgConfirmationOfThirdPartyOnRetransfer As System.Windows.Forms.DataGridView
    Friend WithEvents dgMaterial As System.Windows.Forms.DataGridView
    Friend WithEvents cbxReportNotProduced As System.Windows.Forms.CheckBox
    Friend WithEvents cbxReportProduced As System.Windows.Forms.CheckBox
    Friend WithEvents tabConrespondingAAnnexes As System.Windows.Forms.TabPage
    Friend WithEvents dgCorrespondingAnnexes As System.Windows.Forms.DataGridView
    Friend WithEvents bgWorker5 As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnGenerateReportForCorrespondingAnnex As System.Windows.Forms.Button
    Friend WithEvents tbRelatedDocuments As System.Windows.Forms.TabPage
    Friend WithEvents dgRelatedDocuments As System.Windows.Forms.DataGridView
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblProcessed As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblReportPath As System.Windows.Forms.Label
    Friend WithEvents btnLast As Button
    Friend WithEvents btnFirst As Button
    Friend WithEvents btnPrevious As Button
    Friend WithEvents btnNext As Button
    Friend WithEvents btnGenerateXML As Button
End Class
