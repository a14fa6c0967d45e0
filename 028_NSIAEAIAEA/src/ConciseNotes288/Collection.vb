' Concise notes that belong to a 288 header. The collection narrows its rows to those whose
' VersionID matches the parent header and builds typed items from data rows. The header assigns
' itself as ParentObject, and ParentCriteria then reads that header to build its filter
' expression. Each item reaches back to the same header through its collection's ParentObject.
Imports NS_Base.NSBase
Imports GalnoNix.Utility

Namespace ConciseNotes288

  ''' <summary>
  ''' ConciseNotes288 class, working as collection for ConciseNotes288 class
  ''' </summary>
  Public Class Collection
    Inherits NS_IAEA.IAEA.ConciseNotes.Collection

#Region "Properties"
    ''' <summary>
    ''' With no header, the base criteria is returned unchanged. Otherwise the result is the mapped
    ''' VersionID column name, then " = ", then the header's VersionID, with 0 chosen when the
    ''' stored VersionID is DBNull; for example, a header holding 7 yields the column name followed
    ''' by " = 7".
    ''' </summary>
    Public Overrides ReadOnly Property ParentCriteria() As String
#If Not LSDUI Then
      Get
        If ParentHeader Is Nothing Then Return MyBase.ParentCriteria
        Return "" & DataFieldName("VersionID") & " = " & _
                  IIf(ParentObject.GetValue("VersionID") Is DBNull.Value, 0, ParentHeader.VersionID).ToString
      End Get
#End If
    End Property
    Public Property ParentHeader() As NS_IAEA.IAEA.Header288.Obj
#If Not LSDUI Then
      Get
        Return CType(ParentObject, NS_IAEA.IAEA.Header288.Obj)
      End Get
      Set(ByVal Value As NS_IAEA.IAEA.Header288.Obj)
        ParentObject = Value
      End Set
#End If
    End Property

    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
#If Not LSDUI Then
      Get
        Return CType(MyBase.BaseItem(index), NS_IAEA.IAEA.ConciseNotes288.Obj)
      End Get
#End If
    End Property
#End Region

#Region "Public Methods"
    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
      Add(New Obj(row))
    End Sub

    Public Overrides Sub AddNullEntry()
      Add(New Obj())
    End Sub
#End Region

  End Class


  ''' <summary>
  ''' Obj class as item of the ConciseNotes288 collection class
  ''' </summary>
  Public Class Obj
    Inherits NS_IAEA.IAEA.ConciseNotes.Obj

#Region "Constructor"
    Public Sub New(ByVal row As System.Data.DataRow)
      MyBase.New(row)
    End Sub
    Public Sub New()
      MyBase.New()
    End Sub
#End Region

#Region "Protected Properties"
    Protected Overrides ReadOnly Property MyParentObj() As LSInterface.IGridObject
      Get
#If Not LSDUI Then
        ' The item's parent object is the ParentObject of its collection, cast to a 288 header, so
        ' CType throws if the collection was parented by anything else.
        Return CType(Parent.ParentObject, NS_IAEA.IAEA.Header288.Obj)
#End If
      End Get
    End Property
#End Region

  End Class
End Namespace
