' Materials belonging to a 288 header, bound to the IAEA288Material table and filtered by the
' header's IAEAVersionID. The item type adds no fields to the inherited material item, only
' constructors that pass the row through.
Imports NS_Base.NSBase
Imports ObvoTix.Base

Namespace Material288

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
        ' With no header, the base criteria is used. Otherwise the result is the mapped
        ' IAEAVersionID column name, " = ", and the header's IAEAVersionID, so a header holding 7
        ' gives " = 7" after the name.
        Return "" & DataFieldName("IAEAVersionID") & " = " & ParentHeader.IAEAVersionID
      End Get
#End If
    End Property
    Public Property ParentHeader() As Header288.Obj
#If Not LSDUI Then
      Get
        ' The cast throws when ParentObject holds anything other than a 288 header, so these
        ' materials must be parented by a Header288.Obj.
        Return CType(ParentObject, NS_IAEA.IAEA.Header288.Obj)
      End Get
      Set(ByVal Value As Header288.Obj)
        ParentObject = Value
      End Set
#End If
    End Property

    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
#If Not LSDUI Then
      Get
        Return CType(MyBase.BaseItem(index), NS_IAEA.IAEA.Material288.Obj)
      End Get
#End If
    End Property

    Public Overrides ReadOnly Property TableName() As String
#If Not LSDUI Then
      Get
        Return "IAEA288Material"
      End Get
#End If
    End Property

#End Region

#Region "Public Methods"
    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
      Add(New Material288.Obj(row))
    End Sub

    Public Overrides Sub AddNullEntry()
      MyBase.AddNullEntry()
      Add(New Material288.Obj())
    End Sub
#End Region

  End Class

  Public Class Obj
    Inherits Material.Obj

#Region "Constructor"
    Public Sub New(ByVal row As System.Data.DataRow)
      MyBase.New(row)
    End Sub
    Public Sub New()
      MyBase.New()
    End Sub
#End Region

  End Class
End Namespace
