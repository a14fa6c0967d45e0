' Declares the controls of a contractor directory form that inherits BaseForm. These include
' paired address and contact controls from RalraLor, grouped under unclassified and classified tab
' pages for documents, transfer vouchers and shipping, plus four alternate contact pages and text
' boxes for mailing, financial, shipping and cost details. Each control is a Friend WithEvents
' field, so event handlers in the class can bind to it through Handles clauses, and assigning a
' new control to a field moves those handlers to it. A region at the end holds private collections
' and single objects for address, contact, ReportRIS and RIS data.
Imports RalraLor

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ContractorDirectoryForm
    Inherits BaseForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Address and contact controls come in pairs named by suffix: Doc, Vou and Ship, each with an
    ''' UnClassified and a Classified variant, which makes six AddressControl and ContactControl
    ''' pairs in all.
    ''' </summary>
    Friend WithEvents addrCtlUnClassifiedDoc As RalraLor.AddressControl
    Friend WithEvents conCtlUnClassifiedDoc As RalraLor.ContactControl
    Friend WithEvents grpNMClassAddress As System.Windows.Forms.GroupBox
    Friend WithEvents grpNMClassContact As System.Windows.Forms.GroupBox
    Friend WithEvents addrCtlClassifiedDoc As RalraLor.AddressControl
    Friend WithEvents conCtlClassifiedDoc As RalraLor.ContactControl
    Friend WithEvents TransferVoucherTab As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Despite its Tab-style name, this field is declared as a TabControl, while the fields around
    ''' it are TabPage or GroupBox.
    ''' </summary>
    Friend WithEvents XferVoucherClassTab As System.Windows.Forms.TabControl
    Friend WithEvents XFerVoucherUnclassifiedTab As System.Windows.Forms.TabPage
    Friend WithEvents grpXFerVoucherUnclassContact As System.Windows.Forms.GroupBox
    Friend WithEvents XFerVoucherClassifiedTab As System.Windows.Forms.TabPage
    Friend WithEvents grpXFerVoucherUnclassAddress As System.Windows.Forms.GroupBox
    Friend WithEvents addrCtlUnClassifiedVou As RalraLor.AddressControl
    Friend WithEvents conCtlUnClassifiedVou As RalraLor.ContactControl
    Friend WithEvents grpXFerVoucherClassAddress As System.Windows.Forms.GroupBox
    Friend WithEvents grpXFerVoucherClassContact As System.Windows.Forms.GroupBox
    Friend WithEvents conCtlClassifiedVou As RalraLor.ContactControl
    Friend WithEvents addrCtlClassifiedVou As RalraLor.AddressControl
    Friend WithEvents ShippingInfo As System.Windows.Forms.TabPage
    Friend WithEvents ShipClassTabs As System.Windows.Forms.TabControl
    Friend WithEvents ShipUnclassTab As System.Windows.Forms.TabPage
    Friend WithEvents ShipClassTab As System.Windows.Forms.TabPage
    Friend WithEvents grpShipUnclassAddress As System.Windows.Forms.GroupBox
    Friend WithEvents addrCtlUnClassifiedShip As RalraLor.AddressControl
    Friend WithEvents grpShipUnclassContact As System.Windows.Forms.GroupBox
    Friend WithEvents conCtlUnClassifiedShip As RalraLor.ContactControl
    Friend WithEvents grpShipClassContact As System.Windows.Forms.GroupBox
    Friend WithEvents grpShipClassAddress As System.Windows.Forms.GroupBox
    Friend WithEvents conCtlClassifiedShip As RalraLor.ContactControl
    Friend WithEvents addrCtlClassifiedShip As RalraLor.AddressControl
    Friend WithEvents AltNMTab As System.Windows.Forms.TabPage
    Friend WithEvents AltTabs As System.Windows.Forms.TabControl
    Friend WithEvents Alt1Page As System.Windows.Forms.TabPage
    Friend WithEvents Alt2Page As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The alternate pages carry ContactControls only, one for each of the four Alt pages, with no
    ''' matching AddressControl.
    ''' </summary>
    Friend WithEvents conCtlKeyAlternate1 As RalraLor.ContactControl
    Friend WithEvents conCtlKeyAlternate2 As RalraLor.ContactControl
    Friend WithEvents Alt3Page As System.Windows.Forms.TabPage
    Friend WithEvents conCtlKeyAlternate3 As RalraLor.ContactControl
    Friend WithEvents Alt4Page As System.Windows.Forms.TabPage
    Friend WithEvents conCtlKeyAlternate4 As RalraLor.ContactControl
    Friend WithEvents lblContactInformation As System.Windows.Forms.Label
    Friend WithEvents FinTab As System.Windows.Forms.TabPage
    Friend WithEvents lblMailInfo As System.Windows.Forms.Label
    ''' <summary>
    ''' Mailing and financial details are plain TextBox fields, fully qualified here, unlike the
    ''' short-named shipping and cost fields below.
    ''' </summary>
    Friend WithEvents txtMailingInformation As System.Windows.Forms.TextBox
    Friend WithEvents lblFinancialInfo As System.Windows.Forms.Label
    Friend WithEvents txtFinancialInfo As System.Windows.Forms.TextBox
    ''' <summary>
    ''' These short type names bind through the imports in effect. File-level imports are searched
    ''' before project-level ones, so a TabControl, TabPage, TextBox or Label type in
    ''' RalraLor would take their place.
    ''' </summary>
    Friend WithEvents ShippingTabs As TabControl
    Friend WithEvents ShipAddressTab As TabPage
    Friend WithEvents ShipInfoTab As TabPage
    Friend WithEvents txtShippingInfo As TextBox
    Friend WithEvents lblShippingInfo As Label
    Friend WithEvents lblCost As Label
    Friend WithEvents txtCost As TextBox
    Friend WithEvents lblSimex As Label

#Region "ContractorDirectoryForm common function"
    ''' <summary>
    ''' Being Private, these collections and objects can be used only inside
    ''' ContractorDirectoryForm, although every partial part of the class can reach them.
    ''' </summary>
    Private mvarAddressCollection As Address.Collection
    Private mvarContactCollection As Contact.Collection
    Private mvarReportRISCollection As ReportRIS.Collection
    Private mvarRISCollection As RIS.Collection
    ''' <summary>
    ''' A single ReportRIS and a single RIS object are kept next to their collections, so the form
    ''' can hold one current item of each type.
    ''' </summary>
    Private ReportRISObj As ReportRIS.Obj
    Private RISObj As RIS.Obj

#End Region

End Class
