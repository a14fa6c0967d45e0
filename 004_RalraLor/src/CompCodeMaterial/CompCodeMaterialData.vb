' Wraps rows of the CompCodeMaterial table as typed Obj records kept in a Collection built on
' TeltaLia.Collection. The collection's parent must be a CompCode.Obj: ParentCriteria turns its
' CompCodeID into the loading filter, and AddDefault copies its CompCodeID and CompCode into each
' new record. AddDefault and Clone both let the base class append the new object first and then
' fill in the last item, so they rely on the base adding exactly one object at the end. Each Obj
' reads and writes named fields through GetValue and SetValue, trimming and upper-casing every
' text it stores.
#Region " LSNS Namespace Imports "
Imports LSSERVICEPROVIDERLib
Imports CyviLioHandler.CyviLioHandler
Imports CyviLioHandler.ExceptionConstants

Imports ObvoTix.Base
Imports RalraLor.TeltaLia
#End Region

#Region " Component Code Material Collection Class "
Namespace CompCodeMaterial

Public NotInheritable Class Collection : Inherits TeltaLia.Collection

  Public Sub New()
    MyBase.New()
  End Sub

  Public Sub New(ByVal p_auditFlag As Boolean)
    MyBase.New(p_auditFlag)
  End Sub

  ''' <summary>
  ''' Casts the base item to Obj so callers get the typed fields; an item of any other type makes
  ''' the cast fail.
  ''' </summary>
  Public Default ReadOnly Property Item(ByVal index As Integer) As Obj
    Get
      Return CType(BaseItem(index), Obj)
    End Get
  End Property

#Region " Table Definitions "
  Public Overrides ReadOnly Property TableName() As String
    Get
      Return("CompCodeMaterial")
    End Get
  End Property
#End Region

#Region " Filter Definitions "
  Public Overrides ReadOnly Property ParentCriteria() As String
    Get
      ' With no parent set, the filter is whatever the base class returns.
      If ParentCompCode Is Nothing Then Return(MyBase.ParentCriteria)
      With ParentCompCode
        ' Audit rows keep their keys as text in KeyFields, so the parent is matched by pattern;
        ' for CompCodeID 12 the text CompCodeID=12 must end KeyFields or be followed by the ; of
        ' the next key. Column names come from DataFieldName.
        If AUDIT_FLAG Then
            Return("(" & DataFieldName("KeyFields") & " Like '%" & DataFieldName("CompCodeID") & "=" & .CompCodeID & "' OR " & DataFieldName("KeyFields") & " Like '%" & DataFieldName("CompCodeID") & "=" & .CompCodeID & ";%')")
        Else
            ' Non-audit rows hold the key in its own column, so CompCodeID 12 gives the plain
            ' comparison column = 12.
            Return(DataFieldName("CompCodeID") & " = " & .CompCodeID.ToString)
        End If
      End With
    End Get
  End Property

  ''' <summary>
  ''' Wraps the base ParentObject; the getter casts, so a parent of another type fails here and in
  ''' AddDefault.
  ''' </summary>
  Friend Property ParentCompCode() As CompCode.Obj
    Get
      Return(CType(ParentObject, CompCode.Obj))
    End Get
    Set(Value As CompCode.Obj)
      ParentObject = Value
    End Set
  End Property
#End Region

#Region " Collection Management "

  Protected Overrides Sub Add(row As System.Data.DataRow)
    MyBase.Add(New Obj(row))
  End Sub

  Public Overrides Sub AddDefault()
    'Add a single default object
    Dim p_Obj As Obj
    MyBase.AddDefault()

    'Set additional default object properties
    p_Obj = Me(Count - 1)
    With p_Obj
      ' The new key is read from BaseCollection.MaxID at the moment the row is added.
      .CompCodeMaterialID = BaseCollection.MaxID
      ' ParentObject must be set before AddDefault: with no parent the cast gives Nothing and
      ' reading CompCodeID throws.
      .CompCodeID = CType(ParentObject, CompCode.Obj).CompCodeID
      .CompCode = ParentCompCode.CompCode
    End With
  End Sub

  Public Overrides Sub AddNullEntry()
    ' After the base step, an empty Obj built without a row is appended as the null entry.
    MyBase.AddNullEntry()

    'Add single null entry.
    Add(New Obj())
  End Sub

  Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
    MyBase.Clone(colObject)

    Dim p_Obj As Obj
    Dim p_newObj As Obj
    p_Obj = CType(colObject, Obj)
    ' The base clone has just appended the copy, so the last item is the new object; only these
    ' three fields are copied here.
    p_newObj = Me(Count - 1)

    With p_Obj
      p_newObj.MaterialType = .MaterialType
      p_newObj.InventoryApplicability = .InventoryApplicability
      p_newObj.TransactionApplicability = .TransactionApplicability
    End With

  End Sub

  Protected Overrides Sub InitPropertyMappings()
    ' SortedList.Add throws on a key already present, so these names must not also be added by the
    ' base or added twice; each property maps to a column of the same name.
    MyBase.InitPropertyMappings()

    Dim p_SortedList As SortedList
    p_SortedList = Me.PropertyMappings

    p_SortedList.Add("CompCodeMaterialID", "CompCodeMaterialID")
    p_SortedList.Add("CompCodeID", "CompCodeID")
    p_SortedList.Add("CompCode", "CompCode")
    p_SortedList.Add("MaterialType", "MaterialType")
    p_SortedList.Add("InventoryApplicability", "InventoryApplicability")
    p_SortedList.Add("TransactionApplicability", "TransactionApplicability")

  End Sub

  Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
    Return CType(GenericLookup(whereClause), Obj)
  End Function

  Public Overloads Function TranslateFilter(ByVal filterCriteria As String) As String
    ' The base translation is given CompCodeID as the key field for this table.
    Return(MyBase.TranslateFilter(filterCriteria, "CompCodeID"))
  End Function
#End Region

End Class
#End Region

#Region " Component Code Material Object Class "
Public NotInheritable Class Obj : Inherits TeltaLia.Obj

  Public Sub New(row As System.Data.DataRow)
    MyBase.New(row)
  End Sub

  Public Sub New()
    MyBase.New()
  End Sub


  Public Property CompCodeMaterialID() As Integer
    Get
      Return(CInt(GetValue("CompCodeMaterialID")))
    End Get
    Set(Value As Integer)
      SetValue("CompCodeMaterialID", Value)
    End Set
  End Property

  Public Property CompCodeID() As Integer
    Get
      Return(CInt(GetValue("CompCodeID")))
    End Get
    Set(Value As Integer)
      SetValue("CompCodeID", Value)
    End Set
  End Property

  Public Property CompCode() As String
    Get
      Return(CStr(GetValue("CompCode")))
    End Get
    Set(Value As String)
      ' Stored text is trimmed and upper-cased, so " ab " is saved as "AB"; a Nothing value throws
      ' before SetValue is reached.
      SetValue("CompCode", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property MaterialType() As String
    Get
      Return(CStr(GetValue("MaterialType")))
    End Get
    Set(Value As String)
      SetValue("MaterialType", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property InventoryApplicability() As String
    Get
      Return(CStr(GetValue("InventoryApplicability")))
    End Get
    Set(Value As String)
      SetValue("InventoryApplicability", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property TransactionApplicability() As String
    Get
      Return(CStr(GetValue("TransactionApplicability")))
    End Get
    Set(Value As String)
      SetValue("TransactionApplicability", Value.Trim.ToUpper)
    End Set
  End Property

  ''' <summary>
  ''' These lists are fetched from the parent's ReferenceLookup on every read, each by a fixed name;
  ''' nothing is cached in this object.
  ''' </summary>
  Public ReadOnly Property TransactionRestrictCodeList() As StaticData.Collection
    Get
      Return MyParent.ReferenceLookup.StaticDataList("RESTRICT CODE")
    End Get
  End Property
  Public ReadOnly Property MaterialTypeList() As MaterialType.Collection
    Get
      ' Returns the lookup's SMT member as it stands.
      Return MyParent.ReferenceLookup.SMT
    End Get
  End Property
  Public ReadOnly Property TransactionApplicabilityList() As StaticData.Collection
    Get
      Return MyParent.ReferenceLookup.StaticDataList("TRAN MAT ACCEPTANCE")
    End Get
  End Property
  Public ReadOnly Property InventoryApplicabilityList() As StaticData.Collection
    Get
      Return MyParent.ReferenceLookup.StaticDataList("INV MAT ACCEPTANCE")
    End Get
  End Property

End Class
#End Region

End Namespace
