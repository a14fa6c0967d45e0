' Maps the "LicenseeDirectory" table to a Collection of Obj items, one Obj wrapping each DataRow.
' The Collection registers property-to-column mappings and fills the last-added item in AddDefault
' and Clone. Obj exposes typed column accessors: the integer fields hold keys into the contact and
' address lists supplied by ReferenceLookup, and the string setters trim and upper-case their
' input. The many list properties each return one of only three shared lookups, named after the
' field they serve.
Namespace LicenseeDirectory
Public NotInheritable Class Collection
	Inherits TeltaLia.Collection

	Public Sub New()
		MyBase.New()
	End Sub

	Public Sub New(ByVal p_auditFlag As Boolean)
		MyBase.New(p_auditFlag)
	End Sub

	''' <summary>
	''' Casts the base item to Obj; valid indexes are whatever BaseItem accepts.
	''' </summary>
	Default Public ReadOnly Property Item(ByVal index As Int32) As Obj
		Get
			Return CType(BaseItem(index), Obj)
		End Get
	End Property

	Public Overrides ReadOnly Property TableName() As String
		Get
			Return "LicenseeDirectory"
		End Get
	End Property

	Protected Overrides Sub Add(ByVal row As DataRow)
		' Wraps each incoming DataRow in an Obj, so every item in this collection is a
		' LicenseeDirectory.Obj.
		MyBase.Add(New Obj(row))
	End Sub

	Public Overrides Sub AddDefault()
		' Relies on MyBase.AddDefault appending the new item at the end, so Item(Count - 1) is
		' that item. RIS is set to "" and every contact and address key to 0. The Attention
		' strings and LastUpdate are left as the base leaves them.
		MyBase.AddDefault()
		With Item(Me.Count - 1)
			.RIS = ""
			.BusinessContact = 0
			.PrimaryTechnician = 0
			.AlternateTechnician = 0
			.Contact1 = 0
			.Address1 = 0
			.Contact2 = 0
			.Address2 = 0
			.Contact3 = 0
			.Address3 = 0
			.ContactShippingContact = 0
			.ContactShippingAddress = 0
		End With
	End Sub

	Public Overrides Sub AddNullEntry()
		' Appends an Obj built without a DataRow, unlike Add, which always wraps a row.
		MyBase.AddNullEntry()
		MyBase.Add(New Obj)
	End Sub

	Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
		' Expects colObject to be a LicenseeDirectory.Obj; any other type makes the CType throw.
		' Like AddDefault, it writes to the item that MyBase.Clone appended last.
		MyBase.Clone(colObject)
		Dim sourceObj As Obj = CType(colObject, Obj)
		With Item(Me.Count - 1)
			.RIS = sourceObj.RIS
			.BusinessContact = sourceObj.BusinessContact
			.PrimaryTechnician = sourceObj.PrimaryTechnician
			.AlternateTechnician = sourceObj.AlternateTechnician
			.Contact1 = sourceObj.Contact1
			.Address1 = sourceObj.Address1
			.AttentionAddress1 = sourceObj.AttentionAddress1
			.Contact2 = sourceObj.Contact2
			.Address2 = sourceObj.Address2
			.AttentionAddress2 = sourceObj.AttentionAddress2
			.Contact3 = sourceObj.Contact3
			.Address3 = sourceObj.Address3
			.AttentionAddress3 = sourceObj.AttentionAddress3
			.ContactShippingContact = sourceObj.ContactShippingContact
			.ContactShippingAddress = sourceObj.ContactShippingAddress
			.AttentionShippingAddress = sourceObj.AttentionShippingAddress
			' LastUpdate is the only field not copied from the source. It takes today's date with
			' a midnight time, so two clones made on the same day get the same value.
			.LastUpdate = DateAndTime.Today
		End With
	End Sub

	Protected Overrides Sub InitPropertyMappings()
		' Each entry pairs a property name with a column name; the two are identical for every
		' field here.
		MyBase.InitPropertyMappings()
		With PropertyMappings
			.Add("RIS", "RIS")
			.Add("BusinessContact", "BusinessContact")
			.Add("PrimaryTechnician", "PrimaryTechnician")
			.Add("AlternateTechnician", "AlternateTechnician")
			.Add("Contact1", "Contact1")
			.Add("Address1", "Address1")
			.Add("AttentionAddress1", "AttentionAddress1")
			.Add("Contact2", "Contact2")
			.Add("Address2", "Address2")
			.Add("AttentionAddress2", "AttentionAddress2")
			.Add("Contact3", "Contact3")
			.Add("Address3", "Address3")
			.Add("AttentionAddress3", "AttentionAddress3")
			.Add("ContactShippingContact", "ContactShippingContact")
			.Add("ContactShippingAddress", "ContactShippingAddress")
			.Add("AttentionShippingAddress", "AttentionShippingAddress")
			.Add("LastUpdate", "LastUpdate")
		End With
	End Sub

	Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
		' Returns by assigning to the function name; the GenericLookup result is cast to Obj and
		' throws if it is another type.
		Lookup = CType(GenericLookup(whereClause), Obj)
	End Function

	Public Function TranslateFilter(ByVal filterCriteria As String) As String
		' RIS is the column handed to the base translation here, whereas LinkContactAddress passes
		' its ID column.
		Return MyBase.TranslateFilter(filterCriteria, "RIS")
	End Function
End Class

Public NotInheritable Class Obj
	Inherits TeltaLia.Obj

	Public Sub New(ByVal row As DataRow)
		MyBase.New(row)
	End Sub

	Public Sub New()
		MyBase.New()
	End Sub

	Public Property RIS() As String
		Get
			Return CType(GetValue("RIS"), String)
		End Get
		Set(ByVal Value As String)
			' Value must not be Nothing. For example, " r1 " is stored as "R1".
			MyBase.SetValue("RIS", Value.Trim.ToUpper)
		End Set
	End Property

	''' <summary>
	''' Key fields are plain integers; AddDefault uses 0 for a key that has not been chosen yet.
	''' </summary>
	Public Property BusinessContact() As Int32
		Get
			Return CType(GetValue("BusinessContact"), Int32)
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetValue("BusinessContact", Value)
		End Set
	End Property

	Public Property PrimaryTechnician() As Int32
		Get
			Return CType(GetValue("PrimaryTechnician"), Int32)
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetValue("PrimaryTechnician", Value)
		End Set
	End Property

	Public Property AlternateTechnician() As Int32
		Get
			Return CType(GetValue("AlternateTechnician"), Int32)
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetValue("AlternateTechnician", Value)
		End Set
	End Property

	Public Property Contact1() As Int32
		Get
			Return CType(GetValue("Contact1"), Int32)
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetValue("Contact1", Value)
		End Set
	End Property

	Public Property Address1() As Int32
		Get
			Return CType(GetValue("Address1"), Int32)
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetValue("Address1", Value)
		End Set
	End Property

	Public Property AttentionAddress1() As String
		Get
			Return CType(GetValue("AttentionAddress1"), String)
		End Get
		Set(ByVal Value As String)
			' Each Attention string is trimmed and upper-cased, so " attn: dock " becomes "ATTN:
			' DOCK".
			MyBase.SetValue("AttentionAddress1", Value.Trim.ToUpper)
		End Set
	End Property

	Public Property Contact2() As Int32
		Get
			Return CType(GetValue("Contact2"), Int32)
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetValue("Contact2", Value)
		End Set
	End Property

	Public Property Address2() As Int32
		Get
			Return CType(GetValue("Address2"), Int32)
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetValue("Address2", Value)
		End Set
	End Property

	Public Property AttentionAddress2() As String
		Get
			Return CType(GetValue("AttentionAddress2"), String)
		End Get
		Set(ByVal Value As String)
			MyBase.SetValue("AttentionAddress2", Value.Trim.ToUpper)
		End Set
	End Property

	Public Property Contact3() As Int32
		Get
			Return CType(GetValue("Contact3"), Int32)
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetValue("Contact3", Value)
		End Set
	End Property

	Public Property Address3() As Int32
		Get
			Return CType(GetValue("Address3"), Int32)
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetValue("Address3", Value)
		End Set
	End Property

	Public Property AttentionAddress3() As String
		Get
			Return CType(GetValue("AttentionAddress3"), String)
		End Get
		Set(ByVal Value As String)
			MyBase.SetValue("AttentionAddress3", Value.Trim.ToUpper)
		End Set
	End Property

	Public Property ContactShippingContact() As Int32
		Get
			Return CType(GetValue("ContactShippingContact"), Int32)
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetValue("ContactShippingContact", Value)
		End Set
	End Property

	Public Property ContactShippingAddress() As Int32
		Get
			Return CType(GetValue("ContactShippingAddress"), Int32)
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetValue("ContactShippingAddress", Value)
		End Set
	End Property

	Public Property AttentionShippingAddress() As String
		Get
			Return CType(GetValue("AttentionShippingAddress"), String)
		End Get
		Set(ByVal Value As String)
			MyBase.SetValue("AttentionShippingAddress", Value.Trim.ToUpper)
		End Set
	End Property

	Public Property LastUpdate() As Date
		Get
			' Read with a plain CType, so a DBNull in the column throws; Clone always sets it, but
			' AddDefault does not.
			Return CType(GetValue("LastUpdate"), Date)
		End Get
		Set(ByVal Value As Date)
			MyBase.SetValue("LastUpdate", Value)
		End Set
	End Property

	''' <summary>
	''' Address1List, Address2List, Address3List and ContactShippingAddressList all return the same
	''' ReferenceLookup.AddressKeys object. Each key field still has its own list property.
	''' </summary>
	Public ReadOnly Property Address1List() As Address.Collection
		Get
			Return MyParent.ReferenceLookup.AddressKeys
		End Get
	End Property

	Public ReadOnly Property Address2List() As Address.Collection
		Get
			Return MyParent.ReferenceLookup.AddressKeys
		End Get
	End Property

	Public ReadOnly Property Address3List() As Address.Collection
		Get
			Return MyParent.ReferenceLookup.AddressKeys
		End Get
	End Property

	Public ReadOnly Property AlternateTechnicianList() As Contact.Collection
		Get
			' Every contact list property returns the same ReferenceLookup.ContactKeys object.
			Return MyParent.ReferenceLookup.ContactKeys
		End Get
	End Property

	Public ReadOnly Property BusinessContactList() As Contact.Collection
		Get
			Return MyParent.ReferenceLookup.ContactKeys
		End Get
	End Property

	Public ReadOnly Property Contact1List() As Contact.Collection
		Get
			Return MyParent.ReferenceLookup.ContactKeys
		End Get
	End Property

	Public ReadOnly Property Contact2List() As Contact.Collection
		Get
			Return MyParent.ReferenceLookup.ContactKeys
		End Get
	End Property

	Public ReadOnly Property Contact3List() As Contact.Collection
		Get
			Return MyParent.ReferenceLookup.ContactKeys
		End Get
	End Property

	Public ReadOnly Property ContactShippingAddressList() As Address.Collection
		Get
			Return MyParent.ReferenceLookup.AddressKeys
		End Get
	End Property

	Public ReadOnly Property ContactShippingContactList() As Contact.Collection
		Get
			Return MyParent.ReferenceLookup.ContactKeys
		End Get
	End Property

	Public ReadOnly Property PrimaryTechnicianList() As Contact.Collection
		Get
			Return MyParent.ReferenceLookup.ContactKeys
		End Get
	End Property

	Public ReadOnly Property RISList() As RIS.Collection
		Get
			' RIS choices come from ReferenceLookup.RISes, a different list from the
			' ReceivingCountries used by the INMTS record.
			Return MyParent.ReferenceLookup.RISes
		End Get
	End Property

End Class

End Namespace
