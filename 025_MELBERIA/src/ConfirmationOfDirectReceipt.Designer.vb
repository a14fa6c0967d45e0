<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfirmationOfDirectReceipt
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
        Me.btnActivityDateTo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.btnActivityDateFrom = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.lblReceiverRIS = New System.Windows.Forms.Label()
        Me.lblActivityDate = New System.Windows.Forms.Label()
        Me.lblShipperRIS = New System.Windows.Forms.Label()
        Me.btnGenerateReport = New System.Windows.Forms.Button()
        Me.btnLoadDetails = New System.Windows.Forms.Button()
        Me.tabDetails = New System.Windows.Forms.TabControl()
        Me.tabMaterial = New System.Windows.Forms.TabPage()
        Me.dgMaterial = New System.Windows.Forms.DataGridView()
        Me.tabBatch = New System.Windows.Forms.TabPage()
        Me.dgBatch = New System.Windows.Forms.DataGridView()
        Me.tabObligation = New System.Windows.Forms.TabPage()
        Me.dgObligation = New System.Windows.Forms.DataGridView()
        Me.tabDocuments = New System.Windows.Forms.TabPage()
        Me.dgDocument = New System.Windows.Forms.DataGridView()
        Me.tabTransitMatch = New System.Windows.Forms.TabPage()
        Me.dgTransitMatch = New System.Windows.Forms.DataGridView()
        Me.tabCorAnnexes = New System.Windows.Forms.TabPage()
        Me.dgCorrespondingAnnexes = New System.Windows.Forms.DataGridView()
        Me.dgConfirmationOfDirectReceipt = New System.Windows.Forms.DataGridView()
        Me.txtLicenseNumber = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSearch3 = New System.Windows.Forms.Button()
        Me.txtRefNumber = New System.Windows.Forms.TextBox()
        Me.txtReceiverRIS = New System.Windows.Forms.TextBox()
        Me.txtShipperRIS = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnGenerateReport_Annex3 = New System.Windows.Forms.Button()
        Me.cbxReportProduced = New System.Windows.Forms.CheckBox()
        Me.cbxReportNotProduced = New System.Windows.Forms.CheckBox()
        Me.bgWorker3 = New System.ComponentModel.BackgroundWorker()
        Me.tabDetails.SuspendLayout()
        Me.tabMaterial.SuspendLayout()
        CType(Me.dgMaterial, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBatch.SuspendLayout()
        CType(Me.dgBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabObligation.SuspendLayout()
        CType(Me.dgObligation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDocuments.SuspendLayout()
        CType(Me.dgDocument, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabTransitMatch.SuspendLayout()
        CType(Me.dgTransitMatch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabCorAnnexes.SuspendLayout()
        CType(Me.dgCorrespondingAnnexes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgConfirmationOfDirectReceipt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnActivityDateTo
        '
        Me.btnActivityDateTo.Location = New System.Drawing.Point(417, -90)
        Me.btnActivityDateTo.Name = "btnActivityDateTo"
        Me.btnActivityDateTo.Size = New System.Drawing.Size(100, 20)
        Me.btnActivityDateTo.TabIndex = 26
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(328, -87)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 15)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Activity Date To"
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(536, -118)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(128, 23)
        Me.btnSearch.TabIndex = 24
        Me.btnSearch.Text = "Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'btnActivityDateFrom
        '
        Me.btnActivityDateFrom.Location = New System.Drawing.Point(193, -87)
        Me.btnActivityDateFrom.Name = "btnActivityDateFrom"
        Me.btnActivityDateFrom.Size = New System.Drawing.Size(100, 20)
        Me.btnActivityDateFrom.TabIndex = 23
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(417, -116)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.TextBox2.TabIndex = 22
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(193, -113)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 21
        '
        'lblReceiverRIS
        '
        Me.lblReceiverRIS.AutoSize = True
        Me.lblReceiverRIS.Location = New System.Drawing.Point(343, -113)
        Me.lblReceiverRIS.Name = "lblReceiverRIS"
        Me.lblReceiverRIS.Size = New System.Drawing.Size(75, 15)
        Me.lblReceiverRIS.TabIndex = 20
        Me.lblReceiverRIS.Text = "ReceiverRIS"
        '
        'lblActivityDate
        '
        Me.lblActivityDate.AutoSize = True
        Me.lblActivityDate.Location = New System.Drawing.Point(94, -84)
        Me.lblActivityDate.Name = "lblActivityDate"
        Me.lblActivityDate.Size = New System.Drawing.Size(103, 15)
        Me.lblActivityDate.TabIndex = 19
        Me.lblActivityDate.Text = "Activity Date From"
        '
        'lblShipperRIS
        '
        Me.lblShipperRIS.AutoSize = True
        Me.lblShipperRIS.Location = New System.Drawing.Point(126, -113)
        Me.lblShipperRIS.Name = "lblShipperRIS"
        Me.lblShipperRIS.Size = New System.Drawing.Size(70, 15)
        Me.lblShipperRIS.TabIndex = 18
        Me.lblShipperRIS.Text = "ShipperRIS"
        '
        'btnGenerateReport
        '
        Me.btnGenerateReport.Location = New System.Drawing.Point(896, -97)
        Me.btnGenerateReport.Name = "btnGenerateReport"
        Me.btnGenerateReport.Size = New System.Drawing.Size(161, 23)
        Me.btnGenerateReport.TabIndex = 17
        Me.btnGenerateReport.Text = "Generate Report"
        Me.btnGenerateReport.UseVisualStyleBackColor = True
        '
        'btnLoadDetails
        '
        Me.btnLoadDetails.Location = New System.Drawing.Point(897, 251)
        Me.btnLoadDetails.Name = "btnLoadDetails"
        Me.btnLoadDetails.Size = New System.Drawing.Size(148, 23)
        Me.btnLoadDetails.TabIndex = 16
        Me.btnLoadDetails.Text = "Load Details"
        Me.btnLoadDetails.UseVisualStyleBackColor = True
        '
        'tabDetails
        '
        Me.tabDetails.Controls.Add(Me.tabMaterial)
        Me.tabDetails.Controls.Add(Me.tabBatch)
        Me.tabDetails.Controls.Add(Me.tabObligation)
        Me.tabDetails.Controls.Add(Me.tabDocuments)
        Me.tabDetails.Controls.Add(Me.tabTransitMatch)
        Me.tabDetails.Controls.Add(Me.tabCorAnnexes)
        Me.tabDetails.Location = New System.Drawing.Point(19, 280)
        Me.tabDetails.Name = "tabDetails"
        Me.tabDetails.SelectedIndex = 0
        Me.tabDetails.Size = New System.Drawing.Size(1036, 214)
        Me.tabDetails.TabIndex = 15
        '
        'tabMaterial
        '
        Me.tabMaterial.Controls.Add(Me.dgMaterial)
        Me.tabMaterial.Location = New System.Drawing.Point(4, 22)
        Me.tabMaterial.Name = "tabMaterial"
        Me.tabMaterial.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMaterial.Size = New System.Drawing.Size(1028, 188)
        Me.tabMaterial.TabIndex = 0
        Me.tabMaterial.Text = "Material "
        Me.tabMaterial.UseVisualStyleBackColor = True
        '
        'dgMaterial
        '
        Me.dgMaterial.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgMaterial.Location = New System.Drawing.Point(0, 3)
        Me.dgMaterial.Name = "dgMaterial"
        Me.dgMaterial.Size = New System.Drawing.Size(1022, 179)
        Me.dgMaterial.TabIndex = 0
        '
        'tabBatch
        '
        Me.tabBatch.Controls.Add(Me.dgBatch)
        Me.tabBatch.Location = New System.Drawing.Point(4, 22)
        Me.tabBatch.Name = "tabBatch"
        Me.tabBatch.Size = New System.Drawing.Size(1028, 188)
        Me.tabBatch.TabIndex = 2
        Me.tabBatch.Text = "Batch"
        Me.tabBatch.UseVisualStyleBackColor = True
        '
        'dgBatch
        '
        Me.dgBatch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgBatch.Location = New System.Drawing.Point(3, 3)
        Me.dgBatch.Name = "dgBatch"
        Me.dgBatch.Size = New System.Drawing.Size(1022, 169)
        Me.dgBatch.TabIndex = 1
        '
        'tabObligation
        '
        Me.tabObligation.Controls.Add(Me.dgObligation)
        Me.tabObligation.Location = New System.Drawing.Point(4, 22)
        Me.tabObligation.Name = "tabObligation"
        Me.tabObligation.Padding = New System.Windows.Forms.Padding(3)
        Me.tabObligation.Size = New System.Drawing.Size(1028, 188)
        Me.tabObligation.TabIndex = 1
        Me.tabObligation.Text = "Obligation"
        Me.tabObligation.UseVisualStyleBackColor = True
        '
        'dgObligation
        '
        Me.dgObligation.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgObligation.Location = New System.Drawing.Point(6, 6)
        Me.dgObligation.Name = "dgObligation"
        Me.dgObligation.Size = New System.Drawing.Size(1016, 172)
        Me.dgObligation.TabIndex = 1
        '
        'tabDocuments
        '
        Me.tabDocuments.Controls.Add(Me.dgDocument)
        Me.tabDocuments.Location = New System.Drawing.Point(4, 22)
        Me.tabDocuments.Name = "tabDocuments"
        Me.tabDocuments.Size = New System.Drawing.Size(1028, 188)
        Me.tabDocuments.TabIndex = 5
        Me.tabDocuments.Text = "Documents"
        Me.tabDocuments.UseVisualStyleBackColor = True
        '
        'dgDocument
        '
        Me.dgDocument.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgDocument.Location = New System.Drawing.Point(0, 0)
        Me.dgDocument.Name = "dgDocument"
        Me.dgDocument.Size = New System.Drawing.Size(1006, 169)
        Me.dgDocument.TabIndex = 0
        '
        'tabTransitMatch
        '
        Me.tabTransitMatch.Controls.Add(Me.dgTransitMatch)
        Me.tabTransitMatch.Location = New System.Drawing.Point(4, 22)
        Me.tabTransitMatch.Name = "tabTransitMatch"
        Me.tabTransitMatch.Size = New System.Drawing.Size(1028, 188)
        Me.tabTransitMatch.TabIndex = 6
        Me.tabTransitMatch.Text = "TransitMatch"
        Me.tabTransitMatch.UseVisualStyleBackColor = True
        '
        'dgTransitMatch
        '
        Me.dgTransitMatch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgTransitMatch.Location = New System.Drawing.Point(3, 3)
        Me.dgTransitMatch.Name = "dgTransitMatch"
        Me.dgTransitMatch.Size = New System.Drawing.Size(1022, 150)
        Me.dgTransitMatch.TabIndex = 1
        '
        'tabCorAnnexes
        '
        Me.tabCorAnnexes.Controls.Add(Me.dgCorrespondingAnnexes)
        Me.tabCorAnnexes.Location = New System.Drawing.Point(4, 22)
        Me.tabCorAnnexes.Name = "tabCorAnnexes"
        Me.tabCorAnnexes.Size = New System.Drawing.Size(1028, 188)
        Me.tabCorAnnexes.TabIndex = 7
        Me.tabCorAnnexes.Text = "Corresponding Annexes"
        Me.tabCorAnnexes.UseVisualStyleBackColor = True
        '
        'dgCorrespondingAnnexes
        '
        Me.dgCorrespondingAnnexes.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgCorrespondingAnnexes.Location = New System.Drawing.Point(3, 3)
        Me.dgCorrespondingAnnexes.Name = "dgCorrespondingAnnexes"
        Me.dgCorrespondingAnnexes.Size = New System.Drawing.Size(1006, 169)
        Me.dgCorrespondingAnnexes.TabIndex = 1
        '
        'dgConfirmationOfDirectReceipt
        '
        Me.dgConfirmationOfDirectReceipt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgConfirmationOfDirectReceipt.Location = New System.Drawing.Point(22, 63)
        Me.dgConfirmationOfDirectReceipt.Name = "dgConfirmationOfDirectReceipt"
        Me.dgConfirmationOfDirectReceipt.Size = New System.Drawing.Size(1028, 182)
        Me.dgConfirmationOfDirectReceipt.TabIndex = 14
        '
        'txtLicenseNumber
        '
        Me.txtLicenseNumber.Location = New System.Drawing.Point(352, 32)
        Me.txtLicenseNumber.Name = "txtLicenseNumber"
        Me.txtLicenseNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtLicenseNumber.TabIndex = 35
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(250, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 15)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "License Number"
        '
        'btnSearch3
        '
        Me.btnSearch3.Location = New System.Drawing.Point(646, 1)
        Me.btnSearch3.Name = "btnSearch3"
        Me.btnSearch3.Size = New System.Drawing.Size(128, 23)
        Me.btnSearch3.TabIndex = 33
        Me.btnSearch3.Text = "Search"
        Me.btnSearch3.UseVisualStyleBackColor = True
        '
        'txtRefNumber
        '
        Me.txtRefNumber.Location = New System.Drawing.Point(124, 38)
        Me.txtRefNumber.Name = "txtRefNumber"
        Me.txtRefNumber.Size = New System.Drawing.Size(100, 20)
        Me.txtRefNumber.TabIndex = 32
        '
        'txtReceiverRIS
        '
        Me.txtReceiverRIS.Location = New System.Drawing.Point(352, 6)
        Me.txtReceiverRIS.Name = "txtReceiverRIS"
        Me.txtReceiverRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtReceiverRIS.TabIndex = 31
        '
        'txtShipperRIS
        '
        Me.txtShipperRIS.Location = New System.Drawing.Point(124, 9)
        Me.txtShipperRIS.Name = "txtShipperRIS"
        Me.txtShipperRIS.Size = New System.Drawing.Size(100, 20)
        Me.txtShipperRIS.TabIndex = 30
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(271, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 15)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "ReceiverRIS"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(41, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 15)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "Ref. Number"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(48, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 15)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "ShipperRIS"
        '
        'btnGenerateReport_Annex3
        '
        Me.btnGenerateReport_Annex3.Location = New System.Drawing.Point(922, 12)
        Me.btnGenerateReport_Annex3.Name = "btnGenerateReport_Annex3"
        Me.btnGenerateReport_Annex3.Size = New System.Drawing.Size(128, 23)
        Me.btnGenerateReport_Annex3.TabIndex = 36
        Me.btnGenerateReport_Annex3.Text = "Generate Report"
        Me.btnGenerateReport_Annex3.UseVisualStyleBackColor = True
        '
        'cbxReportProduced
        '
        Me.cbxReportProduced.AutoSize = True
        Me.cbxReportProduced.Location = New System.Drawing.Point(475, 7)
        Me.cbxReportProduced.Name = "cbxReportProduced"
        Me.cbxReportProduced.Size = New System.Drawing.Size(140, 19)
        Me.cbxReportProduced.TabIndex = 37
        Me.cbxReportProduced.Text = "Reports Genereated"
        Me.cbxReportProduced.UseVisualStyleBackColor = True
        '
        'cbxReportNotProduced
        '
        Me.cbxReportNotProduced.AutoSize = True
        Me.cbxReportNotProduced.Location = New System.Drawing.Point(475, 35)
        Me.cbxReportNotProduced.Name = "cbxReportNotProduced"
        Me.cbxReportNotProduced.Size = New System.Drawing.Size(155, 19)
        Me.cbxReportNotProduced.TabIndex = 38
        Me.cbxReportNotProduced.Text = "Reports Not Generated"
        Me.cbxReportNotProduced.UseVisualStyleBackColor = True
        '
        'bgWorker3
        '
        Me.bgWorker3.WorkerReportsProgress = True
        Me.bgWorker3.WorkerSupportsCancellation = True
        '
        'ConfirmationOfDirectReceipt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1094, 526)
        Me.Controls.Add(Me.cbxReportNotProduced)
        Me.Controls.Add(Me.cbxReportProduced)
        Me.Controls.Add(Me.btnGenerateReport_Annex3)
        Me.Controls.Add(Me.txtLicenseNumber)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnSearch3)
        Me.Controls.Add(Me.txtRefNumber)
        Me.Controls.Add(Me.txtReceiverRIS)
        Me.Controls.Add(Me.txtShipperRIS)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnActivityDateTo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.btnActivityDateFrom)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.lblReceiverRIS)
        Me.Controls.Add(Me.lblActivityDate)
        Me.Controls.Add(Me.lblShipperRIS)
        Me.Controls.Add(Me.btnGenerateReport)
        Me.Controls.Add(Me.btnLoadDetails)
        Me.Controls.Add(Me.tabDetails)
        Me.Controls.Add(Me.dgConfirmationOfDirectReceipt)
        Me.Name = "ConfirmationOfDirectReceipt"
        Me.Text = "ConfirmationOfDirectReceipt"
        Me.tabDetails.ResumeLayout(False)
        Me.tabMaterial.ResumeLayout(False)
        CType(Me.dgMaterial, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBatch.ResumeLayout(False)
        CType(Me.dgBatch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabObligation.ResumeLayout(False)
        CType(Me.dgObligation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDocuments.ResumeLayout(False)
        CType(Me.dgDocument, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabTransitMatch.ResumeLayout(False)
        CType(Me.dgTransitMatch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabCorAnnexes.ResumeLayout(False)
        CType(Me.dgCorrespondingAnnexes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgConfirmationOfDirectReceipt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnActivityDateTo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnActivityDateFrom As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents lblReceiverRIS As System.Windows.Forms.Label
    Friend WithEvents lblActivityDate As System.Windows.Forms.Label
    Friend WithEvents lblShipperRIS As System.Windows.Forms.Label
    Friend WithEvents btnGenerateReport As System.Windows.Forms.Button
    Friend WithEvents btnLoadDetails As System.Windows.Forms.Button
    Friend WithEvents tabDetails As System.Windows.Forms.TabControl
    Friend WithEvents tabMaterial As System.Windows.Forms.TabPage
    Friend WithEvents dgMaterial As System.Windows.Forms.DataGridView
    Friend WithEvents tabObligation As System.Windows.Forms.TabPage
    Friend WithEvents dgObligation As System.Windows.Forms.DataGridView
    Friend WithEvents tabBatch As System.Windows.Forms.TabPage
    Friend WithEvents dgBatch As System.Windows.Forms.DataGridView
    Friend WithEvents tabDocuments As System.Windows.Forms.TabPage
    Friend WithEvents dgDocument As System.Windows.Forms.DataGridView
    Friend WithEvents dgConfirmationOfDirectReceipt As System.Windows.Forms.DataGridView
    Friend WithEvents txtLicenseNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSearch3 As System.Windows.Forms.Button
    Friend WithEvents txtRefNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtReceiverRIS As System.Windows.Forms.TextBox
    Friend WithEvents txtShipperRIS As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnGenerateReport_Annex3 As System.Windows.Forms.Button
    Friend WithEvents tabTransitMatch As TabPage
    Friend WithEvents dgTransitMatch As DataGridView
    Friend WithEvents cbxReportProduced As CheckBox
    Friend WithEvents cbxReportNotProduced As CheckBox
    Friend WithEvents tabCorAnnexes As TabPage
    Friend WithEvents dgCorrespondingAnnexes As DataGridView
    Friend WithEvents bgWorker3 As System.ComponentModel.BackgroundWorker
End Class
