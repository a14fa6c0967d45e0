' Wraps one concise-note row, reading each column through GetValue and writing through SetValue.
' The string setters trim and upper-case their input, so " ab " is stored as "AB", and a Nothing
' value throws at Trim before anything is written. Editing rights are not held here but taken from
' the material that owns the parent collection.
Imports LSBase

Namespace ConciseNote

Public Class Obj
  Inherits NS_Base.NSBase.NSBaseObject

  Public Sub New(ByVal row As DataRow)
    MyBase.New(row)
  End Sub

  Public Sub New()
    MyBase.New()
  End Sub

#Region " Data Access "


  Public Property MaterialID() As Integer
    Get
      ' Convert.ToInt32 throws on a DBNull column rather than returning 0.
      Return Convert.ToInt32(GetValue("MaterialID"))
    End Get
    Set(ByVal Value As Integer)
      SetValue("MaterialID", Value)
    End Set
  End Property

  Public Property EntryReference() As String
    Get
      Return Convert.ToString(GetValue("EntryReference"))
    End Get
    Set(ByVal Value As String)
      SetValue("EntryReference", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property LineNumber() As Integer
    Get
      Return Convert.ToInt32(GetValue("LineNumber"))
    End Get
    Set(ByVal Value As Integer)
      SetValue("LineNumber", Value)
    End Set
  End Property

  Public Property ConciseNoteText() As String
    Get
      Return Convert.ToString(GetValue("ConciseNoteText"))
    End Get
    Set(ByVal Value As String)
      SetValue("ConciseNoteText", Value.Trim.ToUpper)
    End Set
  End Property

#End Region

#Region " Parent "

  Friend Shadows ReadOnly Property MyParent() As Collection
    Get
      Return CType(Parent, Collection)
    End Get
  End Property

  Protected Overridable ReadOnly Property MyParentObj() As LSInterface.IGridObject
    Get
      ' Casts the parent collection's owner to NS_Material.Material.Obj. An owner of any other
      ' type makes this cast, and so Editable, throw.
      Return CType(Parent.ParentObject, NS_Material.Material.Obj)
    End Get
  End Property

  'Returns True if the Parent Obj is editable
  Public Overrides ReadOnly Property Editable As Boolean
    Get
      Return MyParentObj.Editable
    End Get
  End Property

#End Region

#Region " Status "

  Public Overrides Sub Delete()
    MyBase.Delete()

  End Sub

  Public Overrides Sub UnDelete()
    MyBase.UnDelete()
  End Sub

#End Region

End Class

End Namespace
