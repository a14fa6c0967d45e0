<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LicenseeDirectoryForm
    Inherits BaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.InfoTab = New System.Windows.Forms.TabControl()
        Me.ContactInfo = New System.Windows.Forms.TabPage()
        Me.fraAlternateTech = New System.Windows.Forms.GroupBox()
        Me.conCtlAlternateTech = New RalraLor.ContactControl()
        Me.fraPrimaryTech = New System.Windows.Forms.GroupBox()
        Me.conCtlPrimaryTech = New RalraLor.ContactControl()
        Me.fraBusinessContact = New System.Windows.Forms.GroupBox()
        Me.conCtlBusinessCon = New RalraLor.ContactControl()
        Me.AddressTab = New System.Windows.Forms.TabPage()
        Me.MailingInfoTab = New System.Windows.Forms.TabControl()
        Me.ContactAddr1Info = New System.Windows.Forms.TabPage()
        Me.grpAddress1 = New System.Windows.Forms.GroupBox()
        Me.lblAttention = New System.Windows.Forms.Label()
        Me.txtAttentionAddr1 = New System.Windows.Forms.TextBox()
        Me.addrCtlAddr1 = New RalraLor.AddressControl()
        Me.grpContact1 = New System.Windows.Forms.GroupBox()
        Me.conCtlCon1 = New RalraLor.ContactControl()
        Me.ContactAddr2Info = New System.Windows.Forms.TabPage()
        Me.grpAddress2 = New System.Windows.Forms.GroupBox()
        Me.txtAttentionAddr2 = New System.Windows.Forms.TextBox()
        Me.lblAttentionAddr2 = New System.Windows.Forms.Label()
        Me.addrCtlAddr2 = New RalraLor.AddressControl()
        Me.grpContact2 = New System.Windows.Forms.GroupBox()
        Me.conCtlCon2 = New RalraLor.ContactControl()
        Me.ContactAddr3Info = New System.Windows.Forms.TabPage()
        Me.grpAddress3 = New System.Windows.Forms.GroupBox()
        Me.txtAttentionAddr3 = New System.Windows.Forms.TextBox()
        Me.lblAttentionAddr3 = New System.Windows.Forms.Label()
        Me.addrCtlAddr3 = New RalraLor.AddressControl()
        Me.grpContact3 = New System.Windows.Forms.GroupBox()
        Me.conCtlCon3 = New RalraLor.ContactControl()
        Me.ShippingAddrInfo = New System.Windows.Forms.TabPage()
        Me.grpShippingAddr = New System.Windows.Forms.GroupBox()
        Me.txtAttentionShip = New System.Windows.Forms.TextBox()
        Me.lblAttentionShip = New System.Windows.Forms.Label()
        Me.addrCtlShippingAddr = New RalraLor.AddressControl()
        Me.grpShippingContact = New System.Windows.Forms.GroupBox()
        Me.conCtlShippingCon = New RalraLor.ContactControl()
        Me.lblReportRISName = New System.Windows.Forms.Label()
        Me.lblFacility = New System.Windows.Forms.Label()
        Me.lblReportRISName2 = New System.Windows.Forms.Label()
        Me.InfoTab.SuspendLayout()
        Me.ContactInfo.SuspendLayout()
        Me.fraAlternateTech.SuspendLayout()
        Me.fraPrimaryTech.SuspendLayout()
        Me.fraBusinessContact.SuspendLayout()
        Me.AddressTab.SuspendLayout()
        Me.MailingInfoTab.SuspendLayout()
        Me.ContactAddr1Info.SuspendLayout()
        Me.grpAddress1.SuspendLayout()
        Me.grpContact1.SuspendLayout()
        Me.ContactAddr2Info.SuspendLayout()
        Me.grpAddress2.SuspendLayout()
        Me.grpContact2.SuspendLayout()
        Me.ContactAddr3Info.SuspendLayout()
        Me.grpAddress3.SuspendLayout()
        Me.grpContact3.SuspendLayout()
        Me.ShippingAddrInfo.SuspendLayout()
        Me.grpShippingAddr.SuspendLayout()
        Me.grpShippingContact.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grid
        '
        Me.Grid.Location = New System.Drawing.Point(4, 0)
        Me.Grid.Size = New System.Drawing.Size(789, 138)
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(710, 565)
        Me.cmdExit.TabIndex = 13
        '
        'cmdUnDelete
        '
        Me.cmdUnDelete.Location = New System.Drawing.Point(182, 565)
        Me.cmdUnDelete.TabIndex = 7
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(94, 565)
        Me.cmdDelete.TabIndex = 6
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(270, 565)
        Me.cmdAdd.TabIndex = 8
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Location = New System.Drawing.Point(622, 565)
        Me.cmdRefresh.TabIndex = 12
        '
        'cmdValidate
        '
        Me.cmdValidate.Location = New System.Drawing.Point(358, 565)
        Me.cmdValidate.TabIndex = 9
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(446, 565)
        Me.cmdSave.TabIndex = 10
        '
        'cmdCopy
        '
        Me.cmdCopy.Location = New System.Drawing.Point(6, 565)
        Me.cmdCopy.TabIndex = 5
        '
        'cmdSaveValid
        '
        Me.cmdSaveValid.Location = New System.Drawing.Point(534, 565)
        Me.cmdSaveValid.TabIndex = 11
        '
        'InfoTab
        '
        Me.InfoTab.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InfoTab.Controls.Add(Me.ContactInfo)
        Me.InfoTab.Controls.Add(Me.AddressTab)
        Me.InfoTab.Location = New System.Drawing.Point(6, 175)
        Me.InfoTab.Name = "InfoTab"
        Me.InfoTab.SelectedIndex = 0
        Me.InfoTab.Size = New System.Drawing.Size(785, 380)
        Me.InfoTab.TabIndex = 4
        '
        'ContactInfo
        '
        Me.ContactInfo.Controls.Add(Me.fraAlternateTech)
        Me.ContactInfo.Controls.Add(Me.fraPrimaryTech)
        Me.ContactInfo.Controls.Add(Me.fraBusinessContact)
        Me.ContactInfo.Location = New System.Drawing.Point(4, 22)
        Me.ContactInfo.Name = "ContactInfo"
        Me.ContactInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.ContactInfo.Size = New System.Drawing.Size(777, 354)
        Me.ContactInfo.TabIndex = 0
        Me.ContactInfo.Text = "Contacts"
        Me.ContactInfo.UseVisualStyleBackColor = True
        '
        'fraAlternateTech
        '
        Me.fraAlternateTech.Controls.Add(Me.conCtlAlternateTech)
        Me.fraAlternateTech.Location = New System.Drawing.Point(8, 236)
        Me.fraAlternateTech.Name = "fraAlternateTech"
        Me.fraAlternateTech.Size = New System.Drawing.Size(606, 109)
        Me.fraAlternateTech.TabIndex = 2
        Me.fraAlternateTech.TabStop = False
        Me.fraAlternateTech.Text = "Alternate Technician"
        '
        'conCtlAlternateTech
        '
        Me.conCtlAlternateTech.Contact = Nothing
        Me.conCtlAlternateTech.ContactKey = 0
        Me.conCtlAlternateTech.Location = New System.Drawing.Point(6, 20)
        Me.conCtlAlternateTech.Name = "conCtlAlternateTech"
        Me.conCtlAlternateTech.Size = New System.Drawing.Size(593, 81)
        Me.conCtlAlternateTech.TabIndex = 0
        '
        'fraPrimaryTech
        '
        Me.fraPrimaryTech.Controls.Add(Me.conCtlPrimaryTech)
        Me.fraPrimaryTech.Location = New System.Drawing.Point(8, 121)
        Me.fraPrimaryTech.Name = "fraPrimaryTech"
        Me.fraPrimaryTech.Size = New System.Drawing.Size(606, 109)
        Me.fraPrimaryTech.TabIndex = 1
        Me.fraPrimaryTech.TabStop = False
        Me.fraPrimaryTech.Text = "Primary Technician"
        '
        'conCtlPrimaryTech
        '
        Me.conCtlPrimaryTech.Contact = Nothing
        Me.conCtlPrimaryTech.ContactKey = 0
        Me.conCtlPrimaryTech.Location = New System.Drawing.Point(6, 20)
        Me.conCtlPrimaryTech.Name = "conCtlPrimaryTech"
        Me.conCtlPrimaryTech.Size = New System.Drawing.Size(593, 81)
        Me.conCtlPrimaryTech.TabIndex = 0
        '
        'fraBusinessContact
        '
        Me.fraBusinessContact.Controls.Add(Me.conCtlBusinessCon)
        Me.fraBusinessContact.Location = New System.Drawing.Point(8, 6)
        Me.fraBusinessContact.Name = "fraBusinessContact"
        Me.fraBusinessContact.Size = New System.Drawing.Size(606, 109)
        Me.fraBusinessContact.TabIndex = 0
        Me.fraBusinessContact.TabStop = False
        Me.fraBusinessContact.Text = "Business Contact"
        '
        'conCtlBusinessCon
        '
        Me.conCtlBusinessCon.Contact = Nothing
        Me.conCtlBusinessCon.ContactKey = 0
        Me.conCtlBusinessCon.Location = New System.Drawing.Point(6, 20)
        Me.conCtlBusinessCon.Name = "conCtlBusinessCon"
        Me.conCtlBusinessCon.Size = New System.Drawing.Size(593, 81)
        Me.conCtlBusinessCon.TabIndex = 0
        '
        'AddressTab
        '
        Me.AddressTab.Controls.Add(Me.MailingInfoTab)
        Me.AddressTab.Location = New System.Drawing.Point(4, 22)
        Me.AddressTab.Name = "AddressTab"
        Me.AddressTab.Padding = New System.Windows.Forms.Padding(3)
        Me.AddressTab.Size = New System.Drawing.Size(777, 354)
        Me.AddressTab.TabIndex = 2
        Me.AddressTab.Text = "Addresses"
        Me.AddressTab.UseVisualStyleBackColor = True
        '
        'MailingInfoTab
        '
        Me.MailingInfoTab.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MailingInfoTab.Controls.Add(Me.ContactAddr1Info)
        Me.MailingInfoTab.Controls.Add(Me.ContactAddr2Info)
        Me.MailingInfoTab.Controls.Add(Me.ContactAddr3Info)
        Me.MailingInfoTab.Controls.Add(Me.ShippingAddrInfo)
        Me.MailingInfoTab.Location = New System.Drawing.Point(6, 16)
        Me.MailingInfoTab.Name = "MailingInfoTab"
        Me.MailingInfoTab.SelectedIndex = 0
        Me.MailingInfoTab.Size = New System.Drawing.Size(765, 331)
        Me.MailingInfoTab.TabIndex = 0
        '
        'ContactAddr1Info
        '
        Me.ContactAddr1Info.Controls.Add(Me.grpAddress1)
        Me.ContactAddr1Info.Controls.Add(Me.grpContact1)
        Me.ContactAddr1Info.Location = New System.Drawing.Point(4, 22)
        Me.ContactAddr1Info.Name = "ContactAddr1Info"
        Me.ContactAddr1Info.Padding = New System.Windows.Forms.Padding(3)
        Me.ContactAddr1Info.Size = New System.Drawing.Size(757, 305)
        Me.ContactAddr1Info.TabIndex = 0
        Me.ContactAddr1Info.Text = "Mailing Address 1"
        Me.ContactAddr1Info.UseVisualStyleBackColor = True
        '
        'grpAddress1
        '
        Me.grpAddress1.Controls.Add(Me.lblAttention)
        Me.grpAddress1.Controls.Add(Me.txtAttentionAddr1)
        Me.grpAddress1.Controls.Add(Me.addrCtlAddr1)
        Me.grpAddress1.Location = New System.Drawing.Point(7, 119)
        Me.grpAddress1.Name = "grpAddress1"
        Me.grpAddress1.Size = New System.Drawing.Size(744, 178)
        Me.grpAddress1.TabIndex = 1
        Me.grpAddress1.TabStop = False
        Me.grpAddress1.Text = "Address"
        '
        'lblAttention
        '
        Me.lblAttention.AutoSize = True
        Me.lblAttention.Location = New System.Drawing.Point(53, 148)
        Me.lblAttention.Name = "lblAttention"
        Me.lblAttention.Size = New System.Drawing.Size(52, 13)
        Me.lblAttention.TabIndex = 1
        Me.lblAttention.Text = "Attention:"
        '
        'txtAttentionAddr1
        '
        Me.txtAttentionAddr1.Location = New System.Drawing.Point(111, 144)
        Me.txtAttentionAddr1.Name = "txtAttentionAddr1"
        Me.txtAttentionAddr1.Size = New System.Drawing.Size(352, 20)
        Me.txtAttentionAddr1.TabIndex = 2
        '
        'addrCtlAddr1
        '
        Me.addrCtlAddr1.Address = Nothing
        Me.addrCtlAddr1.AddressKey = 0
        Me.addrCtlAddr1.Classified = False
        Me.addrCtlAddr1.Location = New System.Drawing.Point(6, 18)
        Me.addrCtlAddr1.Name = "addrCtlAddr1"
        Me.addrCtlAddr1.Size = New System.Drawing.Size(472, 117)
        Me.addrCtlAddr1.TabIndex = 0
        '
        'grpContact1
        '
        Me.grpContact1.Controls.Add(Me.conCtlCon1)
        Me.grpContact1.Location = New System.Drawing.Point(7, 6)
        Me.grpContact1.Name = "grpContact1"
        Me.grpContact1.Size = New System.Drawing.Size(744, 109)
        Me.grpContact1.TabIndex = 0
        Me.grpContact1.TabStop = False
        Me.grpContact1.Text = "Contact"
        '
        'conCtlCon1
        '
        Me.conCtlCon1.Contact = Nothing
        Me.conCtlCon1.ContactKey = 0
        Me.conCtlCon1.Location = New System.Drawing.Point(7, 14)
        Me.conCtlCon1.Name = "conCtlCon1"
        Me.conCtlCon1.Size = New System.Drawing.Size(593, 81)
        Me.conCtlCon1.TabIndex = 0
        '
        'ContactAddr2Info
        '
        Me.ContactAddr2Info.Controls.Add(Me.grpAddress2)
        Me.ContactAddr2Info.Controls.Add(Me.grpContact2)
        Me.ContactAddr2Info.Location = New System.Drawing.Point(4, 22)
        Me.ContactAddr2Info.Name = "ContactAddr2Info"
        Me.ContactAddr2Info.Padding = New System.Windows.Forms.Padding(3)
        Me.ContactAddr2Info.Size = New System.Drawing.Size(757, 305)
        Me.ContactAddr2Info.TabIndex = 1
        Me.ContactAddr2Info.Text = "Mailing Address 2"
        Me.ContactAddr2Info.UseVisualStyleBackColor = True
        '
        'grpAddress2
        '
        Me.grpAddress2.Controls.Add(Me.txtAttentionAddr2)
        Me.grpAddress2.Controls.Add(Me.lblAttentionAddr2)
        Me.grpAddress2.Controls.Add(Me.addrCtlAddr2)
        Me.grpAddress2.Location = New System.Drawing.Point(7, 119)
        Me.grpAddress2.Name = "grpAddress2"
        Me.grpAddress2.Size = New System.Drawing.Size(744, 178)
        Me.grpAddress2.TabIndex = 1
        Me.grpAddress2.TabStop = False
        Me.grpAddress2.Text = "Address"
        '
        'txtAttentionAddr2
        '
        Me.txtAttentionAddr2.Location = New System.Drawing.Point(111, 144)
        Me.txtAttentionAddr2.Name = "txtAttentionAddr2"
        Me.txtAttentionAddr2.Size = New System.Drawing.Size(352, 20)
        Me.txtAttentionAddr2.TabIndex = 2
        '
        'lblAttentionAddr2
        '
        Me.lblAttentionAddr2.AutoSize = True
        Me.lblAttentionAddr2.Location = New System.Drawing.Point(53, 148)
        Me.lblAttentionAddr2.Name = "lblAttentionAddr2"
        Me.lblAttentionAddr2.Size = New System.Drawing.Size(52, 13)
        Me.lblAttentionAddr2.TabIndex = 1
        Me.lblAttentionAddr2.Text = "Attention:"
        '
        'addrCtlAddr2
        '
        Me.addrCtlAddr2.Address = Nothing
        Me.addrCtlAddr2.AddressKey = 0
        Me.addrCtlAddr2.Classified = False
        Me.addrCtlAddr2.Location = New System.Drawing.Point(6, 18)
        Me.addrCtlAddr2.Name = "addrCtlAddr2"
        Me.addrCtlAddr2.Size = New System.Drawing.Size(472, 117)
        Me.addrCtlAddr2.TabIndex = 0
        '
        'grpContact2
        '
        Me.grpContact2.Controls.Add(Me.conCtlCon2)
        Me.grpContact2.Location = New System.Drawing.Point(7, 6)
        Me.grpContact2.Name = "grpContact2"
        Me.grpContact2.Size = New System.Drawing.Size(744, 109)
        Me.grpContact2.TabIndex = 0
        Me.grpContact2.TabStop = False
        Me.grpContact2.Text = "Contact"
        '
        'conCtlCon2
        '
        Me.conCtlCon2.Contact = Nothing
        Me.conCtlCon2.ContactKey = 0
        Me.conCtlCon2.Location = New System.Drawing.Point(7, 15)
        Me.conCtlCon2.Name = "conCtlCon2"
        Me.conCtlCon2.Size = New System.Drawing.Size(593, 81)
        Me.conCtlCon2.TabIndex = 0
        '
        'ContactAddr3Info
        '
        Me.ContactAddr3Info.Controls.Add(Me.grpAddress3)
        Me.ContactAddr3Info.Controls.Add(Me.grpContact3)
        Me.ContactAddr3Info.Location = New System.Drawing.Point(4, 22)
        Me.ContactAddr3Info.Name = "ContactAddr3Info"
        Me.ContactAddr3Info.Padding = New System.Windows.Forms.Padding(3)
        Me.ContactAddr3Info.Size = New System.Drawing.Size(757, 305)
        Me.ContactAddr3Info.TabIndex = 2
        Me.ContactAddr3Info.Text = "Mailing Address 3"
        Me.ContactAddr3Info.UseVisualStyleBackColor = True
        '
        'grpAddress3
        '
        Me.grpAddress3.Controls.Add(Me.txtAttentionAddr3)
        Me.grpAddress3.Controls.Add(Me.lblAttentionAddr3)
        Me.grpAddress3.Controls.Add(Me.addrCtlAddr3)
        Me.grpAddress3.Location = New System.Drawing.Point(7, 119)
        Me.grpAddress3.Name = "grpAddress3"
        Me.grpAddress3.Size = New System.Drawing.Size(744, 178)
        Me.grpAddress3.TabIndex = 1
        Me.grpAddress3.TabStop = False
        Me.grpAddress3.Text = "Address"
        '
        'txtAttentionAddr3
        '
        Me.txtAttentionAddr3.Location = New System.Drawing.Point(111, 144)
        Me.txtAttentionAddr3.Name = "txtAttentionAddr3"
        Me.txtAttentionAddr3.Size = New System.Drawing.Size(352, 20)
        Me.txtAttentionAddr3.TabIndex = 2
        '
        'lblAttentionAddr3
        '
        Me.lblAttentionAddr3.AutoSize = True
        Me.lblAttentionAddr3.Location = New System.Drawing.Point(53, 148)
        Me.lblAttentionAddr3.Name = "lblAttentionAddr3"
        Me.lblAttentionAddr3.Size = New System.Drawing.Size(52, 13)
        Me.lblAttentionAddr3.TabIndex = 1
        Me.lblAttentionAddr3.Text = "Attention:"
        '
        'addrCtlAddr3
        '
        Me.addrCtlAddr3.Address = Nothing
        Me.addrCtlAddr3.AddressKey = 0
        Me.addrCtlAddr3.Classified = False
        Me.addrCtlAddr3.Location = New System.Drawing.Point(6, 18)
        Me.addrCtlAddr3.Name = "addrCtlAddr3"
        Me.addrCtlAddr3.Size = New System.Drawing.Size(472, 117)
        Me.addrCtlAddr3.TabIndex = 0
        '
        'grpContact3
        '
        Me.grpContact3.Controls.Add(Me.conCtlCon3)
        Me.grpContact3.Location = New System.Drawing.Point(7, 6)
        Me.grpContact3.Name = "grpContact3"
        Me.grpContact3.Size = New System.Drawing.Size(744, 109)
        Me.grpContact3.TabIndex = 0
        Me.grpContact3.TabStop = False
        Me.grpContact3.Text = "Contact"
        '
        'conCtlCon3
        '
        Me.conCtlCon3.Contact = Nothing
        Me.conCtlCon3.ContactKey = 0
        Me.conCtlCon3.Location = New System.Drawing.Point(7, 15)
        Me.conCtlCon3.Name = "conCtlCon3"
        Me.conCtlCon3.Size = New System.Drawing.Size(593, 81)
        Me.conCtlCon3.TabIndex = 0
        '
        'ShippingAddrInfo
        '
        Me.ShippingAddrInfo.Controls.Add(Me.grpShippingAddr)
        Me.ShippingAddrInfo.Controls.Add(Me.grpShippingContact)
        Me.ShippingAddrInfo.Location = New System.Drawing.Point(4, 22)
        Me.ShippingAddrInfo.Name = "ShippingAddrInfo"
        Me.ShippingAddrInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.ShippingAddrInfo.Size = New System.Drawing.Size(757, 305)
        Me.ShippingAddrInfo.TabIndex = 3
        Me.ShippingAddrInfo.Text = "Shipping Address"
        Me.ShippingAddrInfo.UseVisualStyleBackColor = True
        '
        'grpShippingAddr
        '
        Me.grpShippingAddr.Controls.Add(Me.txtAttentionShip)
        Me.grpShippingAddr.Controls.Add(Me.lblAttentionShip)
        Me.grpShippingAddr.Controls.Add(Me.addrCtlShippingAddr)
        Me.grpShippingAddr.Location = New System.Drawing.Point(7, 119)
        Me.grpShippingAddr.Name = "grpShippingAddr"
        Me.grpShippingAddr.Size = New System.Drawing.Size(744, 178)
        Me.grpShippingAddr.TabIndex = 1
        Me.grpShippingAddr.TabStop = False
        Me.grpShippingAddr.Text = "Address"
        '
        'txtAttentionShip
        '
        Me.txtAttentionShip.Location = New System.Drawing.Point(111, 144)
        Me.txtAttentionShip.Name = "txtAttentionShip"
        Me.txtAttentionShip.Size = New System.Drawing.Size(352, 20)
        Me.txtAttentionShip.TabIndex = 2
        '
        'lblAttentionShip
        '
        Me.lblAttentionShip.AutoSize = True
        Me.lblAttentionShip.Location = New System.Drawing.Point(53, 148)
        Me.lblAttentionShip.Name = "lblAttentionShip"
        Me.lblAttentionShip.Size = New System.Drawing.Size(52, 13)
        Me.lblAttentionShip.TabIndex = 1
        Me.lblAttentionShip.Text = "Attention:"
        '
        'addrCtlShippingAddr
        '
        Me.addrCtlShippingAddr.Address = Nothing
        Me.addrCtlShippingAddr.AddressKey = 0
        Me.addrCtlShippingAddr.Classified = False
        Me.addrCtlShippingAddr.Location = New System.Drawing.Point(6, 18)
        Me.addrCtlShippingAddr.Name = "addrCtlShippingAddr"
        Me.addrCtlShippingAddr.Size = New System.Drawing.Size(472, 117)
        Me.addrCtlShippingAddr.TabIndex = 0
        '
        'grpShippingContact
        '
        Me.grpShippingContact.Controls.Add(Me.conCtlShippingCon)
        Me.grpShippingContact.Location = New System.Drawing.Point(7, 6)
        Me.grpShippingContact.Name = "grpShippingContact"
        Me.grpShippingContact.Size = New System.Drawing.Size(744, 109)
        Me.grpShippingContact.TabIndex = 0
        Me.grpShippingContact.TabStop = False
        Me.grpShippingContact.Text = "Contact"
        '
        'conCtlShippingCon
        '
        Me.conCtlShippingCon.Contact = Nothing
        Me.conCtlShippingCon.ContactKey = 0
        Me.conCtlShippingCon.Location = New System.Drawing.Point(7, 15)
        Me.conCtlShippingCon.Name = "conCtlShippingCon"
        Me.conCtlShippingCon.Size = New System.Drawing.Size(593, 81)
        Me.conCtlShippingCon.TabIndex = 0
        '
        'lblReportRISName
        '
        Me.lblReportRISName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblReportRISName.AutoSize = True
        Me.lblReportRISName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportRISName.Location = New System.Drawing.Point(55, 143)
        Me.lblReportRISName.Name = "lblReportRISName"
        Me.lblReportRISName.Size = New System.Drawing.Size(98, 13)
        Me.lblReportRISName.TabIndex = 2
        Me.lblReportRISName.Text = "ReportRISName"
        '
        'lblFacility
        '
        Me.lblFacility.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFacility.AutoSize = True
        Me.lblFacility.Location = New System.Drawing.Point(7, 143)
        Me.lblFacility.Name = "lblFacility"
        Me.lblFacility.Size = New System.Drawing.Size(42, 13)
        Me.lblFacility.TabIndex = 1
        Me.lblFacility.Text = "Facility:"
        '
        'lblReportRISName2
        '
        Me.lblReportRISName2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblReportRISName2.AutoSize = True
        Me.lblReportRISName2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReportRISName2.Location = New System.Drawing.Point(55, 158)
        Me.lblReportRISName2.Name = "lblReportRISName2"
        Me.lblReportRISName2.Size = New System.Drawing.Size(105, 13)
        Me.lblReportRISName2.TabIndex = 3
        Me.lblReportRISName2.Text = "ReportRISName2"
        '
        'LicenseeDirectoryForm
        '
        Me.ClientSize = New System.Drawing.Size(797, 597)
        Me.Controls.Add(Me.InfoTab)
        Me.Controls.Add(Me.lblFacility)
        Me.Controls.Add(Me.lblReportRISName2)
        Me.Controls.Add(Me.lblReportRISName)
        Me.Name = "LicenseeDirectoryForm"
        Me.Controls.SetChildIndex(Me.lblReportRISName, 0)
        Me.Controls.SetChildIndex(Me.lblReportRISName2, 0)
        Me.Controls.SetChildIndex(Me.lblFacility, 0)
        Me.Controls.SetChildIndex(Me.cmdCopy, 0)
        Me.Controls.SetChildIndex(Me.Grid, 0)
        Me.Controls.SetChildIndex(Me.InfoTab, 0)
        Me.Controls.SetChildIndex(Me.cmdSaveValid, 0)
        Me.Controls.SetChildIndex(Me.cmdSave, 0)
        Me.Controls.SetChildIndex(Me.cmdValidate, 0)
        Me.Controls.SetChildIndex(Me.cmdRefresh, 0)
        Me.Controls.SetChildIndex(Me.cmdAdd, 0)
        Me.Controls.SetChildIndex(Me.cmdDelete, 0)
        Me.Controls.SetChildIndex(Me.cmdUnDelete, 0)
        Me.Controls.SetChildIndex(Me.cmdExit, 0)
        Me.InfoTab.ResumeLayout(False)
        Me.ContactInfo.ResumeLayout(False)
        Me.fraAlternateTech.ResumeLayout(False)
        Me.fraPrimaryTech.ResumeLayout(False)
        Me.fraBusinessContact.ResumeLayout(False)
        Me.AddressTab.ResumeLayout(False)
        Me.MailingInfoTab.ResumeLayout(False)
        Me.ContactAddr1Info.ResumeLayout(False)
        Me.grpAddress1.ResumeLayout(False)
        Me.grpAddress1.PerformLayout()
        Me.grpContact1.ResumeLayout(False)
        Me.ContactAddr2Info.ResumeLayout(False)
        Me.grpAddress2.ResumeLayout(False)
        Me.grpAddress2.PerformLayout()
        Me.grpContact2.ResumeLayout(False)
        Me.ContactAddr3Info.ResumeLayout(False)
        Me.grpAddress3.ResumeLayout(False)
        Me.grpAddress3.PerformLayout()
        Me.grpContact3.ResumeLayout(False)
        Me.ShippingAddrInfo.ResumeLayout(False)
        Me.grpShippingAddr.ResumeLayout(False)
        Me.grpShippingAddr.PerformLayout()
        Me.grpShippingContact.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents InfoTab As System.Windows.Forms.TabControl
    Friend WithEvents ContactInfo As System.Windows.Forms.TabPage
    Friend WithEvents fraBusinessContact As System.Windows.Forms.GroupBox
    Friend WithEvents conCtlBusinessCon As RalraLor.ContactControl
    Friend WithEvents fraPrimaryTech As System.Windows.Forms.GroupBox
    Friend WithEvents conCtlPrimaryTech As RalraLor.ContactControl
    Friend WithEvents fraAlternateTech As System.Windows.Forms.GroupBox
    Friend WithEvents conCtlAlternateTech As RalraLor.ContactControl
    Friend WithEvents lblReportRISName As System.Windows.Forms.Label
    Friend WithEvents lblFacility As System.Windows.Forms.Label
    Friend WithEvents lblReportRISName2 As System.Windows.Forms.Label
    Friend WithEvents AddressTab As System.Windows.Forms.TabPage
    Friend WithEvents MailingInfoTab As System.Windows.Forms.TabControl
    Friend WithEvents ContactAddr1Info As System.Windows.Forms.TabPage
    Friend WithEvents grpAddress1 As System.Windows.Forms.GroupBox
    Friend WithEvents grpContact1 As System.Windows.Forms.GroupBox
    Friend WithEvents addrCtlAddr1 As RalraLor.AddressControl
    Friend WithEvents conCtlCon1 As RalraLor.ContactControl
    Friend WithEvents ContactAddr2Info As System.Windows.Forms.TabPage
    Friend WithEvents grpAddress2 As System.Windows.Forms.GroupBox
    Friend WithEvents addrCtlAddr2 As RalraLor.AddressControl
    Friend WithEvents grpContact2 As System.Windows.Forms.GroupBox
    Friend WithEvents conCtlCon2 As RalraLor.ContactControl
    Friend WithEvents addrCtlShippingAddr As RalraLor.AddressControl
    Friend WithEvents ContactAddr3Info As System.Windows.Forms.TabPage
    Friend WithEvents grpAddress3 As System.Windows.Forms.GroupBox
    Friend WithEvents addrCtlAddr3 As RalraLor.AddressControl
    Friend WithEvents grpContact3 As System.Windows.Forms.GroupBox
    Friend WithEvents conCtlCon3 As RalraLor.ContactControl
    Friend WithEvents ShippingAddrInfo As System.Windows.Forms.TabPage
    Friend WithEvents grpShippingContact As System.Windows.Forms.GroupBox
    Friend WithEvents conCtlShippingCon As RalraLor.ContactControl
    Friend WithEvents grpShippingAddr As System.Windows.Forms.GroupBox
    Friend WithEvents txtAttentionAddr1 As System.Windows.Forms.TextBox
    Friend WithEvents lblAttention As System.Windows.Forms.Label
    Friend WithEvents txtAttentionAddr2 As System.Windows.Forms.TextBox
    Friend WithEvents lblAttentionAddr2 As System.Windows.Forms.Label
    Friend WithEvents txtAttentionAddr3 As System.Windows.Forms.TextBox
    Friend WithEvents lblAttentionAddr3 As System.Windows.Forms.Label
    Friend WithEvents txtAttentionShip As System.Windows.Forms.TextBox
    Friend WithEvents lblAttentionShip As System.Windows.Forms.Label
End Class
