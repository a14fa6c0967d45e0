' Holds the ComTransitMatchMass rows tied to one ComHeader and exposes them as
' ComTransitMatchMass.Obj items. ParentComHeader drives the HeaderId filter in ParentCriteria, the
' HeaderId put on new rows and the choice of ReferenceLookup. AddDefault gives a starting value to
' every field that InitPropertyMappings maps, twenty in all, so no mapped field of a new row is
' left unset.
Imports NS_Base

Namespace ComTransitMatchMass
Public Class Collection
  Inherits NSBase.NSBaseCollection

  Public Event CurrentMaterial(ByVal message As String)

  Private Shared mvarBusinessService As NS_Interface.INSBusinessLogic
  Private mvarProcessData As NS_Utility.ProcessData
  Private mvarReferenceLookup As RalraLor.ReferenceLookup

  ''' <summary>
  ''' Without a parent header the base filter applies. With header 7 it yields the mapped HeaderId
  ''' column followed by " = 7".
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
      ' Takes the lookup from the collection that holds the parent header when both exist.
      ' Otherwise a new lookup is built with this collection's Errors.
      If ParentComHeader IsNot Nothing Then
        If ParentComHeader.MyParent IsNot Nothing Then
          Return (ParentComHeader.MyParent.ReferenceLookup)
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
  ''' Items are made by Add below as Obj wrappers around rows, which is what lets this cast succeed.
  ''' </summary>
  Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
    Get
      Return (CType(Me.BaseItem(index), Obj))
    End Get

  End Property

  Public Overrides ReadOnly Property TableName() As String
    Get
      Return ("ComTransitMatchMass")
    End Get
  End Property

  ''' <summary>
  ''' The same ten-table list that the ComBatch and ComLink741Obligation collections return.
  ''' </summary>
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
  ''' Starts each field at an empty string or 0, except ActivityDate, which takes the local time of
  ''' the call via Now(). HeaderId is taken from ParentComHeader last, so the row matches
  ''' ParentCriteria. Without a parent header that read fails after the other defaults have already
  ''' been written.
  ''' </summary>
  Public Overrides Sub AddDefault()
    MyBase.AddDefault()
    With Me.Item(Me.Count - 1)
      .ShipperRIS = ""
      .ReceiverRIS = ""
      .TransferNumber = ""
      .CorrectionNumber = ""
      .ActionCode = ""
      .MaterialType = ""
      .GenericMaterialType = ""
      .LineNumber = 0
      .BatchNumber = ""
      .CountryOfObligation = ""
      .ElementWeight = 0
      .IsotopeWeight = 0
      .IsotopeWeightPercent = 0
      .ActivityDate = Now()
      .ProcessPeriod = 0
      .SeriesId = 0
      .VersionId = 0
      .MaterialId = 0
      .ObligationId = 0
      .HeaderId = ParentComHeader.HeaderId
    End With
  End Sub

  Protected Overrides Sub InitPropertyMappings()
    MyBase.InitPropertyMappings()

    ' Every property name maps to a column of the same name, and the pairs cover the same twenty
    ' fields that AddDefault fills.
    With Me.PropertyMappings
      .Add("ShipperRIS", "ShipperRIS")
      .Add("ReceiverRIS", "ReceiverRIS")
      .Add("TransferNumber", "TransferNumber")
      .Add("CorrectionNumber", "CorrectionNumber")
      .Add("ActionCode", "ActionCode")
      .Add("LineNumber", "LineNumber")
      .Add("MaterialType", "MaterialType")
      .Add("GenericMaterialType", "GenericMaterialType")
      .Add("BatchNumber", "BatchNumber")
      .Add("CountryOfObligation", "CountryOfObligation")
      .Add("ElementWeight", "ElementWeight")
      .Add("IsotopeWeight", "IsotopeWeight")
      .Add("IsotopeWeightPercent", "IsotopeWeightPercent")
      .Add("ActivityDate", "ActivityDate")
      .Add("ProcessPeriod", "ProcessPeriod")
      .Add("SeriesId", "SeriesId")
      .Add("VersionId", "VersionId")
      .Add("MaterialId", "MaterialId")
      .Add("ObligationId", "ObligationId")
      .Add("HeaderId", "HeaderId")
    End With
  End Sub

#End Region
#End Region

End Class
End Namespace
