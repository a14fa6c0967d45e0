' Wraps rows of the Contact table as typed Obj records kept in a Collection built on
' TeltaLia.Collection and keyed by ContactKey. ParentCriteria is not overridden, so the loading
' filter comes from the base class. AddDefault and Clone let the base append an object and then
' fill in the last item: AddDefault gives it a key from BaseCollection.MaxID, and Clone copies the
' name, phone, title, fax and email fields. Every text setter trims and upper-cases its value
' before storing it through SetValue.
#Region " NS_ Namespace Imports "
Imports LSSERVICEPROVIDERLib
Imports CyviLioHandler.CyviLioHandler
Imports CyviLioHandler.ExceptionConstants

Imports ObvoTix.Base
Imports RalraLor.TeltaLia

#End Region

#Region " Contact Collection Class "
Namespace Contact

Public NotInheritable Class Collection : Inherits TeltaLia.Collection

  Public Sub New()
    MyBase.New()
  End Sub

  Public Sub New(ByVal p_auditFlag As Boolean)
    MyBase.New(p_auditFlag)
  End Sub

#Region " Public members "

''' <summary>
''' Casts the base item to Obj; an item of another type makes the cast fail.
''' </summary>
Public Default ReadOnly Property Item(ByVal index As Integer) As Obj
		Get
			Return( CType(BaseItem(index), Obj) )
		End Get
	End Property

#End Region


#Region " Table Definitions "
  Public Overrides ReadOnly Property TableName() As String
    Get
      Return("Contact")
    End Get
  End Property
#End Region

#Region " Collection Management "

  Protected Overrides Sub Add(row As System.Data.DataRow)
    ' Each loaded row is wrapped in a Contact Obj before the base stores it.
    MyBase.Add(New Obj(row))
  End Sub

  Public Overrides Sub AddDefault()
    'Add a single default object
    Dim p_Obj As Obj
    MyBase.AddDefault()

    'Set additional default object properties
    p_Obj = Me(Count - 1)
    With p_Obj
      ' Only the key is set here; every other field keeps what the base default gave it.
      .ContactKey = BaseCollection.MaxID
    End With
  End Sub

  Public Overrides Sub AddNullEntry()
    ' After the base step, an Obj built without a row is appended as the null entry.
    MyBase.AddNullEntry()

    'Add single null entry.
    Add(New Obj())
  End Sub

  Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
    MyBase.Clone(colObject)

    Dim p_Obj As Obj
    Dim p_newObj As Obj
    p_Obj = CType(colObject, Obj)
    ' The base clone has just appended the copy, so the last item is the new object; ContactKey is
    ' not copied here.
    p_newObj = Me(Count - 1)

    With p_Obj
      p_newObj.LastName = .LastName
      p_newObj.FirstName = .FirstName
      p_newObj.MiddleInitial = .MiddleInitial
      p_newObj.CommercialPhone = .CommercialPhone
      p_newObj.FTSPhone = .FTSPhone
      p_newObj.JobTitle = .JobTitle
      p_newObj.Fax = .Fax
      p_newObj.Email = .Email
    End With

  End Sub

  Protected Overrides Sub InitPropertyMappings()
    MyBase.InitPropertyMappings()

    Dim p_SortedList As SortedList
    p_SortedList = Me.PropertyMappings

    ' SortedList.Add throws on a repeated key, so this must run once per list and the base must
    ' not map these names; each property maps to a same-named column.
    p_SortedList.Add("ContactKey", "ContactKey")
    p_SortedList.Add("LastName", "LastName")
    p_SortedList.Add("FirstName", "FirstName")
    p_SortedList.Add("MiddleInitial", "MiddleInitial")
    p_SortedList.Add("CommercialPhone", "CommercialPhone")
    p_SortedList.Add("FTSPhone", "FTSPhone")
    p_SortedList.Add("JobTitle", "JobTitle")
    p_SortedList.Add("Fax", "Fax")
    p_SortedList.Add("Email", "Email")

  End Sub

  Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
    Return CType(GenericLookup(whereClause), Obj)
  End Function

  Public Overloads Function TranslateFilter(ByVal filterCriteria As String) As String
    ' The base translation is given ContactKey as the key field for this table.
    Return(MyBase.TranslateFilter(filterCriteria, "ContactKey"))
  End Function
#End Region

End Class
#End Region

#Region " Contact Object Class "
Public NotInheritable Class Obj : Inherits TeltaLia.Obj

  Public Sub New(row As System.Data.DataRow)
    MyBase.New(row)
  End Sub

  Public Sub New()
    MyBase.New()
  End Sub


  Public Property ContactKey() As Integer
    Get
      Return(CInt(GetValue("ContactKey")))
    End Get
    Set(Value As Integer)
      SetValue("ContactKey", Value)
    End Set
  End Property

  Public Property LastName() As String
    Get
      Return(CStr(GetValue("LastName")))
    End Get
    Set(Value As String)
      ' Trimmed and upper-cased on store, so " smith " is saved as "SMITH"; a Nothing value throws
      ' before SetValue.
      SetValue("LastName", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property FirstName() As String
    Get
      Return(CStr(GetValue("FirstName")))
    End Get
    Set(Value As String)
      SetValue("FirstName", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property MiddleInitial() As String
    Get
      Return(CStr(GetValue("MiddleInitial")))
    End Get
    Set(Value As String)
      SetValue("MiddleInitial", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property CommercialPhone() As String
    Get
      Return(CStr(GetValue("CommercialPhone")))
    End Get
    Set(Value As String)
      ' Phone text is upper-cased too, which only changes any letters it holds.
      SetValue("CommercialPhone", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property FTSPhone() As String
    Get
      Return(CStr(GetValue("FTSPhone")))
    End Get
    Set(Value As String)
      SetValue("FTSPhone", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property JobTitle() As String
    Get
      Return(CStr(GetValue("JobTitle")))
    End Get
    Set(Value As String)
      SetValue("JobTitle", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property Fax() As String
    Get
      Return(CStr(GetValue("Fax")))
    End Get
    Set(Value As String)
      SetValue("Fax", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property Email() As String
    Get
      Return(CStr(GetValue("Email")))
    End Get
    Set(Value As String)
      ' Email is upper-cased like every other text field, so an address entered in lower case
      ' reads back in capitals.
      SetValue("Email", Value.Trim.ToUpper)
    End Set
  End Property

End Class
#End Region

End Namespace
