' Holds the concise notes of a material as typed Obj items over the "ConciseNote" table. Add wraps
' each DataRow in an Obj, and AddDefault numbers each new note by its position in the list. The
' property mappings tie each Obj property to a column of the same name. ParentMaterial records the
' owning material in the base ParentObject.
Imports LSBase

Namespace ConciseNote

Public Class Collection
  Inherits NS_Base.NSBase.NSBaseCollection

#Region " Type Safe Item "

  Default Public Shadows ReadOnly Property NSBaseItem(ByVal index As Integer) As Obj
    Get
      Return CType(MyBase.BaseItem(index), Obj)
    End Get
  End Property

#End Region

#Region " Table "

  Public Overrides ReadOnly Property TableName As String
    Get
      Return "ConciseNote"
    End Get
  End Property

  Public Overrides ReadOnly Property TableNames As String
    Get
      Return TableName
    End Get
  End Property

#End Region

#Region " Parent "

  Friend Property ParentMaterial() As Material.Obj
    Get
      Return CType(ParentObject, Material.Obj)
    End Get
    Set(ByVal Value As Material.Obj)
      ParentObject = Value
    End Set
  End Property

#End Region

#Region " Add "

  Protected Overrides Sub Add(ByVal row As DataRow)
    MyBase.Add(New Obj(row))
  End Sub

  Public Overrides Sub AddDefault()
    MyBase.AddDefault()

    ' Relies on MyBase.AddDefault having appended the new note last. Count already includes it, so
    ' when two notes are present the new one gets LineNumber 3.
    With NSBaseItem(Count - 1)
      .LineNumber = Count
    End With
  End Sub

  Public Overrides Sub AddNullEntry()
    MyBase.AddNullEntry()

    MyBase.Add(New Obj)
  End Sub

#End Region

#Region " Property mapping "

  Protected Overrides Sub InitPropertyMappings()
    MyBase.InitPropertyMappings()

    With PropertyMappings
      .Add("MaterialID", "MaterialID")
      .Add("EntryReference", "EntryReference")
      .Add("LineNumber", "LineNumber")
      .Add("ConciseNoteText", "ConciseNoteText")

    End With
  End Sub

#End Region

#Region " Lookup "

  Protected Shadows Function Lookup(ByVal whereClause As String) As Obj
    Return CType(GenericLookup(whereClause), Obj)
  End Function

  Public Function LookupConcsieNoteBymaterialID(ByVal MaterialID As Integer) As Integer
    ' Returns the requested MaterialID when a matching note exists and 0 otherwise, so a call with
    ' 12 yields 12 or 0. An ID that is itself 0 can't be told apart from no match.
    Dim foundItem As Obj = Lookup(DataFieldName("MaterialID") & " = " & MaterialID)

    If foundItem Is Nothing Then
      Return 0
    Else
      Return foundItem.MaterialID
    End If
  End Function

#End Region

#Region " Properties "

  Public Overrides Sub Refresh()
    MyBase.Refresh(False)

  End Sub

#End Region

End Class

End Namespace
