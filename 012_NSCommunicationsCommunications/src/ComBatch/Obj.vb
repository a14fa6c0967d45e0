' Wraps one ComBatch DataRow and exposes its columns as typed properties, read through GetValue
' and written through SetValue. Text columns are trimmed and upper-cased on write. Weights are
' read back as NullableDouble, and a missing value comes back as 0. The material type list is
' reached through the owning Collection, so that member needs the object to sit in one. Close and
' the editable flag are kept in memory only.
Imports NS_Base

Namespace ComBatch
Public Class Obj
  Inherits NSBase.NSBaseObject

  ''' <summary>
  ''' Used by Collection.Add to wrap each row loaded from the ComBatch table.
  ''' </summary>
  Public Sub New(ByVal row As DataRow)
    MyBase.New(row)
  End Sub

  Public Sub New()
  End Sub

#Region "ComBatch Class Implementation"
  'Structure Obj Class

  Public Property ComBatchId() As Integer
    Get
      ' Convert.ToInt32 throws on a DBNull column, so the row must hold an id before this is read.
      Return (Convert.ToInt32(Me.GetValue("ComBatchId")))
    End Get
    Set(ByVal Value As Integer)
      Me.SetValue("ComBatchId", Value)
    End Set
  End Property

  Public Property HeaderId() As Integer
    Get
      Return (Convert.ToInt32(Me.GetValue("HeaderId")))
    End Get
    Set(ByVal Value As Integer)
      Me.SetValue("HeaderId", Value)
    End Set
  End Property

  Public Property Batch() As String
    Get
      Return (Convert.ToString(Me.GetValue("Batch")))
    End Get
    Set(ByVal Value As String)
      ' Normalises the value before storing it: " b12x " is stored as "B12X". A Nothing value
      ' throws, because Trim is called on it.
      Me.SetValue("Batch", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property MaterialType() As String
    Get
      Return (Convert.ToString(Me.GetValue("MaterialType")))
    End Get
    Set(ByVal Value As String)
      Me.SetValue("MaterialType", Value.Trim.ToUpper)

    End Set
  End Property

  Public Property ElementWeight() As ObvoTix.Base.NullableDouble
    Get
      Dim lobj As Object
      lobj = Me.GetValue("ElementWeight")
      ' A DBNull column reads as 0, not as a null NullableDouble. The setter also writes 0 for a
      ' null value, so a null written here reads back as 0.
      If lobj Is DBNull.Value Then
        Return (New ObvoTix.Base.NullableDouble(0))
      End If
      Return (New ObvoTix.Base.NullableDouble(Convert.ToDouble(Me.GetValue("ElementWeight"))))
    End Get
    Set(ByVal Value As ObvoTix.Base.NullableDouble)
      If Value.IsNull Then
        Me.SetValue("ElementWeight", 0)
      Else
        Me.SetValue("ElementWeight", Value.Value)

      End If
    End Set
  End Property

  Public Property IsotopeWeight() As ObvoTix.Base.NullableDouble
    Get
      Dim lobj As Object
      lobj = Me.GetValue("IsotopeWeight")
      ' Same rule as ElementWeight: DBNull and a null value both end up as 0.
      If lobj Is DBNull.Value Then
        Return (New ObvoTix.Base.NullableDouble(0))
      End If
      Return (New ObvoTix.Base.NullableDouble(Convert.ToDouble(Me.GetValue("IsotopeWeight"))))
    End Get
    Set(ByVal Value As ObvoTix.Base.NullableDouble)
      If Value.IsNull Then
        Me.SetValue("IsotopeWeight", 0)
      Else
        Me.SetValue("IsotopeWeight", Value.Value)

      End If
    End Set
  End Property

#End Region
  ''' <summary>
  ''' This is Nothing when the object was not added through a Collection, and MaterialTypeList then
  ''' fails.
  ''' </summary>
  Public ReadOnly Property MyParent() As Collection
    Get
      Return (CType(Me.Parent, Collection))
    End Get
  End Property

  ''' <summary>
  ''' Held in memory only; it has no column mapping, so it is not part of the row.
  ''' </summary>
  Private mvarClose As Boolean
  Public Property Close() As Boolean
    Get
      Return (Me.mvarClose)
    End Get
    Set(ByVal Value As Boolean)
      Me.mvarClose = Value
    End Set
  End Property

#Region "MaterialType"

  ''' <summary>
  ''' Goes through the parent collection's ReferenceLookup, which may be the one shared by the
  ''' ComHeader's collection.
  ''' </summary>
  Public ReadOnly Property MaterialTypeList() As RalraLor.MaterialType.Collection
    Get
      Return (MyParent.ReferenceLookup.MaterialTypes)
    End Get
  End Property

#End Region

  Public Overrides Sub Delete()
    MyBase.Delete()
  End Sub

  Public Overrides Sub UnDelete()
    MyBase.UnDelete()
  End Sub

  Public Sub LogError(ByVal ErrorID As Integer, ByVal LineNumber As Integer, ByVal MaterialID As Integer, ByVal lErrorCode As String)
  End Sub
#Region "Class Specific"

  ''' <summary>
  ''' SetEditable and SetNonEditable toggle mvarSetEditable, which starts False; only code in this
  ''' assembly can call them.
  ''' </summary>
  Friend Sub SetEditable()
    mvarSetEditable = True
  End Sub

  Friend Sub SetNonEditable()
    mvarSetEditable = False
  End Sub

  Private mvarSetEditable As Boolean = False

#End Region
End Class
End Namespace
