' Wraps one process detail row, exposing its IDs, line number, exclusion flag and comment. Both
' exclusion setters defer to the owning Process.Obj and silently drop writes when it is not
' editable. This row's Editable is that same process's value.
Imports LSBase
Imports NS_Utility.Utility

Namespace ProcessDetail

Public Class Obj
  Inherits NS_Base.NSBase.NSBaseObject

  Public Sub New(ByVal row As DataRow)
    MyBase.New(row)
  End Sub

  Public Sub New()
    MyBase.New()
  End Sub

#Region " Data Access "

  Public Property ProcessID() As Integer
    Get
      Return Convert.ToInt32(GetValue("ProcessID"))
    End Get
    Set(ByVal Value As Integer)
      SetValue("ProcessID", Value)
    End Set
  End Property

  Public Property ErrorID() As Integer
    Get
      Return Convert.ToInt32(GetValue("ErrorID"))
    End Get
    Set(ByVal Value As Integer)
      SetValue("ErrorID", Value)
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

  Public Property ExcludeError() As Boolean
    Get
      ' The flag is stored through ConvertBooleanToString and read back through ConvertToBoolean,
      ' both from NS_Utility.Utility.
      Return ConvertToBoolean(GetValue("ExcludeError"))
    End Get
    Set(ByVal Value As Boolean)
      ' Error must be marked editable before it can be excluded
      If Me.MyParentObj.Editable Then SetValue("ExcludeError", ConvertBooleanToString(Value))
    End Set
  End Property

  Public Property ExcludeComments() As String
    Get
      Return Convert.ToString(GetValue("ExcludeComments"))
    End Get
    Set(ByVal Value As String)
      ' Error must be marked editable before it can be excluded
      If Me.MyParentObj.Editable Then SetValue("ExcludeComments", Value.Trim.ToUpper)
    End Set
  End Property

#End Region

#Region " Parent "

  Protected Shadows ReadOnly Property MyParent() As Collection
    Get
      Return CType(Parent, Collection)
    End Get
  End Property

  Protected ReadOnly Property MyParentObj() As Process.Obj
    Get
      ' Casts the parent collection's owner to Process.Obj, which Process.Obj.ProcessDetails sets
      ' to itself on every access.
      Return CType(Parent.ParentObject, Process.Obj)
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
