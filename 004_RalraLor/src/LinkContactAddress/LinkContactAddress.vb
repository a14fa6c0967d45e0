' Links a contact to an address through two integer keys plus mail and shipping flags, stored in
' the "LinkContactAddress" table. The Collection loads the full Contact and Address collections
' once, on first use, and all its items share them. Setting a key on an Obj resolves and caches
' the referenced contact or address. NameString, City and StateCode read through that cache, retry
' a lookup when it is empty and return "" when nothing matches. The Boolean flags are stored as
' strings by Utility and converted back on read.
Imports NS_Utility

Namespace LinkContactAddress
Public NotInheritable Class Collection
	Inherits TeltaLia.Collection

	''' <summary>
	''' Shared lookup caches, filled on first access with a plain Refresh. They are not bound to
	''' this collection's DataSet, unlike the INMTS child collections.
	''' </summary>
	Private mvarContacts As Contact.Collection
	Private mvarAddresses As Address.Collection

	Public Sub New()
		MyBase.New()
	End Sub

	Public Sub New(ByVal p_auditFlag As Boolean)
		MyBase.New(p_auditFlag)
	End Sub

	Public ReadOnly Property Addresses() As Address.Collection
		Get
			If mvarAddresses Is Nothing Then
				' Built without an audit flag; only the error list is shared with this collection.
				mvarAddresses = New Address.Collection
				With mvarAddresses
					.Errors = Errors
					.Refresh()
				End With
			End If
			Return mvarAddresses
		End Get
	End Property

	Public ReadOnly Property Contacts() As Contact.Collection
		Get
			If mvarContacts Is Nothing Then
				mvarContacts = New Contact.Collection
				With mvarContacts
					.Errors = Errors
					.Refresh()
				End With
			End If
			Return mvarContacts
		End Get
	End Property

	Default Public ReadOnly Property Item(ByVal index As Int32) As Obj
		Get
			Return CType(BaseItem(index), Obj)
		End Get
	End Property

	Public Overrides ReadOnly Property TableName() As String
		Get
			Return "LinkContactAddress"
		End Get
	End Property

	Protected Overrides Sub Add(ByVal row As DataRow)
		MyBase.Add(New Obj(row))
	End Sub

	Public Overrides Sub AddDefault()
		MyBase.AddDefault()
		With Item(Me.Count - 1)
			' The new link's ID comes from MaxID. Assigning 0 to both keys runs their setters,
			' which load the Contacts and Addresses collections and look up key 0.
			.LinkContactAddressID = MaxID
			.ContactKey = 0
			.AddressKey = 0
		End With
	End Sub

	Public Overrides Sub AddNullEntry()
		MyBase.AddNullEntry()
		MyBase.Add(New Obj)
	End Sub

	Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
		MyBase.Clone(colObject)
		Dim sourceObj As Obj = CType(colObject, Obj)
		With Item(Me.Count - 1)
			' Keys are copied through their setters, so the clone resolves its own cached contact
			' and address. LinkContactAddressID is not copied and keeps whatever MyBase.Clone gave
			' it.
			.ContactKey = sourceObj.ContactKey
			.ClassifiedMail = sourceObj.ClassifiedMail
			.UnclassifiedMail = sourceObj.UnclassifiedMail
			.ClassifiedShipping = sourceObj.ClassifiedShipping
			.UnclassifiedShipping = sourceObj.UnclassifiedShipping
			.AddressKey = sourceObj.AddressKey
			.UnclassifiedInformation = sourceObj.UnclassifiedInformation
		End With
	End Sub

	Protected Overrides Sub InitPropertyMappings()
		MyBase.InitPropertyMappings()
		With PropertyMappings
			.Add("LinkContactAddressID", "LinkContactAddressID")
			.Add("ContactKey", "ContactKey")
			.Add("ClassifiedMail", "ClassifiedMail")
			.Add("UnclassifiedMail", "UnclassifiedMail")
			.Add("ClassifiedShipping", "ClassifiedShipping")
			.Add("UnclassifiedShipping", "UnclassifiedShipping")
			.Add("AddressKey", "AddressKey")
			.Add("UnclassifiedInformation", "UnclassifiedInformation")
		End With
	End Sub

	Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
		Lookup = CType(GenericLookup(whereClause), Obj)
	End Function

	Public Function TranslateFilter(ByVal filterCriteria As String) As String
		' The link's own ID column is handed to the base translation, whereas LicenseeDirectory
		' passes RIS.
		Return MyBase.TranslateFilter(filterCriteria, "LinkContactAddressID")
	End Function
End Class

Public NotInheritable Class Obj
	Inherits TeltaLia.Obj

	''' <summary>
	''' Cached referenced objects. The key setters fill them, and the read-only name and address
	''' properties fill them lazily. A Nothing here is looked up again on the next read.
	''' </summary>
	Private mvarContact As Contact.Obj
	Private mvarAddress As Address.Obj

	Public Sub New(ByVal row As DataRow)
		MyBase.New(row)
	End Sub

	Public Sub New()
		MyBase.New()
	End Sub

	Public Property LinkContactAddressID() As Int32
		Get
			Return CType(GetValue("LinkContactAddressID"), Int32)
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetValue("LinkContactAddressID", Value)
		End Set
	End Property

	Public Property ContactKey() As Int32
		Get
			Return CType(GetValue("ContactKey"), Int32)
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetValue("ContactKey", Value)
			' The cache is refreshed only through this setter; if the column changes by any other
			' route, mvarContact keeps pointing at the old contact.
			mvarContact = CType(MyParent.Contacts.FindObjectInCollection("ContactKey", Value), Contact.Obj)
		End Set
	End Property

	Public Property ClassifiedMail() As Boolean
		Get
			Return Utility.ConvertToBoolean(GetValue("ClassifiedMail"))
		End Get
		Set(ByVal Value As Boolean)
			' Stored through Utility.ConvertBooleanToString and read back through
			' Utility.ConvertToBoolean, so the column holds a string, not a Boolean.
			MyBase.SetValue("ClassifiedMail", Utility.ConvertBooleanToString((Value)))
		End Set
	End Property

	Public Property UnclassifiedMail() As Boolean
		Get
			Return Utility.ConvertToBoolean(GetValue("UnclassifiedMail"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetValue("UnclassifiedMail", Utility.ConvertBooleanToString((Value)))
		End Set
	End Property

	Public Property ClassifiedShipping() As Boolean
		Get
			Return Utility.ConvertToBoolean(GetValue("ClassifiedShipping"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetValue("ClassifiedShipping", Utility.ConvertBooleanToString((Value)))
		End Set
	End Property

	Public Property UnclassifiedShipping() As Boolean
		Get
			Return Utility.ConvertToBoolean(GetValue("UnclassifiedShipping"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetValue("UnclassifiedShipping", Utility.ConvertBooleanToString((Value)))
		End Set
	End Property

	Public Property AddressKey() As Int32
		Get
			Return CType(GetValue("AddressKey"), Int32)
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetValue("AddressKey", Value)
			' Same rule as ContactKey: the cached address follows the key only when it is set
			' through this property.
			mvarAddress = CType(MyParent.Addresses.FindObjectInCollection("AddressKey", Value), Address.Obj)
		End Set
	End Property

	Public Property UnclassifiedInformation() As String
		Get
			Return CType(GetValue("UnclassifiedInformation"), String)
		End Get
		Set(ByVal Value As String)
			MyBase.SetValue("UnclassifiedInformation", Value.Trim.ToUpper)
		End Set
	End Property

	Public Property FirstName() As String
		Get
			Return CType(GetValue("FirstName"), String)
		End Get
		Set(ByVal Value As String)
			MyBase.SetValue("FirstName", Value.Trim.ToUpper)
		End Set
	End Property

	Public Property MiddleInitial() As String
		Get
			Return CType(GetValue("MiddleInitial"), String)
		End Get
		Set(ByVal Value As String)
			MyBase.SetValue("MiddleInitial", Value.Trim.ToUpper)
		End Set
	End Property

	Public Property LastName() As String
		Get
			Return CType(GetValue("LastName"), String)
		End Get
		Set(ByVal Value As String)
			MyBase.SetValue("LastName", Value.Trim.ToUpper)
		End Set
	End Property

	Public ReadOnly Property NameString() As String
		Get
			' For a contact with LastName "L", FirstName "F" and MiddleInitial "M" the result is
			' "L, F M". An empty middle initial leaves a trailing space, as in "L, F ".
			If mvarContact Is Nothing Then mvarContact = CType(MyParent.Contacts.FindObjectInCollection("ContactKey", ContactKey), Contact.Obj)

			If mvarContact Is Nothing Then Return "" Else Return mvarContact.LastName & ", " & mvarContact.FirstName & " " & _
				mvarContact.MiddleInitial
		End Get
	End Property

	Public ReadOnly Property City() As String
		Get
			' City and StateCode share mvarAddress, so a lookup made by either one serves the
			' other. Both return "" when no address has this key.
			If mvarAddress Is Nothing Then mvarAddress = CType(MyParent.Addresses.FindObjectInCollection("AddressKey", AddressKey), Address.Obj)

			If mvarAddress Is Nothing Then Return "" Else Return mvarAddress.City
		End Get
	End Property

	Public ReadOnly Property StateCode() As String
		Get
			If mvarAddress Is Nothing Then mvarAddress = CType(MyParent.Addresses.FindObjectInCollection("AddressKey", AddressKey), Address.Obj)

			If mvarAddress Is Nothing Then Return "" Else Return mvarAddress.StateCode
		End Get
	End Property

	''' <summary>
	''' Hides the base MyParent so items can reach this collection's Contacts and Addresses; the
	''' CType throws if Parent is any other collection type.
	''' </summary>
	Friend Shadows ReadOnly Property MyParent() As Collection
		Get
			Return CType(Parent, Collection)
		End Get
	End Property

	Public ReadOnly Property AddressKeyList() As Address.Collection
		Get
			' These lists come from ReferenceLookup, not from the collection's own Contacts and
			' Addresses caches used for key resolution.
			Return MyParent.ReferenceLookup.AddressKeys
		End Get
	End Property

	Public ReadOnly Property ContactKeyList() As Contact.Collection
		Get
			Return MyParent.ReferenceLookup.ContactKeys
		End Get
	End Property

End Class

End Namespace
