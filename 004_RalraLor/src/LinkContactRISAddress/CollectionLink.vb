' Keeps rows of the LinkContactRISAddress table as a typed collection of Obj entries. Each entry
' links a contact key to a classified and an unclassified address key, and also holds RIS,
' directory flag and authorization fields. The Collection builds an Obj for each data row, seeds
' or copies new entries, and maps each property to a column of the same name. Each Obj reads and
' writes its values through the base GetValue and SetValue. Setting a contact or address key on an
' Obj looks up the match in the parent's Contacts or Addresses, which load themselves on first
' use, so an Obj must belong to a Collection before those keys are set.
#Region "Option Statements"

Option Strict On
Option Explicit On

#End Region

#Region "Imports Statements"

Imports ObvoTix.Base
#End Region

Namespace LinkContactRISAddress

#Region "LinkContactRISAddress - Definition"

Public NotInheritable Class Collection
    Inherits RalraLor.TeltaLia.Collection

#Region "Collection Data Fields"

    ''' <summary>
    ''' Cached lookup collections. They stay Nothing until the matching property is first read, and
    ''' every Obj reaches them through its parent when a key is set.
    ''' </summary>
    Private mvarContacts As Contact.Collection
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
            ' The first read builds the collection, gives it this collection's Errors so load
            ' problems are reported in one place, and fills it with Refresh. Later reads return
            ' the cached copy without calling Refresh again.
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

    Public ReadOnly Property Contacts() As Contact.Collection
        Get
            ' Uses the same load-once pattern as Addresses. The ContactKey setter is what normally
            ' triggers this load.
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
    ''' Typed indexer over the base list. An entry that is not an Obj makes CType throw
    ''' InvalidCastException.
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
            TableName = "LinkContactRISAddress"
        End Get
    End Property

#End Region

#Region "Collection Methods"

    ''' <summary>
    ''' Called for each data row. It wraps the row in an Obj and passes it to the Add overload that
    ''' takes an object.
    ''' </summary>
    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)

        Add(New Obj(row))

    End Sub

    Public Overrides Sub AddDefault()

        Dim objLinkContactRISAddress As Obj

        MyBase.AddDefault()

        ' Reads the last entry, which this code takes to be the one the base call just appended.
        objLinkContactRISAddress = Item(Count - 1)

        With objLinkContactRISAddress
            .LinkContactRISAddressID = MaxID

            ' A zero key still goes through its setter. So the first AddDefault loads the parent's
            ' Contacts and Addresses and looks up key 0 in each.
            .ContactKey = 0
            .ClassifiedAddressKey = 0
            .UnClassifiedAddressKey = 0
            .ChangeAuthorization = 0
        End With

        objLinkContactRISAddress = Nothing

    End Sub

    ''' <summary>
    ''' The base records the null entry first. Then an Obj built with no data row is appended.
    ''' </summary>
    Public Overrides Sub AddNullEntry()
        MyBase.AddNullEntry()
        MyBase.Add(New Obj)
    End Sub

    Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)

        Dim objLinkContactRISAddress As Obj

        ' The base copy runs first, and the With block then fills the last entry from the source.
        ' LinkContactRISAddressID is not copied here.
        MyBase.Clone(colObject)

        ' DirectCast throws InvalidCastException if the source is not a LinkContactRISAddress.Obj.
        objLinkContactRISAddress = DirectCast(colObject, LinkContactRISAddress.Obj)

        With Item(Count - 1)
            ' ContactKey and both address keys go through their setters, so cloning also looks up
            ' the new entry's contact and address. UnClassifiedAddressKey is set before
            ' ClassifiedAddressKey, so mvarAddress ends up holding the match for the classified
            ' key.
            .ContactKey = objLinkContactRISAddress.ContactKey
            .DirectoryFlag = objLinkContactRISAddress.DirectoryFlag
            .ChangeAuthorization = objLinkContactRISAddress.ChangeAuthorization
            .AuthorizationInfo = objLinkContactRISAddress.AuthorizationInfo
            .RIS = objLinkContactRISAddress.RIS
            .UnClassifiedAddressKey = objLinkContactRISAddress.UnClassifiedAddressKey
            .ClassifiedAddressKey = objLinkContactRISAddress.ClassifiedAddressKey
        End With

    End Sub

    Protected Overrides Sub InitPropertyMappings()

        ' The base mappings are added first. Each pair below maps a property to the column with
        ' the same name.
        MyBase.InitPropertyMappings()

        With PropertyMappings
            .Add("LinkContactRISAddressID", "LinkContactRISAddressID")
            .Add("ContactKey", "ContactKey")
            .Add("DirectoryFlag", "DirectoryFlag")
            .Add("ChangeAuthorization", "ChangeAuthorization")
            .Add("AuthorizationInfo", "AuthorizationInfo")
            .Add("RIS", "RIS")
            .Add("UnClassifiedAddressKey", "UnClassifiedAddressKey")
            .Add("ClassifiedAddressKey", "ClassifiedAddressKey")
        End With

    End Sub

    ''' <summary>
    ''' Runs the base GenericLookup with the given where clause and casts the result to Obj.
    ''' </summary>
    Protected Function Lookup(ByVal whereClause As String) As Obj
        Return (CType(MyBase.GenericLookup(whereClause), Obj))
    End Function

    Public Function TranslateFilter(ByVal filterCriteria As String) As String

        ' Passes LinkContactRISAddressID to the base as the key column for the filter.
        Return MyBase.TranslateFilter(filterCriteria, "LinkContactRISAddressID")

    End Function

#End Region

End Class

#End Region

#Region "LinkContactRISAddress - Obj"

''' <summary>
''' One link row. Its key setters keep mvarContact and mvarAddress pointing at the match found in
''' the parent's lookup collections.
''' </summary>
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

    Public Property LinkContactRISAddressID() As Integer
        Get
            ' Convert.ToInt32 turns the stored value into an Integer, and it throws if the value
            ' cannot be converted.
            LinkContactRISAddressID = Convert.ToInt32((GetValue("LinkContactRISAddressID")))
        End Get
        Set(ByVal value As Integer)
            SetValue("LinkContactRISAddressID", value)
        End Set
    End Property

    Public Property ContactKey() As Integer
        Get
            ContactKey = Convert.ToInt32((GetValue("ContactKey")))
        End Get
        Set(ByVal value As Integer)
            SetValue("ContactKey", value)
            ' Looks up the new key in the parent's Contacts, which loads them on first use. This
            ' only works while MyParent is set.
            mvarContact = CType(MyParent.Contacts.FindObjectInCollection("ContactKey", value), Contact.Obj)
        End Set
    End Property

    Public Property DirectoryFlag() As String
        Get
            DirectoryFlag = Convert.ToString((GetValue("DirectoryFlag")))
        End Get
        Set(ByVal value As String)
            ' The value is stored trimmed and upper-cased, so " y " is saved as "Y". A Nothing
            ' value throws NullReferenceException at Trim.
            SetValue("DirectoryFlag", value.Trim.ToUpper)
        End Set
    End Property

    Public Property ChangeAuthorization() As Integer
        Get
            ChangeAuthorization = Convert.ToInt32((GetValue("ChangeAuthorization")))
        End Get
        Set(ByVal value As Integer)
            SetValue("ChangeAuthorization", value)
        End Set
    End Property

    Public Property AuthorizationInfo() As String
        Get
            AuthorizationInfo = Convert.ToString((GetValue("AuthorizationInfo")))
        End Get
        Set(ByVal value As String)
            SetValue("AuthorizationInfo", value.Trim.ToUpper)
        End Set
    End Property

    Public Property RIS() As String
        Get
            RIS = Convert.ToString((GetValue("RIS")))
        End Get
        Set(ByVal value As String)
            SetValue("RIS", value.Trim.ToUpper)
        End Set
    End Property

    Public Property UnClassifiedAddressKey() As Integer
        Get
            UnClassifiedAddressKey = Convert.ToInt32((GetValue("UnClassifiedAddressKey")))
        End Get
        Set(ByVal value As Integer)
            SetValue("UnClassifiedAddressKey", value)
            ' Both address-key setters write the same mvarAddress field and search Addresses by
            ' its AddressKey column.
            mvarAddress = CType(MyParent.Addresses.FindObjectInCollection("AddressKey", value), Address.Obj)
        End Set
    End Property

    Public Property ClassifiedAddressKey() As Integer
        Get
            ClassifiedAddressKey = Convert.ToInt32((GetValue("ClassifiedAddressKey")))
        End Get
        Set(ByVal value As Integer)
            SetValue("ClassifiedAddressKey", value)
            mvarAddress = CType(MyParent.Addresses.FindObjectInCollection("AddressKey", value), Address.Obj)
        End Set
    End Property

#End Region

#Region "Object Navigational Properties"

    Friend ReadOnly Property MyParent() As Collection
        Get
            ' Casts Parent to this namespace's Collection. An Obj whose Parent is Nothing gets
            ' Nothing here.
            MyParent = CType(Parent, Collection)
        End Get
    End Property

#End Region

#Region "Object Lookup List Properties"

    ''' <summary>
    ''' Both address-key lists return the same AddressKeys collection from the parent's
    ''' ReferenceLookup.
    ''' </summary>
    Public ReadOnly Property ClassifiedAddressKeyList() As Address.Collection
        Get
            Return MyParent.ReferenceLookup.AddressKeys
        End Get
    End Property

    Public ReadOnly Property ContactKeyList() As Contact.Collection
        Get
            Return MyParent.ReferenceLookup.ContactKeys
        End Get
    End Property

    Public ReadOnly Property DirectoryFlagList() As StaticData.Collection
        Get
            ' Asks ReferenceLookup for the static data list named "DIRECTORY FLAG".
            Return MyParent.ReferenceLookup.StaticDataList("DIRECTORY FLAG")
        End Get
    End Property

    Public ReadOnly Property RISList() As RalraLor.RIS.Collection
        Get
            Return MyParent.ReferenceLookup.RISes
        End Get
    End Property

    Public ReadOnly Property UnClassifiedAddressKeyList() As Address.Collection
        Get
            Return MyParent.ReferenceLookup.AddressKeys
        End Get
    End Property

#End Region

End Class

#End Region

End Namespace
