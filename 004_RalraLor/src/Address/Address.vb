Imports ObvoTix.Base

Namespace Address

''' <summary>
''' Collection of Address rows, each wrapped as an Address Obj.
''' </summary>
Public NotInheritable Class Collection : Inherits TeltaLia.Collection

  ''' <summary>
  ''' Both constructors only forward to the base; this class keeps no state of its own, and the
  ''' Boolean overload passes p_auditFlag through unchanged.
  ''' </summary>
  Public Sub New()
    MyBase.New()
  End Sub

  Public Sub New(ByVal p_auditFlag As Boolean)
    MyBase.New(p_auditFlag)
  End Sub

  ''' <summary>
  ''' Shadows rather than overrides, so code that holds this collection as the base Collection type
  ''' still gets the untyped base Item. The CType raises InvalidCastException if the stored item is
  ''' not an Address Obj.
  ''' </summary>
  Public Default Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
    Get
      Return CType(BaseItem(index), Obj)
    End Get
  End Property

  Public Overrides ReadOnly Property TableName() As String
    Get
      Return "Address"
    End Get
  End Property

  ''' <summary>
  ''' Each DataRow passed in is wrapped in a new Address Obj before the base stores it, which keeps
  ''' the typed indexer's cast valid.
  ''' </summary>
  Protected Overrides Sub Add(row As System.Data.DataRow)
    MyBase.Add(New Obj(row))
  End Sub

  ''' <summary>
  ''' Me(Count - 1) picks the record that the base call has just appended, so the key can only be
  ''' written after that call.
  ''' </summary>
  Public Overrides Sub AddDefault()
    MyBase.AddDefault()
    ' A new address gets a temporary negative key until it is saved.
    Me(Count - 1).AddressKey = BaseCollection.MaxID
  End Sub

  Public Overrides Sub AddNullEntry()
    MyBase.AddNullEntry()
    ' An Obj cannot be passed as a DataRow, so this call goes to the inherited overload that takes
    ' an Obj, not to the Add override above.
    Add(New Obj())
  End Sub

  ''' <summary>
  ''' colObject must be an Address Obj, or the CType raises InvalidCastException. The With block
  ''' writes to the last item, which assumes that the base Clone has appended the copy.
  ''' </summary>
  Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
    MyBase.Clone(colObject)
    Dim p_Obj As Obj = CType(colObject, Obj)
    ' AddressKey is not copied.
    With Me(Count - 1)
      ' The source getters use Convert.ToString, which returns empty text for DBNull, so these
      ' setters never receive Nothing. Copied text is trimmed and upper-cased again on the way in.
      .StreetAddress = p_Obj.StreetAddress
      .City = p_Obj.City
      .StateCode = p_Obj.StateCode
      .Zip = p_Obj.Zip
      .OuterEnvelope = p_Obj.OuterEnvelope
      .InnerEnvelope = p_Obj.InnerEnvelope
      .UnclassifiedEnvelope = p_Obj.UnclassifiedEnvelope
    End With
  End Sub

  Protected Overrides Sub InitPropertyMappings()
    ' The base mappings go in first. Then one pair is added for each column, and the two names in
    ' each pair are the same.
    MyBase.InitPropertyMappings()
    With PropertyMappings
      .Add("AddressKey", "AddressKey")
      .Add("StreetAddress", "StreetAddress")
      .Add("City", "City")
      .Add("StateCode", "StateCode")
      .Add("Zip", "Zip")
      .Add("OuterEnvelope", "OuterEnvelope")
      .Add("InnerEnvelope", "InnerEnvelope")
      .Add("UnclassifiedEnvelope", "UnclassifiedEnvelope")
    End With
  End Sub

  Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
    ' whereClause is passed through unchanged. If GenericLookup returns Nothing, the CType gives
    ' Nothing.
    Return CType(GenericLookup(whereClause), Obj)
  End Function

  Public Overloads Function TranslateFilter(ByVal filterCriteria As String) As String
    ' AddressKey is passed to the base translation as the field name.
    Return MyBase.TranslateFilter(filterCriteria, "AddressKey")
  End Function

End Class

''' <summary>
''' One address. Text setters trim and upper-case like the Contact ones; getters read DBNull as "".
''' </summary>
Public NotInheritable Class Obj : Inherits TeltaLia.Obj

  Public Sub New(row As System.Data.DataRow)
    MyBase.New(row)
  End Sub

  Public Sub New()
    MyBase.New()
  End Sub

  Public Property AddressKey() As Integer
    Get
      ' Convert.ToInt32 throws InvalidCastException on DBNull, so a row with a null AddressKey
      ' cannot be read here. A value of Nothing reads as 0.
      Return Convert.ToInt32(GetValue("AddressKey"))
    End Get
    Set(Value As Integer)
      SetValue("AddressKey", Value)
    End Set
  End Property

  Public Property StreetAddress() As String
    Get
      Return Convert.ToString(GetValue("StreetAddress"))
    End Get
    Set(Value As String)
      ' Value.Trim raises NullReferenceException if Value is Nothing. For example, "  12 elm st "
      ' is stored as "12 ELM ST".
      SetValue("StreetAddress", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property City() As String
    Get
      Return Convert.ToString(GetValue("City"))
    End Get
    Set(Value As String)
      SetValue("City", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property StateCode() As String
    Get
      Return Convert.ToString(GetValue("StateCode"))
    End Get
    Set(Value As String)
      SetValue("StateCode", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property Zip() As String
    Get
      Return Convert.ToString(GetValue("Zip"))
    End Get
    Set(Value As String)
      SetValue("Zip", Value.Trim.ToUpper)
    End Set
  End Property

  ''' <summary>
  ''' The text for the outer and inner envelopes of classified mail, and for unclassified mail.
  ''' </summary>
  Public Property OuterEnvelope() As String
    Get
      Return Convert.ToString(GetValue("OuterEnvelope"))
    End Get
    Set(Value As String)
      ' Envelope text is normalized like the address lines, so mixed-case envelope text comes back
      ' upper case.
      SetValue("OuterEnvelope", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property InnerEnvelope() As String
    Get
      Return Convert.ToString(GetValue("InnerEnvelope"))
    End Get
    Set(Value As String)
      SetValue("InnerEnvelope", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property UnclassifiedEnvelope() As String
    Get
      Return Convert.ToString(GetValue("UnclassifiedEnvelope"))
    End Get
    Set(Value As String)
      SetValue("UnclassifiedEnvelope", Value.Trim.ToUpper)
    End Set
  End Property

  Public ReadOnly Property StateCodeList() As StaticData.Collection
    Get
      ' The list is fetched through MyParent on every read and is not cached in the record.
      Return MyParent.ReferenceLookup.StaticDataList("STATE ABBREVIATIONS")
    End Get
  End Property

End Class

End Namespace
