Imports NS_Base.NSBase
Imports ObvoTix.Base

Namespace Exclusion

  ''' <summary>
  ''' Exclusion collection class, working as collection for Exclusion class
  ''' </summary>
  Public Class Collection
    Inherits NS_Base.NSBase.NSBaseCollection

#Region "Properties"
    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Exclusion.Obj
#If Not LSDUI Then
      Get
        ' CType throws if the item at this index is not an Exclusion.Obj, so every add path here
        ' creates that type.
        Return CType(MyBase.BaseItem(index), Exclusion.Obj)
      End Get
#End If
    End Property
    Public Overrides ReadOnly Property TableName() As String
#If Not LSDUI Then
      Get
        Return "IAEAExclusion"
      End Get
#End If
    End Property

#End Region

#Region "Public Methods"
    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
      Add(New Exclusion.Obj(row))
    End Sub

    Public Overrides Sub AddDefault()
      MyBase.AddDefault()
    End Sub

    ''' <summary>
    ''' Runs the base AddNullEntry first, then appends a new Exclusion.Obj built without a row.
    ''' </summary>
    Public Overrides Sub AddNullEntry()
      MyBase.AddNullEntry()
      Add(New Exclusion.Obj())
    End Sub
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' The inherited mappings come first. Every entry after them uses the same name for property
    ''' and column, and these names match the keys Exclusion.Obj reads and writes, so a new property
    ''' on the item pairs with a new entry here.
    ''' </summary>
    Protected Overrides Sub InitPropertyMappings()
      MyBase.InitPropertyMappings()

#If Not LSDUI Then
      With Me.PropertyMappings
        .Add("IAEAExclusionID", "IAEAExclusionID")
        .Add("SeriesID", "SeriesID")
        .Add("VersionID", "VersionID")
        .Add("ReportType", "ReportType")
        .Add("IAEAReportNumber", "IAEAReportNumber")
        .Add("ShipperRIS", "ShipperRIS")
        .Add("ReceiverRIS", "ReceiverRIS")
        .Add("TransferNumber", "TransferNumber")
        .Add("CorrectionNumber", "CorrectionNumber")
        .Add("ActionCode", "ActionCode")
        .Add("NumberOfLines", "NumberOfLines")
        .Add("GeneratedData", "GeneratedData")
        .Add("ActivityDate", "ActivityDate")
        .Add("CaptureDate", "CaptureDate")
        .Add("ProcessPeriod", "ProcessPeriod")
        .Add("ExclusionProcessPeriod", "ExclusionProcessPeriod")
        .Add("mnotes", "mnotes")
        .Add("IAEARIS", "IAEARIS")
      End With
#End If
    End Sub
#End Region

  End Class

End Namespace
