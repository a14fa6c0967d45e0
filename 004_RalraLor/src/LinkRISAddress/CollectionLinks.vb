' Keeps rows of the LinkRISAddress table as a typed collection of Obj entries, each tying a RIS
' value to an address key with four mail and shipping flags. The Collection wraps each data row in
' an Obj, seeds new entries with an empty RIS, copies entries on Clone, and maps each property to
' a column of the same name. The Boolean flags are stored in string form through the utility
' converters and read back as Boolean. Setting AddressKey looks up the address in the parent's
' Addresses, which load once on first use.
#Region "Option Statements"

Option Strict On
Option Explicit On

#End Region

#Region "Imports Statements"

Imports ObvoTix.Base
Imports NS_Utility.Utility

#End Region

Namespace LinkRISAddress

#Region "LinkRISAddress - Code"

Public NotInheritable Class Collection
    Inherits RalraLor.TeltaLia.Collection

#Region "Collection Data Fields"

    Private mvarContacts As Contact.Collection
    ''' <summary>
    ''' Address lookup shared by every Obj in this collection. It stays Nothing until Addresses is
    ''' first read.
    ''' </summary>
    Private mvarAddresses As Address.Collection

#End Region

#Region "Collection Constructors"

    Public Sub New()

        MyBase.New()

    End Sub

    Public Sub New(p_auditFlag As Boolean)

        MyBase.New(p_auditFlag)

    End Sub

#End Region

#Region "Collection Properties"

    Public ReadOnly Property Addresses() As Address.Collection
        Get
            ' Builds the address list once, links it to this collection's Errors and refreshes it.
            ' Later reads reuse the list without another Refresh.
            If mvarAddresses Is Nothing Then
                mvarAddresses = New Address.Collection
                With mvarAddresses
                    .Errors = Errors
                    .Refresh()
                End With
            End If

            Return (mvarAddresses)

        End Get
    End Property

    ''' <summary>
    ''' Loaded once on first use and sharing Errors. The AddressKey setter goes through Addresses,
    ''' not through here, so a key set does not trigger this load.
    ''' </summary>
    Public ReadOnly Property Contacts() As Contact.Collection
        Get
            If mvarContacts Is Nothing Then
                mvarContacts = New Contact.Collection
                With mvarContacts
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            Return (mvarContacts)
        End Get
    End Property

    ''' <summary>
    ''' Typed indexer. An entry that is not an Obj makes CType throw InvalidCastException.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Item = CType(BaseItem(index), Obj)
        End Get
    End Property

#End Region

#Region "Collection Properties Overrides"

    Public Overrides ReadOnly Property TableName() As String
        Get
            TableName = "LinkRISAddress"
        End Get
    End Property

#End Region

#Region "Collection Methods"

    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)

        ' Wraps each data row in an Obj before handing it to the object Add overload.
        Add(New Obj(row))

    End Sub

    Public Overrides Sub AddDefault()

        Dim objLinkRISAddress As Obj

        MyBase.AddDefault()

        ' Fills the entry that the base call just appended at the end of the list.
        objLinkRISAddress = Item(Count - 1)

        With objLinkRISAddress
            ' An empty RIS passes through the setter's Trim and ToUpper unchanged. The flags and
            ' AddressKey are not set here.
            .RIS = ""
        End With

        objLinkRISAddress = Nothing

    End Sub

    Public Overrides Sub AddNullEntry()
        ' The base records the null entry first. Then an Obj with no data row is appended.
        MyBase.AddNullEntry()
        MyBase.Add(New Obj)
    End Sub

    Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)

        Dim objLinkRISAddress As Obj

        ' Copies from the source onto the entry the base clone left last. AddressKey is assigned
        ' through its setter, so the new entry's address is looked up, which loads Addresses on
        ' first use.
        MyBase.Clone(colObject)

        ' DirectCast throws InvalidCastException if the source is not a LinkRISAddress.Obj.
        objLinkRISAddress = DirectCast(colObject, LinkRISAddress.Obj)

        With Item(Count - 1)
            .RIS = objLinkRISAddress.RIS
            .ClassifiedMail = objLinkRISAddress.ClassifiedMail
            .UnclassifiedMail = objLinkRISAddress.UnclassifiedMail
            .ClassifiedShipping = objLinkRISAddress.ClassifiedShipping
            .UnclassifiedShipping = objLinkRISAddress.UnclassifiedShipping
            .AddressKey = objLinkRISAddress.AddressKey
        End With

    End Sub

    Protected Overrides Sub InitPropertyMappings()

        MyBase.InitPropertyMappings()

        ' Each property maps to the column of the same name. RIS, the key given to
        ' TranslateFilter, is mapped alongside the flags.
        With PropertyMappings
            .Add("RIS", "RIS")
            .Add("ClassifiedMail", "ClassifiedMail")
            .Add("UnclassifiedMail", "UnclassifiedMail")
            .Add("ClassifiedShipping", "ClassifiedShipping")
            .Add("UnclassifiedShipping", "UnclassifiedShipping")
            .Add("AddressKey", "AddressKey")
        End With

    End Sub

    Protected Function Lookup(ByVal whereClause As String) As Obj
        Return (CType(MyBase.GenericLookup(whereClause), Obj))
    End Function

    Public Function TranslateFilter(ByVal filterCriteria As String) As String

        ' Passes RIS to the base as the key column for the filter.
        Return MyBase.TranslateFilter(filterCriteria, "RIS")

    End Function

#End Region

End Class

#End Region

#Region "LinkRISAddress - Obj"

Public NotInheritable Class Obj
    Inherits RalraLor.TeltaLia.Obj

#Region "Object Declarations"

    Private mvarContact As Contact.Obj
    Private mvarAddress As Address.Obj

#End Region

#Region "Object Constructors"

    Public Sub New(ByVal row As System.Data.DataRow)

        MyBase.New(row)

    End Sub

    Public Sub New()

        MyBase.New()

    End Sub

#End Region

#Region "Object Properties"

    Public Property RIS() As String
        Get
            RIS = Convert.ToString((GetValue("RIS")))
        End Get
        Set(ByVal value As String)
            ' RIS is stored trimmed and upper-cased, so "abc " becomes "ABC". A Nothing value
            ' throws at Trim.
            SetValue("RIS", value.Trim.ToUpper)
        End Set
    End Property

    Public Property ClassifiedMail() As Boolean
        Get
            ' Reads the stored value back with ConvertToBoolean. The setter stores the form made
            ' by ConvertBooleanToString, so the two converters must agree for a flag to survive a
            ' round trip.
            ClassifiedMail = ConvertToBoolean(GetValue("ClassifiedMail"))
        End Get
        Set(ByVal value As Boolean)
            SetValue("ClassifiedMail", ConvertBooleanToString(value))
        End Set
    End Property

    Public Property UnclassifiedMail() As Boolean
        Get
            UnclassifiedMail = ConvertToBoolean(GetValue("UnclassifiedMail"))
        End Get
        Set(ByVal value As Boolean)
            SetValue("UnclassifiedMail", ConvertBooleanToString(value))
        End Set
    End Property

    Public Property ClassifiedShipping() As Boolean
        Get
            ClassifiedShipping = ConvertToBoolean(GetValue("ClassifiedShipping"))
        End Get
        Set(ByVal value As Boolean)
            SetValue("ClassifiedShipping", ConvertBooleanToString(value))
        End Set
    End Property

    Public Property UnclassifiedShipping() As Boolean
        Get
            UnclassifiedShipping = ConvertToBoolean(GetValue("UnclassifiedShipping"))
        End Get
        Set(ByVal value As Boolean)
            SetValue("UnclassifiedShipping", ConvertBooleanToString(value))
        End Set
    End Property

    Public Property AddressKey() As Integer
        Get
            AddressKey = Convert.ToInt32((GetValue("AddressKey")))
        End Get
        Set(ByVal value As Integer)
            SetValue("AddressKey", value)
            ' Stores the matching address from the parent's Addresses, searched by its AddressKey
            ' column. This needs MyParent to be set.
            mvarAddress = CType(MyParent.Addresses.FindObjectInCollection("AddressKey", value), Address.Obj)
        End Set
    End Property

#End Region

#Region "Object Navigational Properties"

    Friend ReadOnly Property MyParent() As Collection
        Get
            ' Casts Parent to this namespace's Collection. A parent of any other type makes CType
            ' throw.
            MyParent = CType(Parent, Collection)
        End Get
    End Property

#End Region

#Region "Object Lookup List Properties"

    Public ReadOnly Property AddressKeyList() As Address.Collection
        Get
            ' The address and RIS choices come from the parent's ReferenceLookup.
            Return MyParent.ReferenceLookup.AddressKeys
        End Get
    End Property

    Public ReadOnly Property RISList() As RalraLor.RIS.Collection
        Get
            Return MyParent.ReferenceLookup.RISes
        End Get
    End Property

#End Region

End Class

#End Region

End Namespace
