' Holds the process records of a material as typed Obj items over the "Process" table. New items
' get their ProcessID from BaseCollection.MaxID. The property mappings tie each Obj property,
' including MaterialID and the user and status fields, to a column of the same name.
' ParentMaterial records the owning material in the base ParentObject.
Imports ObvoTix.Base

Namespace Process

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
      Return "Process"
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

    With NSBaseItem(Count - 1)
      ' Only ProcessID is filled in here; no other column is set by this override.
      .ProcessID = BaseCollection.MaxID()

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
      .Add("ProcessID", "ProcessID")
      .Add("ProcessCode", "ProcessCode")
      .Add("SubmittedBy", "SubmittedBy")
      .Add("ReportedByRIS", "ReportedByRIS")
      .Add("Status", "Status")
      .Add("RunNumber", "RunNumber")
      .Add("RIS", "RIS")
      .Add("WorkDate", "WorkDate")
      .Add("MaterialID", "MaterialID")
      .Add("SequenceNumber", "SequenceNumber")
      .Add("ChangedByUserId", "ChangedByUserId")
    End With
  End Sub

#End Region

#Region " Lookup "

  Protected Shadows Function Lookup(ByVal whereClause As String) As Obj
    Return CType(GenericLookup(whereClause), Obj)
  End Function

  Public Function LookupProcessByID(ByVal ProcessID As Integer) As Integer
    ' Returns ProcessID itself when a process with that ID exists and 0 otherwise; for 25 the
    ' result is 25 or 0.
    Dim foundItem As Obj = Lookup(DataFieldName("ProcessID") & " = " & ProcessID)

    If foundItem Is Nothing Then
      Return 0
    Else
      Return foundItem.ProcessID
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
