Partial Class ContractorDirectoryForm
  Inherits MELBERIA.BaseForm

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
<System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.InfoTab = New System.Windows.Forms.TabControl()
    Me.FacInfo = New System.Windows.Forms.TabPage()
    Me.lblSimex = New System.Windows.Forms.Label()
    Me.txtCost = New System.Windows.Forms.TextBox()
    Me.lblCost = New System.Windows.Forms.Label()
    Me.lblFacilityNote = New System.Windows.Forms.Label()
    Me.txtFacilityNote = New System.Windows.Forms.TextBox()
    Me.lblSimexLink = New System.Windows.Forms.Label()
    Me.txtFaxVerificationExt = New System.Windows.Forms.TextBox()
    Me.lblFaxExtVerification = New System.Windows.Forms.Label()
    Me.txtFTSVerification = New System.Windows.Forms.TextBox()
    Me.lblFTSVerification = New System.Windows.Forms.Label()
    Me.txtFaxVerificationNumber = New System.Windows.Forms.TextBox()
    Me.lblFaxVerification = New System.Windows.Forms.Label()
    Me.cboFax2Classification = New BriraRel.Combo()
    Me.cboFax1Classification = New BriraRel.Combo()
    Me.txtFTS2 = New System.Windows.Forms.TextBox()
    Me.lblFTS2 = New System.Windows.Forms.Label()
    Me.lblFax2Classification = New System.Windows.Forms.Label()
    Me.txtFax2Extension = New System.Windows.Forms.TextBox()
    Me.lblFax2Extention = New System.Windows.Forms.Label()
    Me.txtFax1Extension = New System.Windows.Forms.TextBox()
    Me.lblFax1Extension = New System.Windows.Forms.Label()
    Me.txtCommercialFax2 = New System.Windows.Forms.TextBox()
    Me.txtFTS1 = New System.Windows.Forms.TextBox()
    Me.lblFTS1 = New System.Windows.Forms.Label()
    Me.lblFax1Class = New System.Windows.Forms.Label()
    Me.txtCommercialFax1 = New System.Windows.Forms.TextBox()
    Me.lblFaxes = New System.Windows.Forms.Label()
    Me.lblXFinancialOrg = New System.Windows.Forms.Label()
    Me.lblFinOrg = New System.Windows.Forms.Label()
    Me.txtContract = New System.Windows.Forms.TextBox()
    Me.lblContract = New System.Windows.Forms.Label()
    Me.lblReportRISName2 = New System.Windows.Forms.Label()
    Me.lblReportRISName = New System.Windows.Forms.Label()
    Me.lblName = New System.Windows.Forms.Label()
    Me.ContactsInfo = New System.Windows.Forms.TabPage()
    Me.ContactTabs = New System.Windows.Forms.TabControl()
    Me.NMRepTab = New System.Windows.Forms.TabPage()
    Me.conCtlKeyNucMatlRep = New RalraLor.ContactControl()
    Me.AltNMTab = New System.Windows.Forms.TabPage()
    Me.AltTabs = New System.Windows.Forms.TabControl()
    Me.Alt1Page = New System.Windows.Forms.TabPage()
    Me.conCtlKeyAlternate1 = New RalraLor.ContactControl()
    Me.Alt2Page = New System.Windows.Forms.TabPage()
    Me.conCtlKeyAlternate2 = New RalraLor.ContactControl()
    Me.Alt3Page = New System.Windows.Forms.TabPage()
    Me.conCtlKeyAlternate3 = New RalraLor.ContactControl()
    Me.Alt4Page = New System.Windows.Forms.TabPage()
    Me.conCtlKeyAlternate4 = New RalraLor.ContactControl()
    Me.NMFinTab = New System.Windows.Forms.TabPage()
    Me.conCtlKeyFinancial = New RalraLor.ContactControl()
    Me.AddContactInfoTab = New System.Windows.Forms.TabPage()
    Me.lblContactInformation = New System.Windows.Forms.Label()
    Me.txtContractorNote = New System.Windows.Forms.TextBox()
    Me.MailInfo = New System.Windows.Forms.TabPage()
    Me.MailingTabs = New System.Windows.Forms.TabControl()
    Me.GeneralTab = New System.Windows.Forms.TabPage()
    Me.GeneralClassTab = New System.Windows.Forms.TabControl()
    Me.GeneralUnclassifiedTab = New System.Windows.Forms.TabPage()
    Me.grpGeneralUnclassAddress = New System.Windows.Forms.GroupBox()
    Me.addrCtlKeyUnClassified = New RalraLor.AddressControl()
    Me.grpGeneralUnclassContact = New System.Windows.Forms.GroupBox()
    Me.conCtlKeyUnClassified = New RalraLor.ContactControl()
    Me.GeneralClassifiedTab = New System.Windows.Forms.TabPage()
    Me.grpGeneralClassAddress = New System.Windows.Forms.GroupBox()
    Me.addrCtlKeyClassified = New RalraLor.AddressControl()
    Me.grpGeneralClassContact = New System.Windows.Forms.GroupBox()
    Me.conCtlKeyClassified = New RalraLor.ContactControl()
    Me.NMTransferDocTab = New System.Windows.Forms.TabPage()
    Me.NMXferDocClassTab = New System.Windows.Forms.TabControl()
    Me.NMUnclassifiedTab = New System.Windows.Forms.TabPage()
    Me.grpNMUnclassAddress = New System.Windows.Forms.GroupBox()
    Me.addrCtlUnClassifiedDoc = New RalraLor.AddressControl()
    Me.grpNMUnclassContact = New System.Windows.Forms.GroupBox()
    Me.conCtlUnClassifiedDoc = New RalraLor.ContactControl()
    Me.NMClassifiedTab = New System.Windows.Forms.TabPage()
    Me.grpNMClassAddress = New System.Windows.Forms.GroupBox()
    Me.addrCtlClassifiedDoc = New RalraLor.AddressControl()
    Me.grpNMClassContact = New System.Windows.Forms.GroupBox()
    Me.conCtlClassifiedDoc = New RalraLor.ContactControl()
    Me.TransferVoucherTab = New System.Windows.Forms.TabPage()
    Me.XferVoucherClassTab = New System.Windows.Forms.TabControl()
    Me.XFerVoucherUnclassifiedTab = New System.Windows.Forms.TabPage()
    Me.grpXFerVoucherUnclassAddress = New System.Windows.Forms.GroupBox()
    Me.addrCtlUnClassifiedVou = New RalraLor.AddressControl()
    Me.grpXFerVoucherUnclassContact = New System.Windows.Forms.GroupBox()
    Me.conCtlUnClassifiedVou = New RalraLor.ContactControl()
    Me.XFerVoucherClassifiedTab = New System.Windows.Forms.TabPage()
    Me.grpXFerVoucherClassAddress = New System.Windows.Forms.GroupBox()
    Me.addrCtlClassifiedVou = New RalraLor.AddressControl()
    Me.grpXFerVoucherClassContact = New System.Windows.Forms.GroupBox()
    Me.conCtlClassifiedVou = New RalraLor.ContactControl()
    Me.FinTab = New System.Windows.Forms.TabPage()
    Me.lblMailInfo = New System.Windows.Forms.Label()
    Me.txtMailingInformation = New System.Windows.Forms.TextBox()
    Me.lblFinancialInfo = New System.Windows.Forms.Label()
    Me.txtFinancialInfo = New System.Windows.Forms.TextBox()
    Me.ShippingInfo = New System.Windows.Forms.TabPage()
    Me.ShippingTabs = New System.Windows.Forms.TabControl()
    Me.ShipAddressTab = New System.Windows.Forms.TabPage()
    Me.ShipClassTabs = New System.Windows.Forms.TabControl()
    Me.ShipUnclassTab = New System.Windows.Forms.TabPage()
    Me.grpShipUnclassAddress = New System.Windows.Forms.GroupBox()
    Me.addrCtlUnClassifiedShip = New RalraLor.AddressControl()
    Me.grpShipUnclassContact = New System.Windows.Forms.GroupBox()
    Me.conCtlUnClassifiedShip = New RalraLor.ContactControl()
    Me.ShipClassTab = New System.Windows.Forms.TabPage()
    Me.grpShipClassAddress = New System.Windows.Forms.GroupBox()
    Me.addrCtlClassifiedShip = New RalraLor.AddressControl()
    Me.grpShipClassContact = New System.Windows.Forms.GroupBox()
    Me.conCtlClassifiedShip = New RalraLor.ContactControl()
    Me.ShipInfoTab = New System.Windows.Forms.TabPage()
    Me.txtShippingInfo = New System.Windows.Forms.TextBox()
    Me.lblShippingInfo = New System.Windows.Forms.Label()
    Me.InfoTab.SuspendLayout
    Me.FacInfo.SuspendLayout
    Me.ContactsInfo.SuspendLayout
    Me.ContactTabs.SuspendLayout
    Me.NMRepTab.SuspendLayout
    Me.AltNMTab.SuspendLayout
    Me.AltTabs.SuspendLayout
    Me.Alt1Page.SuspendLayout
    Me.Alt2Page.SuspendLayout
    Me.Alt3Page.SuspendLayout
    Me.Alt4Page.SuspendLayout
    Me.NMFinTab.SuspendLayout
    Me.AddContactInfoTab.SuspendLayout
    Me.MailInfo.SuspendLayout
    Me.MailingTabs.SuspendLayout
    Me.GeneralTab.SuspendLayout
    Me.GeneralClassTab.SuspendLayout
    Me.GeneralUnclassifiedTab.SuspendLayout
    Me.grpGeneralUnclassAddress.SuspendLayout
    Me.grpGeneralUnclassContact.SuspendLayout
    Me.GeneralClassifiedTab.SuspendLayout
    Me.grpGeneralClassAddress.SuspendLayout
    Me.grpGeneralClassContact.SuspendLayout
    Me.NMTransferDocTab.SuspendLayout
    Me.NMXferDocClassTab.SuspendLayout
    Me.NMUnclassifiedTab.SuspendLayout
    Me.grpNMUnclassAddress.SuspendLayout
    Me.grpNMUnclassContact.SuspendLayout
    Me.NMClassifiedTab.SuspendLayout
    Me.grpNMClassAddress.SuspendLayout
    Me.grpNMClassContact.SuspendLayout
    Me.TransferVoucherTab.SuspendLayout
    Me.XferVoucherClassTab.SuspendLayout
    Me.XFerVoucherUnclassifiedTab.SuspendLayout
    Me.grpXFerVoucherUnclassAddress.SuspendLayout
    Me.grpXFerVoucherUnclassContact.SuspendLayout
    Me.XFerVoucherClassifiedTab.SuspendLayout
    Me.grpXFerVoucherClassAddress.SuspendLayout
    Me.grpXFerVoucherClassContact.SuspendLayout
    Me.FinTab.SuspendLayout
    Me.ShippingInfo.SuspendLayout
    Me.ShippingTabs.SuspendLayout
    Me.ShipAddressTab.SuspendLayout
    Me.ShipClassTabs.SuspendLayout
    Me.ShipUnclassTab.SuspendLayout
    Me.grpShipUnclassAddress.SuspendLayout
    Me.grpShipUnclassContact.SuspendLayout
    Me.ShipClassTab.SuspendLayout
    Me.grpShipClassAddress.SuspendLayout
    Me.grpShipClassContact.SuspendLayout
    Me.ShipInfoTab.SuspendLayout
    Me.SuspendLayout
    '
    'Grid
    '
    Me.Grid.Location = New System.Drawing.Point(8, 0)
    Me.Grid.Size = New System.Drawing.Size(788, 135)
    '
    'cmdExit
    '
    Me.cmdExit.Location = New System.Drawing.Point(721, 627)
    Me.cmdExit.TabIndex = 10
    '
    'cmdUnDelete
    '
    Me.cmdUnDelete.Location = New System.Drawing.Point(187, 627)
    Me.cmdUnDelete.TabIndex = 4
    '
    'cmdDelete
    '
    Me.cmdDelete.Location = New System.Drawing.Point(98, 627)
    Me.cmdDelete.TabIndex = 3
    '
    'cmdAdd
    '
    Me.cmdAdd.Location = New System.Drawing.Point(276, 627)
    Me.cmdAdd.TabIndex = 5
    '
    'cmdRefresh
    '
    Me.cmdRefresh.Location = New System.Drawing.Point(632, 627)
    Me.cmdRefresh.TabIndex = 9
    '
    'cmdValidate
    '
    Me.cmdValidate.Location = New System.Drawing.Point(365, 627)
    Me.cmdValidate.TabIndex = 6
    '
    'cmdSave
    '
    Me.cmdSave.Location = New System.Drawing.Point(454, 627)
    Me.cmdSave.TabIndex = 7
    '
    'cmdCopy
    '
    Me.cmdCopy.Location = New System.Drawing.Point(9, 627)
    Me.cmdCopy.TabIndex = 2
    '
    'cmdSaveValid
    '
    Me.cmdSaveValid.Location = New System.Drawing.Point(543, 627)
    Me.cmdSaveValid.TabIndex = 8
    '
    'InfoTab
    '
    Me.InfoTab.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
    Me.InfoTab.Controls.Add(Me.FacInfo)
    Me.InfoTab.Controls.Add(Me.ContactsInfo)
    Me.InfoTab.Controls.Add(Me.MailInfo)
    Me.InfoTab.Controls.Add(Me.ShippingInfo)
    Me.InfoTab.Location = New System.Drawing.Point(8, 149)
    Me.InfoTab.Name = "InfoTab"
    Me.InfoTab.SelectedIndex = 0
    Me.InfoTab.Size = New System.Drawing.Size(788, 467)
    Me.InfoTab.TabIndex = 1
    '
    'FacInfo
    '
    Me.FacInfo.Controls.Add(Me.lblSimex)
    Me.FacInfo.Controls.Add(Me.txtCost)
    Me.FacInfo.Controls.Add(Me.lblCost)
    Me.FacInfo.Controls.Add(Me.lblFacilityNote)
    Me.FacInfo.Controls.Add(Me.txtFacilityNote)
    Me.FacInfo.Controls.Add(Me.lblSimexLink)
    Me.FacInfo.Controls.Add(Me.txtFaxVerificationExt)
    Me.FacInfo.Controls.Add(Me.lblFaxExtVerification)
    Me.FacInfo.Controls.Add(Me.txtFTSVerification)
    Me.FacInfo.Controls.Add(Me.lblFTSVerification)
    Me.FacInfo.Controls.Add(Me.txtFaxVerificationNumber)
    Me.FacInfo.Controls.Add(Me.lblFaxVerification)
    Me.FacInfo.Controls.Add(Me.cboFax2Classification)
    Me.FacInfo.Controls.Add(Me.cboFax1Classification)
    Me.FacInfo.Controls.Add(Me.txtFTS2)
    Me.FacInfo.Controls.Add(Me.lblFTS2)
    Me.FacInfo.Controls.Add(Me.lblFax2Classification)
    Me.FacInfo.Controls.Add(Me.txtFax2Extension)
    Me.FacInfo.Controls.Add(Me.lblFax2Extention)
    Me.FacInfo.Controls.Add(Me.txtFax1Extension)
    Me.FacInfo.Controls.Add(Me.lblFax1Extension)
    Me.FacInfo.Controls.Add(Me.txtCommercialFax2)
    Me.FacInfo.Controls.Add(Me.txtFTS1)
    Me.FacInfo.Controls.Add(Me.lblFTS1)
    Me.FacInfo.Controls.Add(Me.lblFax1Class)
    Me.FacInfo.Controls.Add(Me.txtCommercialFax1)
    Me.FacInfo.Controls.Add(Me.lblFaxes)
    Me.FacInfo.Controls.Add(Me.lblXFinancialOrg)
    Me.FacInfo.Controls.Add(Me.lblFinOrg)
    Me.FacInfo.Controls.Add(Me.txtContract)
    Me.FacInfo.Controls.Add(Me.lblContract)
    Me.FacInfo.Controls.Add(Me.lblReportRISName2)
    Me.FacInfo.Controls.Add(Me.lblReportRISName)
    Me.FacInfo.Controls.Add(Me.lblName)
    Me.FacInfo.Location = New System.Drawing.Point(4, 22)
    Me.FacInfo.Name = "FacInfo"
    Me.FacInfo.Padding = New System.Windows.Forms.Padding(3)
    Me.FacInfo.Size = New System.Drawing.Size(780, 441)
    Me.FacInfo.TabIndex = 3
    Me.FacInfo.Text = "Facility / RIS Information"
    Me.FacInfo.UseVisualStyleBackColor = true
    '
    'lblSimex
    '
    Me.lblSimex.AutoSize = true
    Me.lblSimex.Location = New System.Drawing.Point(466, 37)
    Me.lblSimex.Name = "lblSimex"
    Me.lblSimex.Size = New System.Drawing.Size(127, 13)
    Me.lblSimex.TabIndex = 5
    Me.lblSimex.Text = "SIMEX Routing Indicator:"
    '
    'txtCost
    '
    Me.txtCost.Location = New System.Drawing.Point(599, 73)
    Me.txtCost.Name = "txtCost"
    Me.txtCost.Size = New System.Drawing.Size(75, 20)
    Me.txtCost.TabIndex = 10
    '
    'lblCost
    '
    Me.lblCost.AutoSize = true
    Me.lblCost.Location = New System.Drawing.Point(326, 73)
    Me.lblCost.Name = "lblCost"
    Me.lblCost.Size = New System.Drawing.Size(267, 13)
    Me.lblCost.TabIndex = 9
    Me.lblCost.Text = "Relationship to DOE Headquarters Accounting System:"
    '
    'lblFacilityNote
    '
    Me.lblFacilityNote.AutoSize = true
    Me.lblFacilityNote.Location = New System.Drawing.Point(21, 231)
    Me.lblFacilityNote.Name = "lblFacilityNote"
    Me.lblFacilityNote.Size = New System.Drawing.Size(172, 13)
    Me.lblFacilityNote.TabIndex = 32
    Me.lblFacilityNote.Text = "Additional Facility / RIS Information"
    '
    'txtFacilityNote
    '
    Me.txtFacilityNote.Location = New System.Drawing.Point(21, 250)
    Me.txtFacilityNote.Multiline = true
    Me.txtFacilityNote.Name = "txtFacilityNote"
    Me.txtFacilityNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtFacilityNote.Size = New System.Drawing.Size(738, 176)
    Me.txtFacilityNote.TabIndex = 33
    '
    'lblSimexLink
    '
    Me.lblSimexLink.AutoSize = true
    Me.lblSimexLink.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.lblSimexLink.Location = New System.Drawing.Point(599, 37)
    Me.lblSimexLink.Name = "lblSimexLink"
    Me.lblSimexLink.Size = New System.Drawing.Size(123, 13)
    Me.lblSimexLink.TabIndex = 6
    Me.lblSimexLink.Text = "ReportRISSimexLink"
    '
    'txtFaxVerificationExt
    '
    Me.txtFaxVerificationExt.Location = New System.Drawing.Point(281, 184)
    Me.txtFaxVerificationExt.Name = "txtFaxVerificationExt"
    Me.txtFaxVerificationExt.Size = New System.Drawing.Size(72, 20)
    Me.txtFaxVerificationExt.TabIndex = 29
    '
    'lblFaxExtVerification
    '
    Me.lblFaxExtVerification.AutoSize = true
    Me.lblFaxExtVerification.Location = New System.Drawing.Point(253, 188)
    Me.lblFaxExtVerification.Name = "lblFaxExtVerification"
    Me.lblFaxExtVerification.Size = New System.Drawing.Size(25, 13)
    Me.lblFaxExtVerification.TabIndex = 28
    Me.lblFaxExtVerification.Text = "Ext:"
    '
    'txtFTSVerification
    '
    Me.txtFTSVerification.Location = New System.Drawing.Point(403, 184)
    Me.txtFTSVerification.Name = "txtFTSVerification"
    Me.txtFTSVerification.Size = New System.Drawing.Size(100, 20)
    Me.txtFTSVerification.TabIndex = 31
    '
    'lblFTSVerification
    '
    Me.lblFTSVerification.AutoSize = true
    Me.lblFTSVerification.Location = New System.Drawing.Point(370, 188)
    Me.lblFTSVerification.Name = "lblFTSVerification"
    Me.lblFTSVerification.Size = New System.Drawing.Size(30, 13)
    Me.lblFTSVerification.TabIndex = 30
    Me.lblFTSVerification.Text = "FTS:"
    '
    'txtFaxVerificationNumber
    '
    Me.txtFaxVerificationNumber.Location = New System.Drawing.Point(93, 184)
    Me.txtFaxVerificationNumber.Name = "txtFaxVerificationNumber"
    Me.txtFaxVerificationNumber.Size = New System.Drawing.Size(138, 20)
    Me.txtFaxVerificationNumber.TabIndex = 27
    '
    'lblFaxVerification
    '
    Me.lblFaxVerification.AutoSize = true
    Me.lblFaxVerification.Location = New System.Drawing.Point(35, 188)
    Me.lblFaxVerification.Name = "lblFaxVerification"
    Me.lblFaxVerification.Size = New System.Drawing.Size(56, 13)
    Me.lblFaxVerification.TabIndex = 26
    Me.lblFaxVerification.Text = "Verify Fax:"
    '
    'cboFax2Classification
    '
    Me.cboFax2Classification.AddNullEntry = false
    Me.cboFax2Classification.ApplicationName = Nothing
    Me.cboFax2Classification.AutoComplete = true
    Me.cboFax2Classification.DataWidth = 32767
    Me.cboFax2Classification.DisplayedFields = Nothing
    Me.cboFax2Classification.DropDownWidth = 0
    Me.cboFax2Classification.ForcedType = Nothing
    Me.cboFax2Classification.Location = New System.Drawing.Point(599, 149)
    Me.cboFax2Classification.MaxDropDownWidth = 0
    Me.cboFax2Classification.MaxLength = 32767
    Me.cboFax2Classification.MyCollection = Nothing
    Me.cboFax2Classification.Name = "cboFax2Classification"
    Me.cboFax2Classification.Size = New System.Drawing.Size(75, 21)
    Me.cboFax2Classification.SuppressSort = false
    Me.cboFax2Classification.TabIndex = 25
    '
    'cboFax1Classification
    '
    Me.cboFax1Classification.AddNullEntry = false
    Me.cboFax1Classification.ApplicationName = Nothing
    Me.cboFax1Classification.AutoComplete = true
    Me.cboFax1Classification.DataWidth = 32767
    Me.cboFax1Classification.DisplayedFields = Nothing
    Me.cboFax1Classification.DropDownWidth = 0
    Me.cboFax1Classification.ForcedType = Nothing
    Me.cboFax1Classification.Location = New System.Drawing.Point(599, 123)
    Me.cboFax1Classification.MaxDropDownWidth = 0
    Me.cboFax1Classification.MaxLength = 32767
    Me.cboFax1Classification.MyCollection = Nothing
    Me.cboFax1Classification.Name = "cboFax1Classification"
    Me.cboFax1Classification.Size = New System.Drawing.Size(75, 21)
    Me.cboFax1Classification.SuppressSort = false
    Me.cboFax1Classification.TabIndex = 18
    '
    'txtFTS2
    '
    Me.txtFTS2.Location = New System.Drawing.Point(403, 149)
    Me.txtFTS2.Name = "txtFTS2"
    Me.txtFTS2.Size = New System.Drawing.Size(100, 20)
    Me.txtFTS2.TabIndex = 23
    '
    'lblFTS2
    '
    Me.lblFTS2.AutoSize = true
    Me.lblFTS2.Location = New System.Drawing.Point(370, 153)
    Me.lblFTS2.Name = "lblFTS2"
    Me.lblFTS2.Size = New System.Drawing.Size(30, 13)
    Me.lblFTS2.TabIndex = 22
    Me.lblFTS2.Text = "FTS:"
    '
    'lblFax2Classification
    '
    Me.lblFax2Classification.AutoSize = true
    Me.lblFax2Classification.Location = New System.Drawing.Point(522, 153)
    Me.lblFax2Classification.Name = "lblFax2Classification"
    Me.lblFax2Classification.Size = New System.Drawing.Size(71, 13)
    Me.lblFax2Classification.TabIndex = 24
    Me.lblFax2Classification.Text = "Classification:"
    '
    'txtFax2Extension
    '
    Me.txtFax2Extension.Location = New System.Drawing.Point(281, 149)
    Me.txtFax2Extension.Name = "txtFax2Extension"
    Me.txtFax2Extension.Size = New System.Drawing.Size(72, 20)
    Me.txtFax2Extension.TabIndex = 21
    '
    'lblFax2Extention
    '
    Me.lblFax2Extention.AutoSize = true
    Me.lblFax2Extention.Location = New System.Drawing.Point(253, 153)
    Me.lblFax2Extention.Name = "lblFax2Extention"
    Me.lblFax2Extention.Size = New System.Drawing.Size(25, 13)
    Me.lblFax2Extention.TabIndex = 20
    Me.lblFax2Extention.Text = "Ext:"
    '
    'txtFax1Extension
    '
    Me.txtFax1Extension.Location = New System.Drawing.Point(281, 123)
    Me.txtFax1Extension.Name = "txtFax1Extension"
    Me.txtFax1Extension.Size = New System.Drawing.Size(72, 20)
    Me.txtFax1Extension.TabIndex = 14
    '
    'lblFax1Extension
    '
    Me.lblFax1Extension.AutoSize = true
    Me.lblFax1Extension.Location = New System.Drawing.Point(253, 127)
    Me.lblFax1Extension.Name = "lblFax1Extension"
    Me.lblFax1Extension.Size = New System.Drawing.Size(25, 13)
    Me.lblFax1Extension.TabIndex = 13
    Me.lblFax1Extension.Text = "Ext:"
    '
    'txtCommercialFax2
    '
    Me.txtCommercialFax2.Location = New System.Drawing.Point(93, 149)
    Me.txtCommercialFax2.Name = "txtCommercialFax2"
    Me.txtCommercialFax2.Size = New System.Drawing.Size(138, 20)
    Me.txtCommercialFax2.TabIndex = 19
    '
    'txtFTS1
    '
    Me.txtFTS1.Location = New System.Drawing.Point(403, 123)
    Me.txtFTS1.Name = "txtFTS1"
    Me.txtFTS1.Size = New System.Drawing.Size(100, 20)
    Me.txtFTS1.TabIndex = 16
    '
    'lblFTS1
    '
    Me.lblFTS1.AutoSize = true
    Me.lblFTS1.Location = New System.Drawing.Point(370, 127)
    Me.lblFTS1.Name = "lblFTS1"
    Me.lblFTS1.Size = New System.Drawing.Size(30, 13)
    Me.lblFTS1.TabIndex = 15
    Me.lblFTS1.Text = "FTS:"
    '
    'lblFax1Class
    '
    Me.lblFax1Class.AutoSize = true
    Me.lblFax1Class.Location = New System.Drawing.Point(522, 127)
    Me.lblFax1Class.Name = "lblFax1Class"
    Me.lblFax1Class.Size = New System.Drawing.Size(71, 13)
    Me.lblFax1Class.TabIndex = 17
    Me.lblFax1Class.Text = "Classification:"
    '
    'txtCommercialFax1
    '
    Me.txtCommercialFax1.Location = New System.Drawing.Point(93, 123)
    Me.txtCommercialFax1.Name = "txtCommercialFax1"
    Me.txtCommercialFax1.Size = New System.Drawing.Size(138, 20)
    Me.txtCommercialFax1.TabIndex = 12
    '
    'lblFaxes
    '
    Me.lblFaxes.AutoSize = true
    Me.lblFaxes.Location = New System.Drawing.Point(36, 127)
    Me.lblFaxes.Name = "lblFaxes"
    Me.lblFaxes.Size = New System.Drawing.Size(55, 13)
    Me.lblFaxes.TabIndex = 11
    Me.lblFaxes.Text = "Fax No(s):"
    '
    'lblXFinancialOrg
    '
    Me.lblXFinancialOrg.AutoSize = true
    Me.lblXFinancialOrg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.lblXFinancialOrg.Location = New System.Drawing.Point(599, 19)
    Me.lblXFinancialOrg.Name = "lblXFinancialOrg"
    Me.lblXFinancialOrg.Size = New System.Drawing.Size(137, 13)
    Me.lblXFinancialOrg.TabIndex = 3
    Me.lblXFinancialOrg.Text = "XFinancialOrganization"
    '
    'lblFinOrg
    '
    Me.lblFinOrg.AutoSize = true
    Me.lblFinOrg.Location = New System.Drawing.Point(378, 19)
    Me.lblFinOrg.Name = "lblFinOrg"
    Me.lblFinOrg.Size = New System.Drawing.Size(215, 13)
    Me.lblFinOrg.TabIndex = 2
    Me.lblFinOrg.Text = "Code of Responsible Financial Organization:"
    '
    'txtContract
    '
    Me.txtContract.Location = New System.Drawing.Point(93, 73)
    Me.txtContract.Name = "txtContract"
    Me.txtContract.Size = New System.Drawing.Size(182, 20)
    Me.txtContract.TabIndex = 8
    '
    'lblContract
    '
    Me.lblContract.AutoSize = true
    Me.lblContract.Location = New System.Drawing.Point(21, 77)
    Me.lblContract.Name = "lblContract"
    Me.lblContract.Size = New System.Drawing.Size(70, 13)
    Me.lblContract.TabIndex = 7
    Me.lblContract.Text = "Contract No.:"
    '
    'lblReportRISName2
    '
    Me.lblReportRISName2.AutoSize = true
    Me.lblReportRISName2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.lblReportRISName2.Location = New System.Drawing.Point(93, 37)
    Me.lblReportRISName2.Name = "lblReportRISName2"
    Me.lblReportRISName2.Size = New System.Drawing.Size(105, 13)
    Me.lblReportRISName2.TabIndex = 4
    Me.lblReportRISName2.Text = "ReportRISName2"
    '
    'lblReportRISName
    '
    Me.lblReportRISName.AutoSize = true
    Me.lblReportRISName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
    Me.lblReportRISName.Location = New System.Drawing.Point(93, 19)
    Me.lblReportRISName.Name = "lblReportRISName"
    Me.lblReportRISName.Size = New System.Drawing.Size(98, 13)
    Me.lblReportRISName.TabIndex = 1
    Me.lblReportRISName.Text = "ReportRISName"
    '
    'lblName
    '
    Me.lblName.AutoSize = true
    Me.lblName.Location = New System.Drawing.Point(53, 19)
    Me.lblName.Name = "lblName"
    Me.lblName.Size = New System.Drawing.Size(38, 13)
    Me.lblName.TabIndex = 0
    Me.lblName.Text = "Name:"
    '
    'ContactsInfo
    '
    Me.ContactsInfo.Controls.Add(Me.ContactTabs)
    Me.ContactsInfo.Location = New System.Drawing.Point(4, 22)
    Me.ContactsInfo.Name = "ContactsInfo"
    Me.ContactsInfo.Padding = New System.Windows.Forms.Padding(3)
    Me.ContactsInfo.Size = New System.Drawing.Size(780, 441)
    Me.ContactsInfo.TabIndex = 4
    Me.ContactsInfo.Text = "Contact Information"
    Me.ContactsInfo.UseVisualStyleBackColor = true
    '
    'ContactTabs
    '
    Me.ContactTabs.Controls.Add(Me.NMRepTab)
    Me.ContactTabs.Controls.Add(Me.AltNMTab)
    Me.ContactTabs.Controls.Add(Me.NMFinTab)
    Me.ContactTabs.Controls.Add(Me.AddContactInfoTab)
    Me.ContactTabs.Location = New System.Drawing.Point(51, 103)
    Me.ContactTabs.Name = "ContactTabs"
    Me.ContactTabs.SelectedIndex = 0
    Me.ContactTabs.Size = New System.Drawing.Size(678, 235)
    Me.ContactTabs.TabIndex = 0
    '
    'NMRepTab
    '
    Me.NMRepTab.Controls.Add(Me.conCtlKeyNucMatlRep)
    Me.NMRepTab.Location = New System.Drawing.Point(4, 22)
    Me.NMRepTab.Name = "NMRepTab"
    Me.NMRepTab.Padding = New System.Windows.Forms.Padding(3)
    Me.NMRepTab.Size = New System.Drawing.Size(670, 209)
    Me.NMRepTab.TabIndex = 0
    Me.NMRepTab.Text = "Nuclear Materials Representative"
    Me.NMRepTab.UseVisualStyleBackColor = true
    '
    'conCtlKeyNucMatlRep
    '
    Me.conCtlKeyNucMatlRep.Contact = Nothing
    Me.conCtlKeyNucMatlRep.ContactKey = 0
    Me.conCtlKeyNucMatlRep.Location = New System.Drawing.Point(39, 19)
    Me.conCtlKeyNucMatlRep.Name = "conCtlKeyNucMatlRep"
    Me.conCtlKeyNucMatlRep.Size = New System.Drawing.Size(593, 81)
    Me.conCtlKeyNucMatlRep.TabIndex = 0
    '
    'AltNMTab
    '
    Me.AltNMTab.Controls.Add(Me.AltTabs)
    Me.AltNMTab.Location = New System.Drawing.Point(4, 22)
    Me.AltNMTab.Name = "AltNMTab"
    Me.AltNMTab.Padding = New System.Windows.Forms.Padding(3)
    Me.AltNMTab.Size = New System.Drawing.Size(670, 209)
    Me.AltNMTab.TabIndex = 4
    Me.AltNMTab.Text = "Alternate NM Representative(s)"
    Me.AltNMTab.UseVisualStyleBackColor = true
    '
    'AltTabs
    '
    Me.AltTabs.Controls.Add(Me.Alt1Page)
    Me.AltTabs.Controls.Add(Me.Alt2Page)
    Me.AltTabs.Controls.Add(Me.Alt3Page)
    Me.AltTabs.Controls.Add(Me.Alt4Page)
    Me.AltTabs.Location = New System.Drawing.Point(19, 23)
    Me.AltTabs.Name = "AltTabs"
    Me.AltTabs.SelectedIndex = 0
    Me.AltTabs.Size = New System.Drawing.Size(633, 162)
    Me.AltTabs.TabIndex = 0
    '
    'Alt1Page
    '
    Me.Alt1Page.Controls.Add(Me.conCtlKeyAlternate1)
    Me.Alt1Page.Location = New System.Drawing.Point(4, 22)
    Me.Alt1Page.Name = "Alt1Page"
    Me.Alt1Page.Padding = New System.Windows.Forms.Padding(3)
    Me.Alt1Page.Size = New System.Drawing.Size(625, 136)
    Me.Alt1Page.TabIndex = 0
    Me.Alt1Page.Text = "Alternate 1"
    Me.Alt1Page.UseVisualStyleBackColor = true
    '
    'conCtlKeyAlternate1
    '
    Me.conCtlKeyAlternate1.Contact = Nothing
    Me.conCtlKeyAlternate1.ContactKey = 0
    Me.conCtlKeyAlternate1.Location = New System.Drawing.Point(16, 28)
    Me.conCtlKeyAlternate1.Name = "conCtlKeyAlternate1"
    Me.conCtlKeyAlternate1.Size = New System.Drawing.Size(593, 81)
    Me.conCtlKeyAlternate1.TabIndex = 0
    '
    'Alt2Page
    '
    Me.Alt2Page.Controls.Add(Me.conCtlKeyAlternate2)
    Me.Alt2Page.Location = New System.Drawing.Point(4, 22)
    Me.Alt2Page.Name = "Alt2Page"
    Me.Alt2Page.Padding = New System.Windows.Forms.Padding(3)
    Me.Alt2Page.Size = New System.Drawing.Size(625, 136)
    Me.Alt2Page.TabIndex = 1
    Me.Alt2Page.Text = "Alternate 2"
    Me.Alt2Page.UseVisualStyleBackColor = true
    '
    'conCtlKeyAlternate2
    '
    Me.conCtlKeyAlternate2.Contact = Nothing
    Me.conCtlKeyAlternate2.ContactKey = 0
    Me.conCtlKeyAlternate2.Location = New System.Drawing.Point(16, 28)
    Me.conCtlKeyAlternate2.Name = "conCtlKeyAlternate2"
    Me.conCtlKeyAlternate2.Size = New System.Drawing.Size(593, 81)
    Me.conCtlKeyAlternate2.TabIndex = 1
    '
    'Alt3Page
    '
    Me.Alt3Page.Controls.Add(Me.conCtlKeyAlternate3)
    Me.Alt3Page.Location = New System.Drawing.Point(4, 22)
    Me.Alt3Page.Name = "Alt3Page"
    Me.Alt3Page.Padding = New System.Windows.Forms.Padding(3)
    Me.Alt3Page.Size = New System.Drawing.Size(625, 136)
    Me.Alt3Page.TabIndex = 2
    Me.Alt3Page.Text = "Alternate 3"
    Me.Alt3Page.UseVisualStyleBackColor = true
    '
    'conCtlKeyAlternate3
    '
    Me.conCtlKeyAlternate3.Contact = Nothing
    Me.conCtlKeyAlternate3.ContactKey = 0
    Me.conCtlKeyAlternate3.Location = New System.Drawing.Point(16, 28)
    Me.conCtlKeyAlternate3.Name = "conCtlKeyAlternate3"
    Me.conCtlKeyAlternate3.Size = New System.Drawing.Size(593, 81)
    Me.conCtlKeyAlternate3.TabIndex = 1
    '
    'Alt4Page
    '
    Me.Alt4Page.Controls.Add(Me.conCtlKeyAlternate4)
    Me.Alt4Page.Location = New System.Drawing.Point(4, 22)
    Me.Alt4Page.Name = "Alt4Page"
    Me.Alt4Page.Padding = New System.Windows.Forms.Padding(3)
    Me.Alt4Page.Size = New System.Drawing.Size(625, 136)
    Me.Alt4Page.TabIndex = 3
    Me.Alt4Page.Text = "Alternate 4"
    Me.Alt4Page.UseVisualStyleBackColor = true
    '
    'conCtlKeyAlternate4
    '
    Me.conCtlKeyAlternate4.Contact = Nothing
    Me.conCtlKeyAlternate4.ContactKey = 0
    Me.conCtlKeyAlternate4.Location = New System.Drawing.Point(16, 28)
    Me.conCtlKeyAlternate4.Name = "conCtlKeyAlternate4"
    Me.conCtlKeyAlternate4.Size = New System.Drawing.Size(593, 81)
    Me.conCtlKeyAlternate4.TabIndex = 1
    '
    'NMFinTab
    '
    Me.NMFinTab.Controls.Add(Me.conCtlKeyFinancial)
    Me.NMFinTab.Location = New System.Drawing.Point(4, 22)
    Me.NMFinTab.Name = "NMFinTab"
    Me.NMFinTab.Padding = New System.Windows.Forms.Padding(3)
    Me.NMFinTab.Size = New System.Drawing.Size(670, 209)
    Me.NMFinTab.TabIndex = 2
    Me.NMFinTab.Text = "NM Financial Representative"
    Me.NMFinTab.UseVisualStyleBackColor = true
    '
    'conCtlKeyFinancial
    '
    Me.conCtlKeyFinancial.Contact = Nothing
    Me.conCtlKeyFinancial.ContactKey = 0
    Me.conCtlKeyFinancial.Location = New System.Drawing.Point(39, 19)
    Me.conCtlKeyFinancial.Name = "conCtlKeyFinancial"
    Me.conCtlKeyFinancial.Size = New System.Drawing.Size(593, 81)
    Me.conCtlKeyFinancial.TabIndex = 1
    '
    'AddContactInfoTab
    '
    Me.AddContactInfoTab.Controls.Add(Me.lblContactInformation)
    Me.AddContactInfoTab.Controls.Add(Me.txtContractorNote)
    Me.AddContactInfoTab.Location = New System.Drawing.Point(4, 22)
    Me.AddContactInfoTab.Name = "AddContactInfoTab"
    Me.AddContactInfoTab.Padding = New System.Windows.Forms.Padding(3)
    Me.AddContactInfoTab.Size = New System.Drawing.Size(670, 209)
    Me.AddContactInfoTab.TabIndex = 3
    Me.AddContactInfoTab.Text = "Additional Information"
    Me.AddContactInfoTab.UseVisualStyleBackColor = true
    '
    'lblContactInformation
    '
    Me.lblContactInformation.AutoSize = true
    Me.lblContactInformation.Location = New System.Drawing.Point(25, 24)
    Me.lblContactInformation.Name = "lblContactInformation"
    Me.lblContactInformation.Size = New System.Drawing.Size(141, 13)
    Me.lblContactInformation.TabIndex = 1
    Me.lblContactInformation.Text = "Contact / Inquiry Information"
    '
    'txtContractorNote
    '
    Me.txtContractorNote.Location = New System.Drawing.Point(24, 43)
    Me.txtContractorNote.Multiline = true
    Me.txtContractorNote.Name = "txtContractorNote"
    Me.txtContractorNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtContractorNote.Size = New System.Drawing.Size(623, 140)
    Me.txtContractorNote.TabIndex = 0
    '
    'MailInfo
    '
    Me.MailInfo.Controls.Add(Me.MailingTabs)
    Me.MailInfo.Location = New System.Drawing.Point(4, 22)
    Me.MailInfo.Name = "MailInfo"
    Me.MailInfo.Padding = New System.Windows.Forms.Padding(3)
    Me.MailInfo.Size = New System.Drawing.Size(780, 441)
    Me.MailInfo.TabIndex = 5
    Me.MailInfo.Text = "Mailing Information"
    Me.MailInfo.UseVisualStyleBackColor = true
    '
    'MailingTabs
    '
    Me.MailingTabs.Controls.Add(Me.GeneralTab)
    Me.MailingTabs.Controls.Add(Me.NMTransferDocTab)
    Me.MailingTabs.Controls.Add(Me.TransferVoucherTab)
    Me.MailingTabs.Controls.Add(Me.FinTab)
    Me.MailingTabs.Location = New System.Drawing.Point(30, 15)
    Me.MailingTabs.Name = "MailingTabs"
    Me.MailingTabs.SelectedIndex = 0
    Me.MailingTabs.Size = New System.Drawing.Size(720, 417)
    Me.MailingTabs.TabIndex = 0
    '
    'GeneralTab
    '
    Me.GeneralTab.Controls.Add(Me.GeneralClassTab)
    Me.GeneralTab.Location = New System.Drawing.Point(4, 22)
    Me.GeneralTab.Name = "GeneralTab"
    Me.GeneralTab.Padding = New System.Windows.Forms.Padding(3)
    Me.GeneralTab.Size = New System.Drawing.Size(712, 391)
    Me.GeneralTab.TabIndex = 0
    Me.GeneralTab.Text = "General"
    Me.GeneralTab.UseVisualStyleBackColor = true
    '
    'GeneralClassTab
    '
    Me.GeneralClassTab.Controls.Add(Me.GeneralUnclassifiedTab)
    Me.GeneralClassTab.Controls.Add(Me.GeneralClassifiedTab)
    Me.GeneralClassTab.Location = New System.Drawing.Point(40, 25)
    Me.GeneralClassTab.Name = "GeneralClassTab"
    Me.GeneralClassTab.SelectedIndex = 0
    Me.GeneralClassTab.Size = New System.Drawing.Size(633, 341)
    Me.GeneralClassTab.TabIndex = 0
    '
    'GeneralUnclassifiedTab
    '
    Me.GeneralUnclassifiedTab.Controls.Add(Me.grpGeneralUnclassAddress)
    Me.GeneralUnclassifiedTab.Controls.Add(Me.grpGeneralUnclassContact)
    Me.GeneralUnclassifiedTab.Location = New System.Drawing.Point(4, 22)
    Me.GeneralUnclassifiedTab.Name = "GeneralUnclassifiedTab"
    Me.GeneralUnclassifiedTab.Padding = New System.Windows.Forms.Padding(3)
    Me.GeneralUnclassifiedTab.Size = New System.Drawing.Size(625, 315)
    Me.GeneralUnclassifiedTab.TabIndex = 0
    Me.GeneralUnclassifiedTab.Text = "Unclassified"
    Me.GeneralUnclassifiedTab.UseVisualStyleBackColor = true
    '
    'grpGeneralUnclassAddress
    '
    Me.grpGeneralUnclassAddress.Controls.Add(Me.addrCtlKeyUnClassified)
    Me.grpGeneralUnclassAddress.Location = New System.Drawing.Point(7, 124)
    Me.grpGeneralUnclassAddress.Name = "grpGeneralUnclassAddress"
    Me.grpGeneralUnclassAddress.Size = New System.Drawing.Size(611, 149)
    Me.grpGeneralUnclassAddress.TabIndex = 1
    Me.grpGeneralUnclassAddress.TabStop = false
    Me.grpGeneralUnclassAddress.Text = "Address"
    '
    'addrCtlKeyUnClassified
    '
    Me.addrCtlKeyUnClassified.Address = Nothing
    Me.addrCtlKeyUnClassified.AddressKey = 0
    Me.addrCtlKeyUnClassified.Classified = false
    Me.addrCtlKeyUnClassified.Location = New System.Drawing.Point(9, 19)
    Me.addrCtlKeyUnClassified.Name = "addrCtlKeyUnClassified"
    Me.addrCtlKeyUnClassified.Size = New System.Drawing.Size(474, 117)
    Me.addrCtlKeyUnClassified.TabIndex = 0
    '
    'grpGeneralUnclassContact
    '
    Me.grpGeneralUnclassContact.Controls.Add(Me.conCtlKeyUnClassified)
    Me.grpGeneralUnclassContact.Location = New System.Drawing.Point(7, 5)
    Me.grpGeneralUnclassContact.Name = "grpGeneralUnclassContact"
    Me.grpGeneralUnclassContact.Size = New System.Drawing.Size(611, 109)
    Me.grpGeneralUnclassContact.TabIndex = 0
    Me.grpGeneralUnclassContact.TabStop = false
    Me.grpGeneralUnclassContact.Text = "Contact"
    '
    'conCtlKeyUnClassified
    '
    Me.conCtlKeyUnClassified.Contact = Nothing
    Me.conCtlKeyUnClassified.ContactKey = 0
    Me.conCtlKeyUnClassified.Location = New System.Drawing.Point(9, 19)
    Me.conCtlKeyUnClassified.Name = "conCtlKeyUnClassified"
    Me.conCtlKeyUnClassified.Size = New System.Drawing.Size(593, 81)
    Me.conCtlKeyUnClassified.TabIndex = 0
    '
    'GeneralClassifiedTab
    '
    Me.GeneralClassifiedTab.Controls.Add(Me.grpGeneralClassAddress)
    Me.GeneralClassifiedTab.Controls.Add(Me.grpGeneralClassContact)
    Me.GeneralClassifiedTab.Location = New System.Drawing.Point(4, 22)
    Me.GeneralClassifiedTab.Name = "GeneralClassifiedTab"
    Me.GeneralClassifiedTab.Padding = New System.Windows.Forms.Padding(3)
    Me.GeneralClassifiedTab.Size = New System.Drawing.Size(625, 315)
    Me.GeneralClassifiedTab.TabIndex = 1
    Me.GeneralClassifiedTab.Text = "Classified"
    Me.GeneralClassifiedTab.UseVisualStyleBackColor = true
    '
    'grpGeneralClassAddress
    '
    Me.grpGeneralClassAddress.Controls.Add(Me.addrCtlKeyClassified)
    Me.grpGeneralClassAddress.Location = New System.Drawing.Point(7, 124)
    Me.grpGeneralClassAddress.Name = "grpGeneralClassAddress"
    Me.grpGeneralClassAddress.Size = New System.Drawing.Size(611, 185)
    Me.grpGeneralClassAddress.TabIndex = 1
    Me.grpGeneralClassAddress.TabStop = false
    Me.grpGeneralClassAddress.Text = "Address"
    '
    'addrCtlKeyClassified
    '
    Me.addrCtlKeyClassified.Address = Nothing
    Me.addrCtlKeyClassified.AddressKey = 0
    Me.addrCtlKeyClassified.Classified = true
    Me.addrCtlKeyClassified.Location = New System.Drawing.Point(9, 19)
    Me.addrCtlKeyClassified.Name = "addrCtlKeyClassified"
    Me.addrCtlKeyClassified.Size = New System.Drawing.Size(474, 156)
    Me.addrCtlKeyClassified.TabIndex = 0
    '
    'grpGeneralClassContact
    '
    Me.grpGeneralClassContact.Controls.Add(Me.conCtlKeyClassified)
    Me.grpGeneralClassContact.Location = New System.Drawing.Point(7, 5)
    Me.grpGeneralClassContact.Name = "grpGeneralClassContact"
    Me.grpGeneralClassContact.Size = New System.Drawing.Size(611, 109)
    Me.grpGeneralClassContact.TabIndex = 0
    Me.grpGeneralClassContact.TabStop = false
    Me.grpGeneralClassContact.Text = "Contact"
    '
    'conCtlKeyClassified
    '
    Me.conCtlKeyClassified.Contact = Nothing
    Me.conCtlKeyClassified.ContactKey = 0
    Me.conCtlKeyClassified.Location = New System.Drawing.Point(9, 19)
    Me.conCtlKeyClassified.Name = "conCtlKeyClassified"
    Me.conCtlKeyClassified.Size = New System.Drawing.Size(593, 81)
    Me.conCtlKeyClassified.TabIndex = 0
    '
    'NMTransferDocTab
    '
    Me.NMTransferDocTab.Controls.Add(Me.NMXferDocClassTab)
    Me.NMTransferDocTab.Location = New System.Drawing.Point(4, 22)
    Me.NMTransferDocTab.Name = "NMTransferDocTab"
    Me.NMTransferDocTab.Padding = New System.Windows.Forms.Padding(3)
    Me.NMTransferDocTab.Size = New System.Drawing.Size(712, 391)
    Me.NMTransferDocTab.TabIndex = 1
    Me.NMTransferDocTab.Text = "NM Transfer Documents"
    Me.NMTransferDocTab.UseVisualStyleBackColor = true
    '
    'NMXferDocClassTab
    '
    Me.NMXferDocClassTab.Controls.Add(Me.NMUnclassifiedTab)
    Me.NMXferDocClassTab.Controls.Add(Me.NMClassifiedTab)
    Me.NMXferDocClassTab.Location = New System.Drawing.Point(40, 25)
    Me.NMXferDocClassTab.Name = "NMXferDocClassTab"
    Me.NMXferDocClassTab.SelectedIndex = 0
    Me.NMXferDocClassTab.Size = New System.Drawing.Size(633, 341)
    Me.NMXferDocClassTab.TabIndex = 0
    '
    'NMUnclassifiedTab
    '
    Me.NMUnclassifiedTab.Controls.Add(Me.grpNMUnclassAddress)
    Me.NMUnclassifiedTab.Controls.Add(Me.grpNMUnclassContact)
    Me.NMUnclassifiedTab.Location = New System.Drawing.Point(4, 22)
    Me.NMUnclassifiedTab.Name = "NMUnclassifiedTab"
    Me.NMUnclassifiedTab.Padding = New System.Windows.Forms.Padding(3)
    Me.NMUnclassifiedTab.Size = New System.Drawing.Size(625, 315)
    Me.NMUnclassifiedTab.TabIndex = 0
    Me.NMUnclassifiedTab.Text = "Unclassified"
    Me.NMUnclassifiedTab.UseVisualStyleBackColor = true
    '
    'grpNMUnclassAddress
    '
    Me.grpNMUnclassAddress.Controls.Add(Me.addrCtlUnClassifiedDoc)
    Me.grpNMUnclassAddress.Location = New System.Drawing.Point(7, 124)
    Me.grpNMUnclassAddress.Name = "grpNMUnclassAddress"
    Me.grpNMUnclassAddress.Size = New System.Drawing.Size(611, 149)
    Me.grpNMUnclassAddress.TabIndex = 1
    Me.grpNMUnclassAddress.TabStop = false
    Me.grpNMUnclassAddress.Text = "Address"
    '
    'addrCtlUnClassifiedDoc
    '
    Me.addrCtlUnClassifiedDoc.Address = Nothing
    Me.addrCtlUnClassifiedDoc.AddressKey = 0
    Me.addrCtlUnClassifiedDoc.Classified = false
    Me.addrCtlUnClassifiedDoc.Location = New System.Drawing.Point(9, 19)
    Me.addrCtlUnClassifiedDoc.Name = "addrCtlUnClassifiedDoc"
    Me.addrCtlUnClassifiedDoc.Size = New System.Drawing.Size(474, 117)
    Me.addrCtlUnClassifiedDoc.TabIndex = 4
    '
    'grpNMUnclassContact
    '
    Me.grpNMUnclassContact.Controls.Add(Me.conCtlUnClassifiedDoc)
    Me.grpNMUnclassContact.Location = New System.Drawing.Point(7, 5)
    Me.grpNMUnclassContact.Name = "grpNMUnclassContact"
    Me.grpNMUnclassContact.Size = New System.Drawing.Size(611, 109)
    Me.grpNMUnclassContact.TabIndex = 0
    Me.grpNMUnclassContact.TabStop = false
    Me.grpNMUnclassContact.Text = "Contact"
    '
    'conCtlUnClassifiedDoc
    '
    Me.conCtlUnClassifiedDoc.Contact = Nothing
    Me.conCtlUnClassifiedDoc.ContactKey = 0
    Me.conCtlUnClassifiedDoc.Location = New System.Drawing.Point(9, 19)
    Me.conCtlUnClassifiedDoc.Name = "conCtlUnClassifiedDoc"
    Me.conCtlUnClassifiedDoc.Size = New System.Drawing.Size(593, 81)
    Me.conCtlUnClassifiedDoc.TabIndex = 2
    '
    'NMClassifiedTab
    '
    Me.NMClassifiedTab.Controls.Add(Me.grpNMClassAddress)
    Me.NMClassifiedTab.Controls.Add(Me.grpNMClassContact)
    Me.NMClassifiedTab.Location = New System.Drawing.Point(4, 22)
    Me.NMClassifiedTab.Name = "NMClassifiedTab"
    Me.NMClassifiedTab.Padding = New System.Windows.Forms.Padding(3)
    Me.NMClassifiedTab.Size = New System.Drawing.Size(625, 315)
    Me.NMClassifiedTab.TabIndex = 1
    Me.NMClassifiedTab.Text = "Classified"
    Me.NMClassifiedTab.UseVisualStyleBackColor = true
    '
    'grpNMClassAddress
    '
    Me.grpNMClassAddress.Controls.Add(Me.addrCtlClassifiedDoc)
    Me.grpNMClassAddress.Location = New System.Drawing.Point(7, 124)
    Me.grpNMClassAddress.Name = "grpNMClassAddress"
    Me.grpNMClassAddress.Size = New System.Drawing.Size(611, 185)
    Me.grpNMClassAddress.TabIndex = 1
    Me.grpNMClassAddress.TabStop = false
    Me.grpNMClassAddress.Text = "Address"
    '
    'addrCtlClassifiedDoc
    '
    Me.addrCtlClassifiedDoc.Address = Nothing
    Me.addrCtlClassifiedDoc.AddressKey = 0
    Me.addrCtlClassifiedDoc.Classified = true
    Me.addrCtlClassifiedDoc.Location = New System.Drawing.Point(9, 19)
    Me.addrCtlClassifiedDoc.Name = "addrCtlClassifiedDoc"
    Me.addrCtlClassifiedDoc.Size = New System.Drawing.Size(474, 156)
    Me.addrCtlClassifiedDoc.TabIndex = 3
    '
    'grpNMClassContact
    '
    Me.grpNMClassContact.Controls.Add(Me.conCtlClassifiedDoc)
    Me.grpNMClassContact.Location = New System.Drawing.Point(7, 5)
    Me.grpNMClassContact.Name = "grpNMClassContact"
    Me.grpNMClassContact.Size = New System.Drawing.Size(611, 109)
    Me.grpNMClassContact.TabIndex = 0
    Me.grpNMClassContact.TabStop = false
    Me.grpNMClassContact.Text = "Contact"
    '
    'conCtlClassifiedDoc
    '
    Me.conCtlClassifiedDoc.Contact = Nothing
    Me.conCtlClassifiedDoc.ContactKey = 0
    Me.conCtlClassifiedDoc.Location = New System.Drawing.Point(9, 19)
    Me.conCtlClassifiedDoc.Name = "conCtlClassifiedDoc"
    Me.conCtlClassifiedDoc.Size = New System.Drawing.Size(593, 81)
    Me.conCtlClassifiedDoc.TabIndex = 1
    '
    'TransferVoucherTab
    '
    Me.TransferVoucherTab.Controls.Add(Me.XferVoucherClassTab)
    Me.TransferVoucherTab.Location = New System.Drawing.Point(4, 22)
    Me.TransferVoucherTab.Name = "TransferVoucherTab"
    Me.TransferVoucherTab.Padding = New System.Windows.Forms.Padding(3)
    Me.TransferVoucherTab.Size = New System.Drawing.Size(712, 391)
    Me.TransferVoucherTab.TabIndex = 2
    Me.TransferVoucherTab.Text = "Transfer Vouchers"
    Me.TransferVoucherTab.UseVisualStyleBackColor = true
    '
    'XferVoucherClassTab
    '
    Me.XferVoucherClassTab.Controls.Add(Me.XFerVoucherUnclassifiedTab)
    Me.XferVoucherClassTab.Controls.Add(Me.XFerVoucherClassifiedTab)
    Me.XferVoucherClassTab.Location = New System.Drawing.Point(40, 25)
    Me.XferVoucherClassTab.Name = "XferVoucherClassTab"
    Me.XferVoucherClassTab.SelectedIndex = 0
    Me.XferVoucherClassTab.Size = New System.Drawing.Size(633, 341)
    Me.XferVoucherClassTab.TabIndex = 0
    '
    'XFerVoucherUnclassifiedTab
    '
    Me.XFerVoucherUnclassifiedTab.Controls.Add(Me.grpXFerVoucherUnclassAddress)
    Me.XFerVoucherUnclassifiedTab.Controls.Add(Me.grpXFerVoucherUnclassContact)
    Me.XFerVoucherUnclassifiedTab.Location = New System.Drawing.Point(4, 22)
    Me.XFerVoucherUnclassifiedTab.Name = "XFerVoucherUnclassifiedTab"
    Me.XFerVoucherUnclassifiedTab.Padding = New System.Windows.Forms.Padding(3)
    Me.XFerVoucherUnclassifiedTab.Size = New System.Drawing.Size(625, 315)
    Me.XFerVoucherUnclassifiedTab.TabIndex = 0
    Me.XFerVoucherUnclassifiedTab.Text = "Unclassified"
    Me.XFerVoucherUnclassifiedTab.UseVisualStyleBackColor = true
    '
    'grpXFerVoucherUnclassAddress
    '
    Me.grpXFerVoucherUnclassAddress.Controls.Add(Me.addrCtlUnClassifiedVou)
    Me.grpXFerVoucherUnclassAddress.Location = New System.Drawing.Point(7, 124)
    Me.grpXFerVoucherUnclassAddress.Name = "grpXFerVoucherUnclassAddress"
    Me.grpXFerVoucherUnclassAddress.Size = New System.Drawing.Size(611, 149)
    Me.grpXFerVoucherUnclassAddress.TabIndex = 1
    Me.grpXFerVoucherUnclassAddress.TabStop = false
    Me.grpXFerVoucherUnclassAddress.Text = "Address"
    '
    'addrCtlUnClassifiedVou
    '
    Me.addrCtlUnClassifiedVou.Address = Nothing
    Me.addrCtlUnClassifiedVou.AddressKey = 0
    Me.addrCtlUnClassifiedVou.Classified = false
    Me.addrCtlUnClassifiedVou.Location = New System.Drawing.Point(9, 19)
    Me.addrCtlUnClassifiedVou.Name = "addrCtlUnClassifiedVou"
    Me.addrCtlUnClassifiedVou.Size = New System.Drawing.Size(474, 117)
    Me.addrCtlUnClassifiedVou.TabIndex = 10
    '
    'grpXFerVoucherUnclassContact
    '
    Me.grpXFerVoucherUnclassContact.Controls.Add(Me.conCtlUnClassifiedVou)
    Me.grpXFerVoucherUnclassContact.Location = New System.Drawing.Point(7, 5)
    Me.grpXFerVoucherUnclassContact.Name = "grpXFerVoucherUnclassContact"
    Me.grpXFerVoucherUnclassContact.Size = New System.Drawing.Size(611, 109)
    Me.grpXFerVoucherUnclassContact.TabIndex = 0
    Me.grpXFerVoucherUnclassContact.TabStop = false
    Me.grpXFerVoucherUnclassContact.Text = "Contact"
    '
    'conCtlUnClassifiedVou
    '
    Me.conCtlUnClassifiedVou.Contact = Nothing
    Me.conCtlUnClassifiedVou.ContactKey = 0
    Me.conCtlUnClassifiedVou.Location = New System.Drawing.Point(9, 19)
    Me.conCtlUnClassifiedVou.Name = "conCtlUnClassifiedVou"
    Me.conCtlUnClassifiedVou.Size = New System.Drawing.Size(593, 81)
    Me.conCtlUnClassifiedVou.TabIndex = 8
    '
    'XFerVoucherClassifiedTab
    '
    Me.XFerVoucherClassifiedTab.Controls.Add(Me.grpXFerVoucherClassAddress)
    Me.XFerVoucherClassifiedTab.Controls.Add(Me.grpXFerVoucherClassContact)
    Me.XFerVoucherClassifiedTab.Location = New System.Drawing.Point(4, 22)
    Me.XFerVoucherClassifiedTab.Name = "XFerVoucherClassifiedTab"
    Me.XFerVoucherClassifiedTab.Padding = New System.Windows.Forms.Padding(3)
    Me.XFerVoucherClassifiedTab.Size = New System.Drawing.Size(625, 315)
    Me.XFerVoucherClassifiedTab.TabIndex = 1
    Me.XFerVoucherClassifiedTab.Text = "Classified"
    Me.XFerVoucherClassifiedTab.UseVisualStyleBackColor = true
    '
    'grpXFerVoucherClassAddress
    '
    Me.grpXFerVoucherClassAddress.Controls.Add(Me.addrCtlClassifiedVou)
    Me.grpXFerVoucherClassAddress.Location = New System.Drawing.Point(7, 124)
    Me.grpXFerVoucherClassAddress.Name = "grpXFerVoucherClassAddress"
    Me.grpXFerVoucherClassAddress.Size = New System.Drawing.Size(611, 185)
    Me.grpXFerVoucherClassAddress.TabIndex = 1
    Me.grpXFerVoucherClassAddress.TabStop = false
    Me.grpXFerVoucherClassAddress.Text = "Address"
    '
    'addrCtlClassifiedVou
    '
    Me.addrCtlClassifiedVou.Address = Nothing
    Me.addrCtlClassifiedVou.AddressKey = 0
    Me.addrCtlClassifiedVou.Classified = true
    Me.addrCtlClassifiedVou.Location = New System.Drawing.Point(9, 19)
    Me.addrCtlClassifiedVou.Name = "addrCtlClassifiedVou"
    Me.addrCtlClassifiedVou.Size = New System.Drawing.Size(474, 156)
    Me.addrCtlClassifiedVou.TabIndex = 9
    '
    'grpXFerVoucherClassContact
    '
    Me.grpXFerVoucherClassContact.Controls.Add(Me.conCtlClassifiedVou)
    Me.grpXFerVoucherClassContact.Location = New System.Drawing.Point(7, 5)
    Me.grpXFerVoucherClassContact.Name = "grpXFerVoucherClassContact"
    Me.grpXFerVoucherClassContact.Size = New System.Drawing.Size(611, 109)
    Me.grpXFerVoucherClassContact.TabIndex = 0
    Me.grpXFerVoucherClassContact.TabStop = false
    Me.grpXFerVoucherClassContact.Text = "Contact"
    '
    'conCtlClassifiedVou
    '
    Me.conCtlClassifiedVou.Contact = Nothing
    Me.conCtlClassifiedVou.ContactKey = 0
    Me.conCtlClassifiedVou.Location = New System.Drawing.Point(9, 19)
    Me.conCtlClassifiedVou.Name = "conCtlClassifiedVou"
    Me.conCtlClassifiedVou.Size = New System.Drawing.Size(593, 81)
    Me.conCtlClassifiedVou.TabIndex = 1
    '
    'FinTab
    '
    Me.FinTab.Controls.Add(Me.lblMailInfo)
    Me.FinTab.Controls.Add(Me.txtMailingInformation)
    Me.FinTab.Controls.Add(Me.lblFinancialInfo)
    Me.FinTab.Controls.Add(Me.txtFinancialInfo)
    Me.FinTab.Location = New System.Drawing.Point(4, 22)
    Me.FinTab.Name = "FinTab"
    Me.FinTab.Padding = New System.Windows.Forms.Padding(3)
    Me.FinTab.Size = New System.Drawing.Size(712, 391)
    Me.FinTab.TabIndex = 3
    Me.FinTab.Text = "Additional Information"
    Me.FinTab.UseVisualStyleBackColor = true
    '
    'lblMailInfo
    '
    Me.lblMailInfo.AutoSize = true
    Me.lblMailInfo.Location = New System.Drawing.Point(13, 207)
    Me.lblMailInfo.Name = "lblMailInfo"
    Me.lblMailInfo.Size = New System.Drawing.Size(95, 13)
    Me.lblMailInfo.TabIndex = 2
    Me.lblMailInfo.Text = "Mailing Information"
    '
    'txtMailingInformation
    '
    Me.txtMailingInformation.Location = New System.Drawing.Point(13, 226)
    Me.txtMailingInformation.Multiline = true
    Me.txtMailingInformation.Name = "txtMailingInformation"
    Me.txtMailingInformation.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtMailingInformation.Size = New System.Drawing.Size(687, 144)
    Me.txtMailingInformation.TabIndex = 3
    '
    'lblFinancialInfo
    '
    Me.lblFinancialInfo.AutoSize = true
    Me.lblFinancialInfo.Location = New System.Drawing.Point(13, 12)
    Me.lblFinancialInfo.Name = "lblFinancialInfo"
    Me.lblFinancialInfo.Size = New System.Drawing.Size(104, 13)
    Me.lblFinancialInfo.TabIndex = 0
    Me.lblFinancialInfo.Text = "Financial Information"
    '
    'txtFinancialInfo
    '
    Me.txtFinancialInfo.Location = New System.Drawing.Point(13, 32)
    Me.txtFinancialInfo.Multiline = true
    Me.txtFinancialInfo.Name = "txtFinancialInfo"
    Me.txtFinancialInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtFinancialInfo.Size = New System.Drawing.Size(687, 144)
    Me.txtFinancialInfo.TabIndex = 1
    '
    'ShippingInfo
    '
    Me.ShippingInfo.Controls.Add(Me.ShippingTabs)
    Me.ShippingInfo.Location = New System.Drawing.Point(4, 22)
    Me.ShippingInfo.Name = "ShippingInfo"
    Me.ShippingInfo.Padding = New System.Windows.Forms.Padding(3)
    Me.ShippingInfo.Size = New System.Drawing.Size(780, 441)
    Me.ShippingInfo.TabIndex = 6
    Me.ShippingInfo.Text = "Shipping Information"
    Me.ShippingInfo.UseVisualStyleBackColor = true
    '
    'ShippingTabs
    '
    Me.ShippingTabs.Controls.Add(Me.ShipAddressTab)
    Me.ShippingTabs.Controls.Add(Me.ShipInfoTab)
    Me.ShippingTabs.Location = New System.Drawing.Point(29, 28)
    Me.ShippingTabs.Name = "ShippingTabs"
    Me.ShippingTabs.SelectedIndex = 0
    Me.ShippingTabs.Size = New System.Drawing.Size(722, 390)
    Me.ShippingTabs.TabIndex = 1
    '
    'ShipAddressTab
    '
    Me.ShipAddressTab.Controls.Add(Me.ShipClassTabs)
    Me.ShipAddressTab.Location = New System.Drawing.Point(4, 22)
    Me.ShipAddressTab.Name = "ShipAddressTab"
    Me.ShipAddressTab.Padding = New System.Windows.Forms.Padding(3)
    Me.ShipAddressTab.Size = New System.Drawing.Size(714, 364)
    Me.ShipAddressTab.TabIndex = 0
    Me.ShipAddressTab.Text = "Addresses"
    Me.ShipAddressTab.UseVisualStyleBackColor = true
    '
    'ShipClassTabs
    '
    Me.ShipClassTabs.Controls.Add(Me.ShipUnclassTab)
    Me.ShipClassTabs.Controls.Add(Me.ShipClassTab)
    Me.ShipClassTabs.Location = New System.Drawing.Point(41, 12)
    Me.ShipClassTabs.Name = "ShipClassTabs"
    Me.ShipClassTabs.SelectedIndex = 0
    Me.ShipClassTabs.Size = New System.Drawing.Size(633, 341)
    Me.ShipClassTabs.TabIndex = 0
    '
    'ShipUnclassTab
    '
    Me.ShipUnclassTab.Controls.Add(Me.grpShipUnclassAddress)
    Me.ShipUnclassTab.Controls.Add(Me.grpShipUnclassContact)
    Me.ShipUnclassTab.Location = New System.Drawing.Point(4, 22)
    Me.ShipUnclassTab.Name = "ShipUnclassTab"
    Me.ShipUnclassTab.Padding = New System.Windows.Forms.Padding(3)
    Me.ShipUnclassTab.Size = New System.Drawing.Size(625, 315)
    Me.ShipUnclassTab.TabIndex = 0
    Me.ShipUnclassTab.Text = "Unclassified"
    Me.ShipUnclassTab.UseVisualStyleBackColor = true
    '
    'grpShipUnclassAddress
    '
    Me.grpShipUnclassAddress.Controls.Add(Me.addrCtlUnClassifiedShip)
    Me.grpShipUnclassAddress.Location = New System.Drawing.Point(7, 124)
    Me.grpShipUnclassAddress.Name = "grpShipUnclassAddress"
    Me.grpShipUnclassAddress.Size = New System.Drawing.Size(611, 149)
    Me.grpShipUnclassAddress.TabIndex = 2
    Me.grpShipUnclassAddress.TabStop = false
    Me.grpShipUnclassAddress.Text = "Address"
    '
    'addrCtlUnClassifiedShip
    '
    Me.addrCtlUnClassifiedShip.Address = Nothing
    Me.addrCtlUnClassifiedShip.AddressKey = 0
    Me.addrCtlUnClassifiedShip.Classified = false
    Me.addrCtlUnClassifiedShip.Location = New System.Drawing.Point(9, 19)
    Me.addrCtlUnClassifiedShip.Name = "addrCtlUnClassifiedShip"
    Me.addrCtlUnClassifiedShip.Size = New System.Drawing.Size(474, 117)
    Me.addrCtlUnClassifiedShip.TabIndex = 4
    '
    'grpShipUnclassContact
    '
    Me.grpShipUnclassContact.Controls.Add(Me.conCtlUnClassifiedShip)
    Me.grpShipUnclassContact.Location = New System.Drawing.Point(7, 5)
    Me.grpShipUnclassContact.Name = "grpShipUnclassContact"
    Me.grpShipUnclassContact.Size = New System.Drawing.Size(611, 109)
    Me.grpShipUnclassContact.TabIndex = 1
    Me.grpShipUnclassContact.TabStop = false
    Me.grpShipUnclassContact.Text = "Contact"
    '
    'conCtlUnClassifiedShip
    '
    Me.conCtlUnClassifiedShip.Contact = Nothing
    Me.conCtlUnClassifiedShip.ContactKey = 0
    Me.conCtlUnClassifiedShip.Location = New System.Drawing.Point(9, 19)
    Me.conCtlUnClassifiedShip.Name = "conCtlUnClassifiedShip"
    Me.conCtlUnClassifiedShip.Size = New System.Drawing.Size(593, 81)
    Me.conCtlUnClassifiedShip.TabIndex = 2
    '
    'ShipClassTab
    '
    Me.ShipClassTab.Controls.Add(Me.grpShipClassAddress)
    Me.ShipClassTab.Controls.Add(Me.grpShipClassContact)
    Me.ShipClassTab.Location = New System.Drawing.Point(4, 22)
    Me.ShipClassTab.Name = "ShipClassTab"
    Me.ShipClassTab.Padding = New System.Windows.Forms.Padding(3)
    Me.ShipClassTab.Size = New System.Drawing.Size(625, 315)
    Me.ShipClassTab.TabIndex = 1
    Me.ShipClassTab.Text = "Classified"
    Me.ShipClassTab.UseVisualStyleBackColor = true
    '
    'grpShipClassAddress
    '
    Me.grpShipClassAddress.Controls.Add(Me.addrCtlClassifiedShip)
    Me.grpShipClassAddress.Location = New System.Drawing.Point(7, 124)
    Me.grpShipClassAddress.Name = "grpShipClassAddress"
    Me.grpShipClassAddress.Size = New System.Drawing.Size(611, 185)
    Me.grpShipClassAddress.TabIndex = 1
    Me.grpShipClassAddress.TabStop = false
    Me.grpShipClassAddress.Text = "Address"
    '
    'addrCtlClassifiedShip
    '
    Me.addrCtlClassifiedShip.Address = Nothing
    Me.addrCtlClassifiedShip.AddressKey = 0
    Me.addrCtlClassifiedShip.Classified = true
    Me.addrCtlClassifiedShip.Location = New System.Drawing.Point(9, 19)
    Me.addrCtlClassifiedShip.Name = "addrCtlClassifiedShip"
    Me.addrCtlClassifiedShip.Size = New System.Drawing.Size(474, 156)
    Me.addrCtlClassifiedShip.TabIndex = 3
    '
    'grpShipClassContact
    '
    Me.grpShipClassContact.Controls.Add(Me.conCtlClassifiedShip)
    Me.grpShipClassContact.Location = New System.Drawing.Point(7, 5)
    Me.grpShipClassContact.Name = "grpShipClassContact"
    Me.grpShipClassContact.Size = New System.Drawing.Size(611, 109)
    Me.grpShipClassContact.TabIndex = 0
    Me.grpShipClassContact.TabStop = false
    Me.grpShipClassContact.Text = "Contact"
    '
    'conCtlClassifiedShip
    '
    Me.conCtlClassifiedShip.Contact = Nothing
    Me.conCtlClassifiedShip.ContactKey = 0
    Me.conCtlClassifiedShip.Location = New System.Drawing.Point(9, 19)
    Me.conCtlClassifiedShip.Name = "conCtlClassifiedShip"
    Me.conCtlClassifiedShip.Size = New System.Drawing.Size(593, 81)
    Me.conCtlClassifiedShip.TabIndex = 1
    '
    'ShipInfoTab
    '
    Me.ShipInfoTab.Controls.Add(Me.txtShippingInfo)
    Me.ShipInfoTab.Controls.Add(Me.lblShippingInfo)
    Me.ShipInfoTab.Location = New System.Drawing.Point(4, 22)
    Me.ShipInfoTab.Name = "ShipInfoTab"
    Me.ShipInfoTab.Padding = New System.Windows.Forms.Padding(3)
    Me.ShipInfoTab.Size = New System.Drawing.Size(714, 364)
    Me.ShipInfoTab.TabIndex = 1
    Me.ShipInfoTab.Text = "Additional Information"
    Me.ShipInfoTab.UseVisualStyleBackColor = true
    '
    'txtShippingInfo
    '
    Me.txtShippingInfo.Location = New System.Drawing.Point(24, 45)
    Me.txtShippingInfo.Multiline = true
    Me.txtShippingInfo.Name = "txtShippingInfo"
    Me.txtShippingInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
    Me.txtShippingInfo.Size = New System.Drawing.Size(666, 294)
    Me.txtShippingInfo.TabIndex = 1
    '
    'lblShippingInfo
    '
    Me.lblShippingInfo.AutoSize = true
    Me.lblShippingInfo.Location = New System.Drawing.Point(24, 17)
    Me.lblShippingInfo.Name = "lblShippingInfo"
    Me.lblShippingInfo.Size = New System.Drawing.Size(103, 13)
    Me.lblShippingInfo.TabIndex = 0
    Me.lblShippingInfo.Text = "Shipping Information"
    '
    'ContractorDirectoryForm
    '
    Me.ClientSize = New System.Drawing.Size(804, 659)
    Me.Controls.Add(Me.InfoTab)
    Me.Name = "ContractorDirectoryForm"
    Me.Controls.SetChildIndex(Me.InfoTab, 0)
    Me.Controls.SetChildIndex(Me.cmdDelete, 0)
    Me.Controls.SetChildIndex(Me.cmdCopy, 0)
    Me.Controls.SetChildIndex(Me.cmdSaveValid, 0)
    Me.Controls.SetChildIndex(Me.cmdSave, 0)
    Me.Controls.SetChildIndex(Me.cmdValidate, 0)
    Me.Controls.SetChildIndex(Me.cmdRefresh, 0)
    Me.Controls.SetChildIndex(Me.cmdAdd, 0)
    Me.Controls.SetChildIndex(Me.cmdUnDelete, 0)
    Me.Controls.SetChildIndex(Me.cmdExit, 0)
    Me.Controls.SetChildIndex(Me.Grid, 0)
    Me.InfoTab.ResumeLayout(false)
    Me.FacInfo.ResumeLayout(false)
    Me.FacInfo.PerformLayout
    Me.ContactsInfo.ResumeLayout(false)
    Me.ContactTabs.ResumeLayout(false)
    Me.NMRepTab.ResumeLayout(false)
    Me.AltNMTab.ResumeLayout(false)
    Me.AltTabs.ResumeLayout(false)
    Me.Alt1Page.ResumeLayout(false)
    Me.Alt2Page.ResumeLayout(false)
    Me.Alt3Page.ResumeLayout(false)
    Me.Alt4Page.ResumeLayout(false)
    Me.NMFinTab.ResumeLayout(false)
    Me.AddContactInfoTab.ResumeLayout(false)
    Me.AddContactInfoTab.PerformLayout
    Me.MailInfo.ResumeLayout(false)
    Me.MailingTabs.ResumeLayout(false)
    Me.GeneralTab.ResumeLayout(false)
    Me.GeneralClassTab.ResumeLayout(false)
    Me.GeneralUnclassifiedTab.ResumeLayout(false)
    Me.grpGeneralUnclassAddress.ResumeLayout(false)
    Me.grpGeneralUnclassContact.ResumeLayout(false)
    Me.GeneralClassifiedTab.ResumeLayout(false)
    Me.grpGeneralClassAddress.ResumeLayout(false)
    Me.grpGeneralClassContact.ResumeLayout(false)
    Me.NMTransferDocTab.ResumeLayout(false)
    Me.NMXferDocClassTab.ResumeLayout(false)
    Me.NMUnclassifiedTab.ResumeLayout(false)
    Me.grpNMUnclassAddress.ResumeLayout(false)
    Me.grpNMUnclassContact.ResumeLayout(false)
    Me.NMClassifiedTab.ResumeLayout(false)
    Me.grpNMClassAddress.ResumeLayout(false)
    Me.grpNMClassContact.ResumeLayout(false)
    Me.TransferVoucherTab.ResumeLayout(false)
    Me.XferVoucherClassTab.ResumeLayout(false)
    Me.XFerVoucherUnclassifiedTab.ResumeLayout(false)
    Me.grpXFerVoucherUnclassAddress.ResumeLayout(false)
    Me.grpXFerVoucherUnclassContact.ResumeLayout(false)
    Me.XFerVoucherClassifiedTab.ResumeLayout(false)
    Me.grpXFerVoucherClassAddress.ResumeLayout(false)
    Me.grpXFerVoucherClassContact.ResumeLayout(false)
    Me.FinTab.ResumeLayout(false)
    Me.FinTab.PerformLayout
    Me.ShippingInfo.ResumeLayout(false)
    Me.ShippingTabs.ResumeLayout(false)
    Me.ShipAddressTab.ResumeLayout(false)
    Me.ShipClassTabs.ResumeLayout(false)
    Me.ShipUnclassTab.ResumeLayout(false)
    Me.grpShipUnclassAddress.ResumeLayout(false)
    Me.grpShipUnclassContact.ResumeLayout(false)
    Me.ShipClassTab.ResumeLayout(false)
    Me.grpShipClassAddress.ResumeLayout(false)
    Me.grpShipClassContact.ResumeLayout(false)
    Me.ShipInfoTab.ResumeLayout(false)
    Me.ShipInfoTab.PerformLayout
    Me.ResumeLayout(false)

  End Sub
End Class
