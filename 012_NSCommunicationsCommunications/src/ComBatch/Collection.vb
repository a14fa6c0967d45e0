' Holds the ComBatch rows that belong to one ComHeader and exposes them as ComBatch.Obj items. The
' parent header set through ParentComHeader drives three things: the filter that ParentCriteria
' returns, the HeaderId put on new rows by AddDefault, and which ReferenceLookup is handed out.
' Rows enter the list through Add, which wraps each DataRow in an Obj, so the cast in Item holds
' for them.
Imports NS_Base

Namespace ComBatch
Public Class Collection
  Inherits NSBase.NSBaseCollection

  Public Event CurrentComBatch(ByVal message As String)

  Private Shared mvarBusinessService As NS_Interface.INSBusinessLogic
  Private mvarProcessData As NS_Utility.ProcessData
  Private mvarReferenceLookup As RalraLor.ReferenceLookup

  ''' <summary>
  ''' With no parent header the base filter is used. Otherwise rows are limited to that header:
  ''' HeaderId 42 gives the mapped HeaderId column name followed by " = 42".
  ''' </summary>
  Public Overrides ReadOnly Property ParentCriteria() As String
    Get
      If ParentComHeader Is Nothing Then Return (MyBase.ParentCriteria)
      With ParentComHeader
        Return (DataFieldName("HeaderId") & " = " & .HeaderId)
      End With
    End Get
  End Property
  Friend Property ParentComHeader() As ComHeader.Obj
    Get
      Return (CType(Me.ParentObject, ComHeader.Obj))
    End Get
    Set(ByVal Value As ComHeader.Obj)

      Me.ParentObject = Value

    End Set
  End Property

  'Structure Obj Class
  Public ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
    Get
      ' Hands back the lookup of the collection that holds the parent header, so this collection
      ' shares reference data with it. A lookup is built here only when there is no header or the
      ' header is not in a collection.
      If ParentComHeader IsNot Nothing Then
        If ParentComHeader.MyParent IsNot Nothing Then
          Return (ParentComHeader.MyParent.ReferenceLookup)
        End If
      End If

      ' A fresh lookup is given this collection's Errors, so the problems it records are reported
      ' alongside this collection's own.
      Dim lobj As RalraLor.ReferenceLookup
      lobj = New RalraLor.ReferenceLookup
      With lobj
        ' created a new referencelookup; lookup and authority reference not readonly
        ' readonly property is only set if contained within collection
        .Errors = Me.Errors
      End With
      Return (lobj)
    End Get
  End Property

#Region "Class Implementation"

#Region "NSBaseCollection Implementation"

#Region "BaseCollection Implementation"
  ''' <summary>
  ''' Each item is an Obj made by Add from a DataRow, which is why this cast succeeds.
  ''' </summary>
  Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
    Get
      Return (CType(Me.BaseItem(index), Obj))
    End Get

  End Property

  Public Overrides ReadOnly Property TableName() As String
    Get
      Return ("ComBatch")
    End Get
  End Property

  Public Overrides ReadOnly Property TableNames() As String
    Get
      Return ("ComHeader, ComLinkCom, ComLink741Header, ComLink741Material, ComLink741Obligation, ComBatch, " & _
              "ComMaterial, ComTransitMatchMass, ComTransitMatchBatch, ComTransitMatchObl")
    End Get
  End Property

  Protected Overrides Sub Add(ByVal row As System.Data.DataRow)

    MyBase.Add(New Obj(row))

  End Sub

#End Region

  ''' <summary>
  ''' Relies on the base call leaving the new item last. A ParentComHeader must be set, or reading
  ''' its HeaderId fails. The id comes from the base collection's MaxID, and both weights start at 0
  ''' rather than null.
  ''' </summary>
  Public Overrides Sub AddDefault()
    MyBase.AddDefault()
    With Me.Item(Me.Count - 1)
      .ComBatchId = NSBase.NSBaseCollection.MaxID
      .HeaderId = ParentComHeader.HeaderId
      .Batch = ""
      .MaterialType = ""
      .ElementWeight = New ObvoTix.Base.NullableDouble(0)
      .IsotopeWeight = New ObvoTix.Base.NullableDouble(0)
    End With
  End Sub

  ''' <summary>
  ''' Each pair ties an Obj property name to a column name; here every column has the same name as
  ''' its property.
  ''' </summary>
  Protected Overrides Sub InitPropertyMappings()
    MyBase.InitPropertyMappings()

    With Me.PropertyMappings
      .Add("ComBatchId", "ComBatchId")
      .Add("HeaderId", "HeaderId")
      .Add("Batch", "Batch")
      .Add("MaterialType", "MaterialType")
      .Add("ElementWeight", "ElementWeight")
      .Add("IsotopeWeight", "IsotopeWeight")
    End With
  End Sub

#End Region
#End Region

End Class
End Namespace
