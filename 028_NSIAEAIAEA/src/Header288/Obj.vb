' A 288 header item that creates its concise-note and material child collections on first access
' and caches them. Each child shares the parent collection's error list and data, takes this
' header as its ParentObject, and is then filtered and refreshed. The header must belong to a
' Header288 collection, because MyParent supplies those errors and that data.
Imports NS_Base.NSBase

Namespace Header288

  ''' -----------------------------------------------------------------------------
  ''' Project	 : NS_IAEA
  ''' Class	 : Obj
  ''' -----------------------------------------------------------------------------
  Public Class Obj
    Inherits Header.Obj

#Region "Constructor"
    Public Sub New(ByVal row As System.Data.DataRow)
      MyBase.New(row)
    End Sub
    Public Sub New()
      MyBase.New()
    End Sub
#End Region

#Region "Members"
    Private mvarConciseNotes As NS_IAEA.IAEA.ConciseNotes288.Collection
    Private mvarMaterials As NS_IAEA.IAEA.Material288.Collection
#End Region

#Region "Properties"
    Public ReadOnly Property MyParent() As Collection
#If Not LSDUI Then
      Get
        Return CType(Parent, Collection)
      End Get
#End If
    End Property
    Public ReadOnly Property ConciseNotes() As NS_IAEA.IAEA.ConciseNotes288.Collection
#If Not LSDUI Then
      Get
        ' ParentObject is assigned before SetFilterCriteria and Refresh, so the child's
        ' ParentCriteria override, which reads this header's VersionID, has a header to read.
        ' Without one, it falls back to the base criteria.
        If mvarConciseNotes Is Nothing Then
          mvarConciseNotes = New NS_IAEA.IAEA.ConciseNotes288.Collection
          With mvarConciseNotes
            .Errors = MyParent.Errors
            .ParentObject = Me
            .AssignDataSet(MyParent.Data)
            .SetFilterCriteria()
            .Refresh()
          End With
        End If
        Return mvarConciseNotes
      End Get
#End If
    End Property

    Public ReadOnly Property IAEA288Materials() As NS_IAEA.IAEA.Material288.Collection
#If Not LSDUI Then
      Get
        ' The materials child filters on the header's IAEAVersionID rather than VersionID, through
        ' the ParentCriteria of Material288.
        If mvarMaterials Is Nothing Then
          mvarMaterials = New NS_IAEA.IAEA.Material288.Collection
          With mvarMaterials
            .Errors = MyParent.Errors
            .ParentObject = Me
            .AssignDataSet(MyParent.Data)
            .SetFilterCriteria()
            .Refresh()
          End With
        End If
        Return mvarMaterials
      End Get
#End If
    End Property

#End Region

  End Class

End Namespace
