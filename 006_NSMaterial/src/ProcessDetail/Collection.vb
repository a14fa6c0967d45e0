' Holds the detail lines of one process as typed Obj items, each line carrying an error ID, a
' description and exclusion fields. ParentProcess supplies the ProcessID that limits the rows
' through ParentCriteria and stamps new rows in AddDefault. Process.Obj.ProcessDetails sets that
' parent whenever it hands out the collection.
Imports LSBase

Namespace ProcessDetail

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

  Public Overrides ReadOnly Property ParentCriteria As String
    Get
      If ParentProcess Is Nothing Then
        Return MyBase.ParentCriteria
      End If

      With ParentProcess
        ' For a process with ProcessID 25 this yields the mapped ProcessID column followed by " =
        ' 25". Without a parent process the base criteria apply.
        Return DataFieldName("ProcessID") & " = " & .ProcessID
      End With
    End Get
  End Property

  Friend Property ParentProcess() As Process.Obj
    Get
      Return CType(ParentObject, Process.Obj)
    End Get
    Set(ByVal Value As Process.Obj)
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
      .ProcessID = ParentProcess.ProcessID
      .LineNumber = 0
      ' ExcludeError and ExcludeComments go through setters that write only when the parent
      ' process is editable, so under a read-only process these two defaults are not stored.
      .ExcludeError = False
      .ExcludeComments = ""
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
      .Add("ErrorID", "ErrorID")
      .Add("LineNumber", "LineNumber")
      .Add("ExcludeError", "ExcludeError")
      .Add("ErrorDescription", "ErrorDescription")
      .Add("ExcludeComments", "ExcludeComments")
    End With
  End Sub

#End Region

#Region " Lookup "

  Protected Shadows Function Lookup(ByVal whereClause As String) As Obj
    Return CType(GenericLookup(whereClause), Obj)
  End Function

  Public Function LookupProcessByID(ByVal ProcessID As Integer) As Integer
    ' Returns the given ProcessID when any detail line for it exists, else 0.
    Dim foundItem As Obj = Lookup(DataFieldName("ProcessID") & " = " & ProcessID)

    If foundItem Is Nothing Then
      Return 0
    Else
      Return foundItem.ProcessID
    End If
  End Function

#End Region

  Public Overrides Sub Refresh()
    MyBase.Refresh(False)
  End Sub

End Class

End Namespace
