' Represents one contractor directory record as a typed view over the base record's stored values.
' Every property reads and writes through GetValue and SetValue under a key spelled exactly like
' the property name, so renaming a property means keeping its key string unchanged. String setters
' trim and uppercase before storing, while Integer and Date setters store the value unchanged. The
' read-only properties ending in List return choice collections for the like-named value
' properties. They are fetched from MyParent.ReferenceLookup on every access, so they need
' MyParent to be set.
Imports LSBase
Imports BriraRel
Imports TelmeNo
Imports CyviLio
Imports LSInterface
Imports GalnoNix
Imports NS_Base
Imports RalraLor.TeltaLia
Imports NS_Interface


#Region " Contractor Data Collection And Object "
Namespace ContractorDirectory

''' <summary>
''' Sealed subclass of the TeltaLia base record that adds no fields of its own, so all of its state
''' lives in the base storage that GetValue and SetValue reach.
''' </summary>
Public NotInheritable Class Obj
    Inherits RalraLor.TeltaLia.Obj

#Region "  Private Data  "

#End Region


#Region " Constructors "
    ''' <summary>
    ''' Hands the DataRow straight to the base constructor; this class keeps no copy of the row and
    ''' does no column mapping of its own.
    ''' </summary>
    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    ''' <summary>
    ''' VB implicitly calls the base parameterless constructor here, so the record starts with
    ''' whatever the base builds without a row. Reading an Integer or Date property before setting
    ''' it depends on what GetValue returns for that key.
    ''' </summary>
    Public Sub New()
    End Sub
#End Region


#Region " Set And Return Methods "

    ''' <summary>
    ''' Pattern shared by every String property in this class: the setter trims surrounding
    ''' whitespace and then uppercases, so "  ab1 " is stored as "AB1". Assigning Nothing throws
    ''' NullReferenceException at Trim before SetValue runs. The getter applies no normalization, so
    ''' a value that reached the store by another path comes back as stored. Convert.ToString turns
    ''' a DBNull or Nothing stored value into an empty string instead of throwing.
    ''' </summary>
    Public Property RIS() As String
        Get
            Return Convert.ToString(GetValue("RIS"))
        End Get
        Set(ByVal Value As String)
            SetValue("RIS", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property Contract() As String
        Get
            Return Convert.ToString(GetValue("Contract"))
        End Get
        Set(ByVal Value As String)
            SetValue("Contract", Value.Trim().ToUpper())
        End Set
    End Property

    ''' <summary>
    ''' Fax numbers and extensions are plain strings, so any punctuation or spacing inside the value
    ''' is kept. No format or length check happens here; only the outer whitespace is trimmed.
    ''' </summary>
    Public Property CommercialFax1() As String
        Get
            Return Convert.ToString(GetValue("CommercialFax1"))
        End Get
        Set(ByVal Value As String)
            SetValue("CommercialFax1", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property Fax1Extension() As String
        Get
            Return Convert.ToString(GetValue("Fax1Extension"))
        End Get
        Set(ByVal Value As String)
            SetValue("Fax1Extension", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property FTS1() As String
        Get
            Return Convert.ToString(GetValue("FTS1"))
        End Get
        Set(ByVal Value As String)
            SetValue("FTS1", Value.Trim().ToUpper())
        End Set
    End Property

    ''' <summary>
    ''' Fax1ClassificationList supplies the choices for this field, but the setter does not check
    ''' membership, so any trimmed, uppercased string is accepted. Fax2Classification behaves the
    ''' same way.
    ''' </summary>
    Public Property Fax1Classification() As String
        Get
            Return Convert.ToString(GetValue("Fax1Classification"))
        End Get
        Set(ByVal Value As String)
            SetValue("Fax1Classification", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property CommercialFax2() As String
        Get
            Return Convert.ToString(GetValue("CommercialFax2"))
        End Get
        Set(ByVal Value As String)
            SetValue("CommercialFax2", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property Fax2Extension() As String
        Get
            Return Convert.ToString(GetValue("Fax2Extension"))
        End Get
        Set(ByVal Value As String)
            SetValue("Fax2Extension", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property FTS2() As String
        Get
            Return Convert.ToString(GetValue("FTS2"))
        End Get
        Set(ByVal Value As String)
            SetValue("FTS2", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property Fax2Classification() As String
        Get
            Return Convert.ToString(GetValue("Fax2Classification"))
        End Get
        Set(ByVal Value As String)
            SetValue("Fax2Classification", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property FaxVerificationNumber() As String
        Get
            Return Convert.ToString(GetValue("FaxVerificationNumber"))
        End Get
        Set(ByVal Value As String)
            SetValue("FaxVerificationNumber", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property FaxVerificationExtension() As String
        Get
            Return Convert.ToString(GetValue("FaxVerificationExtension"))
        End Get
        Set(ByVal Value As String)
            SetValue("FaxVerificationExtension", Value.Trim().ToUpper())
        End Set
    End Property

    Public Property FTSVerificationNumber() As String
        Get
            Return Convert.ToString(GetValue("FTSVerificationNumber"))
        End Get
        Set(ByVal Value As String)
            SetValue("FTSVerificationNumber", Value.Trim().ToUpper())
        End Set
    End Property

    ''' <summary>
    ''' Pattern shared by the Integer properties: the setter stores the value with no range or
    ''' existence check. The getter uses Convert.ToInt32, which returns 0 for a Nothing stored value
    ''' and throws InvalidCastException for DBNull. The choices for this field come from
    ''' KeyNuclearMaterialRepresentitiveList, which is built from ContactKeys.
    ''' </summary>
    Public Property KeyNuclearMaterialRepresentitive() As Integer
        Get
            Return Convert.ToInt32(GetValue("KeyNuclearMaterialRepresentitive"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("KeyNuclearMaterialRepresentitive", Value)
        End Set
    End Property

    ''' <summary>
    ''' The four KeyAlternate fields are independent columns. Nothing here stops the same contact
    ''' key from appearing in more than one of them or in KeyNuclearMaterialRepresentitive.
    ''' </summary>
    Public Property KeyAlternate1() As Integer
        Get
            Return Convert.ToInt32(GetValue("KeyAlternate1"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("KeyAlternate1", Value)
        End Set
    End Property

    Public Property KeyAlternate2() As Integer
        Get
            Return Convert.ToInt32(GetValue("KeyAlternate2"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("KeyAlternate2", Value)
        End Set
    End Property

    Public Property KeyAlternate3() As Integer
        Get
            Return Convert.ToInt32(GetValue("KeyAlternate3"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("KeyAlternate3", Value)
        End Set
    End Property

    Public Property KeyAlternate4() As Integer
        Get
            Return Convert.ToInt32(GetValue("KeyAlternate4"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("KeyAlternate4", Value)
        End Set
    End Property

    Public Property KeyFinancial() As Integer
        Get
            Return Convert.ToInt32(GetValue("KeyFinancial"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("KeyFinancial", Value)
        End Set
    End Property

    Public Property KeyClassifiedContact() As Integer
        Get
            Return Convert.ToInt32(GetValue("KeyClassifiedContact"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("KeyClassifiedContact", Value)
        End Set
    End Property

    ''' <summary>
    ''' Address-type key fields like this one draw their choices from AddressKeys, and the
    ''' contact-type ones from ContactKeys. The stored Integer is whatever key the caller passes,
    ''' with no check that it exists in that list.
    ''' </summary>
    Public Property KeyClassifiedAddress() As Integer
        Get
            Return Convert.ToInt32(GetValue("KeyClassifiedAddress"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("KeyClassifiedAddress", Value)
        End Set
    End Property

    Public Property KeyUnclassifiedContact() As Integer
        Get
            Return Convert.ToInt32(GetValue("KeyUnclassifiedContact"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("KeyUnclassifiedContact", Value)
        End Set
    End Property

    Public Property KeyUnclassifiedAddress() As Integer
        Get
            Return Convert.ToInt32(GetValue("KeyUnclassifiedAddress"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("KeyUnclassifiedAddress", Value)
        End Set
    End Property

    ''' <summary>
    ''' The Document, Voucher and Shipping groups each hold a classified and an unclassified contact
    ''' and address, twelve Integers in all. Each of them has its own like-named List property.
    ''' </summary>
    Public Property ClassifiedDocumentContact() As Integer
        Get
            Return Convert.ToInt32(GetValue("ClassifiedDocumentContact"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("ClassifiedDocumentContact", Value)
        End Set
    End Property

    Public Property ClassifiedDocumentAddress() As Integer
        Get
            Return Convert.ToInt32(GetValue("ClassifiedDocumentAddress"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("ClassifiedDocumentAddress", Value)
        End Set
    End Property

    Public Property UnclassifiedDocumentContact() As Integer
        Get
            Return Convert.ToInt32(GetValue("UnclassifiedDocumentContact"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("UnclassifiedDocumentContact", Value)
        End Set
    End Property

    Public Property UnclassifiedDocumentAddress() As Integer
        Get
            Return Convert.ToInt32(GetValue("UnclassifiedDocumentAddress"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("UnclassifiedDocumentAddress", Value)
        End Set
    End Property

    Public Property ClassifiedVoucherContact() As Integer
        Get
            Return Convert.ToInt32(GetValue("ClassifiedVoucherContact"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("ClassifiedVoucherContact", Value)
        End Set
    End Property

    Public Property ClassifiedVoucherAddress() As Integer
        Get
            Return Convert.ToInt32(GetValue("ClassifiedVoucherAddress"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("ClassifiedVoucherAddress", Value)
        End Set
    End Property

    Public Property UnclassifiedVoucherContact() As Integer
        Get
            Return Convert.ToInt32(GetValue("UnclassifiedVoucherContact"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("UnclassifiedVoucherContact", Value)
        End Set
    End Property

    Public Property UnclassifiedVoucherAddress() As Integer
        Get
            Return Convert.ToInt32(GetValue("UnclassifiedVoucherAddress"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("UnclassifiedVoucherAddress", Value)
        End Set
    End Property

    Public Property ClassifiedShippingContact() As Integer
        Get
            Return Convert.ToInt32(GetValue("ClassifiedShippingContact"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("ClassifiedShippingContact", Value)
        End Set
    End Property

    Public Property ClassifiedShippingAddress() As Integer
        Get
            Return Convert.ToInt32(GetValue("ClassifiedShippingAddress"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("ClassifiedShippingAddress", Value)
        End Set
    End Property

    Public Property UnclassifiedShippingContact() As Integer
        Get
            Return Convert.ToInt32(GetValue("UnclassifiedShippingContact"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("UnclassifiedShippingContact", Value)
        End Set
    End Property

    Public Property UnclassifiedShippingAddress() As Integer
        Get
            Return Convert.ToInt32(GetValue("UnclassifiedShippingAddress"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("UnclassifiedShippingAddress", Value)
        End Set
    End Property

    ''' <summary>
    ''' Read with Convert.ToDateTime, so the stored value must convert to Date. DBNull throws
    ''' InvalidCastException, while a Nothing value yields DateTime.MinValue. The setter stores the
    ''' Date as given, and nothing in this class stamps it automatically.
    ''' </summary>
    Public Property LastUpdate() As Date
        Get
            Return Convert.ToDateTime(GetValue("LastUpdate"))
        End Get
        Set(ByVal Value As Date)
            SetValue("LastUpdate", Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer field with no List counterpart, so no choice collection backs it. It follows the
    ''' same Convert.ToInt32 read rules as the key fields.
    ''' </summary>
    Public Property NCOST_IN_C As Integer
        Get
            Return Convert.ToInt32(GetValue("NCOST_IN_C"))
        End Get
        Set(value As Integer)
            SetValue("NCOST_IN_C", value)

        End Set
    End Property

    ''' <summary>
    ''' The six note properties follow the String pattern too, so note text is stored trimmed and
    ''' uppercased. For example, " Call after noon " becomes "CALL AFTER NOON", and the original
    ''' casing is not kept.
    ''' </summary>
    Public Property FacilityNote As String
        Get
            Return Convert.ToString(GetValue("FacilityNote"))

        End Get
        Set(value As String)
            SetValue("FacilityNote", value.Trim.ToUpper)

        End Set
    End Property


    Public Property ContractorNote As String
        Get
            Return Convert.ToString(GetValue("ContractorNote"))

        End Get
        Set(value As String)
            SetValue("ContractorNote", value.Trim.ToUpper)

        End Set
    End Property

    Public Property FinancialNote As String
        Get
            Return Convert.ToString(GetValue("FinancialNote"))

        End Get
        Set(value As String)
            SetValue("FinancialNote", value.Trim.ToUpper)

        End Set
    End Property

    Public Property MailNote As String
        Get
            Return Convert.ToString(GetValue("MailNote"))

        End Get
        Set(value As String)
            SetValue("MailNote", value.Trim.ToUpper)

        End Set
    End Property

    Public Property ShippingNote As String
        Get
            Return Convert.ToString(GetValue("ShippingNote"))

        End Get
        Set(value As String)
            SetValue("ShippingNote", value.Trim.ToUpper)

        End Set
    End Property

    Public Property OtherNote As String
        Get
            Return Convert.ToString(GetValue("OtherNote"))

        End Get
        Set(value As String)
            SetValue("OtherNote", value.Trim.ToUpper)

        End Set
    End Property

    ''' <summary>
    ''' Each List property calls MyParent.ReferenceLookup on every access, so a record without
    ''' MyParent throws NullReferenceException here. All Address-typed lists call the same
    ''' AddressKeys(), and all Contact-typed lists call the same ContactKeys(). They differ only in
    ''' which value property they are named after.
    ''' </summary>
    Public ReadOnly Property ClassifiedDocumentAddressList() As Address.Collection
        Get
            Return MyParent.ReferenceLookup.AddressKeys()
        End Get
    End Property

    Public ReadOnly Property ClassifiedDocumentContactList() As Contact.Collection
        Get
            Return MyParent.ReferenceLookup.ContactKeys()
        End Get
    End Property

    Public ReadOnly Property ClassifiedShippingAddressList() As Address.Collection
        Get
            Return MyParent.ReferenceLookup.AddressKeys()
        End Get
    End Property

    Public ReadOnly Property ClassifiedShippingContactList() As Contact.Collection
        Get
            Return MyParent.ReferenceLookup.ContactKeys()
        End Get
    End Property

    Public ReadOnly Property ClassifiedVoucherAddressList() As Address.Collection
        Get
            Return MyParent.ReferenceLookup.AddressKeys()
        End Get
    End Property

    Public ReadOnly Property ClassifiedVoucherContactList() As Contact.Collection
        Get
            Return MyParent.ReferenceLookup.ContactKeys()
        End Get
    End Property

    ''' <summary>
    ''' Both fax classification lists ask StaticDataList for the same category string, "FAX CLASS",
    ''' so the two fax fields draw from one choice source.
    ''' </summary>
    Public ReadOnly Property Fax1ClassificationList() As StaticData.Collection
        Get
            Return MyParent.ReferenceLookup.StaticDataList("FAX CLASS")
        End Get
    End Property

    Public ReadOnly Property Fax2ClassificationList() As StaticData.Collection
        Get
            Return MyParent.ReferenceLookup.StaticDataList("FAX CLASS")
        End Get
    End Property

    ''' <summary>
    ''' ContactKeys() takes no argument, so the list returned does not depend on which alternate
    ''' field asks for it.
    ''' </summary>
    Public ReadOnly Property KeyAlternate1List() As Contact.Collection
        Get
            Return MyParent.ReferenceLookup.ContactKeys()
        End Get
    End Property

    Public ReadOnly Property KeyAlternate2List() As Contact.Collection
        Get
            Return MyParent.ReferenceLookup.ContactKeys()
        End Get
    End Property

    Public ReadOnly Property KeyAlternate3List() As Contact.Collection
        Get
            Return MyParent.ReferenceLookup.ContactKeys()
        End Get
    End Property

    Public ReadOnly Property KeyAlternate4List() As Contact.Collection
        Get
            Return MyParent.ReferenceLookup.ContactKeys()
        End Get
    End Property

    Public ReadOnly Property KeyClassifiedAddressList() As Address.Collection
        Get
            Return MyParent.ReferenceLookup.AddressKeys()
        End Get
    End Property

    Public ReadOnly Property KeyClassifiedContactList() As Contact.Collection
        Get
            Return MyParent.ReferenceLookup.ContactKeys()
        End Get
    End Property

    Public ReadOnly Property KeyFinancialList() As Contact.Collection
        Get
            Return MyParent.ReferenceLookup.ContactKeys()
        End Get
    End Property

    Public ReadOnly Property KeyNuclearMaterialRepresentitiveList() As Contact.Collection
        Get
            Return MyParent.ReferenceLookup.ContactKeys()
        End Get
    End Property

    Public ReadOnly Property KeyUnclassifiedAddressList() As Address.Collection
        Get
            Return MyParent.ReferenceLookup.AddressKeys()
        End Get
    End Property

    Public ReadOnly Property KeyUnclassifiedContactList() As Contact.Collection
        Get
            Return MyParent.ReferenceLookup.ContactKeys()
        End Get
    End Property

    ''' <summary>
    ''' This is the only list built from RISes(). It backs the RIS String property, which is stored
    ''' trimmed and uppercased rather than as an Integer key.
    ''' </summary>
    Public ReadOnly Property RISList() As RIS.Collection
        Get
            Return MyParent.ReferenceLookup.RISes()
        End Get
    End Property

    Public ReadOnly Property UnclassifiedDocumentAddressList() As Address.Collection
        Get
            Return MyParent.ReferenceLookup.AddressKeys()
        End Get
    End Property

    Public ReadOnly Property UnclassifiedDocumentContactList() As Contact.Collection
        Get
            Return MyParent.ReferenceLookup.ContactKeys()
        End Get
    End Property

    Public ReadOnly Property UnclassifiedShippingAddressList() As Address.Collection
        Get
            Return MyParent.ReferenceLookup.AddressKeys()
        End Get
    End Property

    Public ReadOnly Property UnclassifiedShippingContactList() As Contact.Collection
        Get
            Return MyParent.ReferenceLookup.ContactKeys()
        End Get
    End Property

    Public ReadOnly Property UnclassifiedVoucherAddressList() As Address.Collection
        Get
            Return MyParent.ReferenceLookup.AddressKeys()
        End Get
    End Property

    ''' <summary>
    ''' Last of the twelve Document, Voucher and Shipping lists. A new key field needs its value
    ''' property plus, if it offers choices, a List property returning the matching lookup.
    ''' </summary>
    Public ReadOnly Property UnclassifiedVoucherContactList() As Contact.Collection
        Get
            Return MyParent.ReferenceLookup.ContactKeys()
        End Get
    End Property


#End Region


End Class

End Namespace
#End Region
