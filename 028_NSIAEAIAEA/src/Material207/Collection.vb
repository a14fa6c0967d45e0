' Materials belonging to a 207 header, bound to the IAEA207Material table. The collection filters
' its rows by the header's IAEAVersionID and builds Material207.Obj items. Those items add a
' crpt_type text value to the inherited material fields, and that extra column is registered in
' the mappings alongside the base ones.
Imports NS_Base.NSBase
Imports ObvoTix.Base

Namespace Material207

  ''' -----------------------------------------------------------------------------
  ''' Project	 : NS_IAEA
  ''' Class	 : Collection
  ''' -----------------------------------------------------------------------------
  Public Class Collection
    Inherits NS_IAEA.IAEA.Material.Collection

#Region "Properties"
    Public Overrides ReadOnly Property ParentCriteria() As String
#If Not LSDUI Then
      Get
        If ParentHeader Is Nothing Then Return MyBase.ParentCriteria
        ' With no header, the base criteria applies. Otherwise the filter compares the mapped
        ' IAEAVersionID column with the header's IAEAVersionID, so a header holding 5 yields the
        ' column name followed by " = 5".
        Return "" & DataFieldName("IAEAVersionID") & " = " & ParentHeader.IAEAVersionID
      End Get
#End If
    End Property

    Public Property ParentHeader() As Header207.Obj
#If Not LSDUI Then
      Get
        Return CType(ParentObject, NS_IAEA.IAEA.Header207.Obj)
      End Get
      Set(ByVal Value As Header207.Obj)
        ParentObject = Value
      End Set
#End If
    End Property

    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
#If Not LSDUI Then
      Get
        Return CType(MyBase.BaseItem(index), NS_IAEA.IAEA.Material207.Obj)
      End Get
#End If
    End Property

    Public Overrides ReadOnly Property TableName() As String
#If Not LSDUI Then
      Get
        Return "IAEA207Material"
      End Get
#End If
    End Property

#End Region

#Region "Public Methods"
    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
      Add(New Material207.Obj(row))
    End Sub

    Public Overrides Sub AddNullEntry()
      MyBase.AddNullEntry()
      Add(New Material207.Obj())
    End Sub
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' The crpt_type mapping is added after the base material mappings and matches the key the item
    ''' below reads and writes.
    ''' </summary>
    Protected Overrides Sub InitPropertyMappings()
      MyBase.InitPropertyMappings()

#If Not LSDUI Then

      With Me.PropertyMappings
        .Add("crpt_type", "crpt_type")
      End With
#End If
    End Sub
#End Region

  End Class

  Public Class Obj
    Inherits NS_IAEA.IAEA.Material.Obj

#Region "Constructor"
    Public Sub New(ByVal row As System.Data.DataRow)
      MyBase.New(row)
    End Sub
    Public Sub New()
      MyBase.New()
    End Sub
#End Region

#Region "Properties"
    Public Property crpt_type() As String
#If Not LSDUI Then
      Get
        Return Convert.ToString(Me.GetValue("crpt_type"))
      End Get
      Set(ByVal Value As String)
        ' The value is trimmed and upper-cased before it is stored, so " x1 " is saved as "X1". A
        ' Nothing value makes Trim throw.
        Me.SetValue("crpt_type", Value.Trim.ToUpper)
      End Set
#End If
    End Property
#End Region

  End Class
End Namespace
