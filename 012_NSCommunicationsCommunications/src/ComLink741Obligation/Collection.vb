' Holds the ComLink741Obligation rows for one ComLink741Header version and exposes them as
' ComLink741Obligation.Obj items. The parent header set through ParentComlink741Header supplies
' both HeaderId and VersionID. ParentCriteria filters on these two keys, and AddDefault copies
' them onto new rows. ReferenceLookup is taken from the header's own collection when it can be, so
' obligations see the same reference data as their header.
Imports NS_Base

Namespace ComLink741Obligation
Public Class Collection
  Inherits NSBase.NSBaseCollection

  Public Event CurrentComLink741Obligation(ByVal message As String)

  Private Shared mvarBusinessService As NS_Interface.INSBusinessLogic
  Private mvarProcessData As NS_Utility.ProcessData
  Private mvarReferenceLookup As RalraLor.ReferenceLookup

  ''' <summary>
  ''' Filters on both keys. For header 42 version 3 it yields "HeaderId = 42 and " followed by the
  ''' mapped VersionID column and " = 3". The HeaderId name is used as written, while VersionID goes
  ''' through DataFieldName.
  ''' </summary>
  Public Overrides ReadOnly Property ParentCriteria() As String
    Get
      If ParentComlink741Header Is Nothing Then Return (MyBase.ParentCriteria)
      With ParentComlink741Header
        Return ("HeaderId" & " = " & .HeaderId & " and " & DataFieldName("VersionID") & " = " & .VersionID)
      End With
    End Get
  End Property
  Friend Property ParentComlink741Header() As ComLink741Header.Obj
    Get
      Return (CType(Me.ParentObject, ComLink741Header.Obj))
    End Get
    Set(ByVal Value As ComLink741Header.Obj)

      Me.ParentObject = Value

    End Set
  End Property

  'Structure Obj Class
  Public ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
    Get
      ' Prefers the lookup of the collection that holds the parent header. A new lookup tied to
      ' this collection's Errors is built only when there is no header or the header is not in a
      ' collection.
      If ParentComlink741Header IsNot Nothing Then
        If ParentComlink741Header.MyParent IsNot Nothing Then
          Return (ParentComlink741Header.MyParent.ReferenceLookup)
        End If
      End If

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
  ''' The cast holds for items made by Add below, which wraps each DataRow in an Obj.
  ''' </summary>
  Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
    Get
      Return (CType(Me.BaseItem(index), Obj))
    End Get

  End Property

  Public Overrides ReadOnly Property TableName() As String
    Get
      Return ("ComLink741Obligation")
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
  ''' Copies both keys from the parent header, so the new row falls inside ParentCriteria.
  ''' LineNumber starts at 0. Without a parent header these reads fail.
  ''' </summary>
  Public Overrides Sub AddDefault()
    MyBase.AddDefault()
    With Me.Item(Me.Count - 1)
      .HeaderId = ParentComlink741Header.HeaderId
      .VersionID = ParentComlink741Header.VersionID
      .LineNumber = 0
    End With
  End Sub

  Protected Overrides Sub InitPropertyMappings()
    MyBase.InitPropertyMappings()

    ' Each property name maps to a column of the same name; these nine pairs are the only columns
    ' the Obj reads or writes.
    With Me.PropertyMappings
      .Add("HeaderId", "HeaderId")
      .Add("VersionID", "VersionID")
      .Add("ObligationID", "ObligationID")
      .Add("LineNumber", "LineNumber")
      .Add("CountryOfObligation", "CountryOfObligation")
      .Add("MaterialType", "MaterialType")
      .Add("GenericMaterialType", "GenericMaterialType")
      .Add("ElementWeight", "ElementWeight")
      .Add("IsotopeWeight", "IsotopeWeight")
    End With
  End Sub

#End Region
#End Region

End Class
End Namespace
