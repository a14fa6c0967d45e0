' Collection of 288 data rows, built on the material collection and bound to the IAEA288Data
' table. TableNames also covers TransactionConciseNotes and IAEA2015DeleteEntries. FindData wraps
' the search arguments in an IAEADataSelectionCriteria and loads the data set returned by the
' business service's FindIAEAData. The property mappings add five columns to those inherited from
' the material collection.
Imports NS_Base.NSBase
Imports ObvoTix.Base

Namespace IAEA288Data
  ''' -----------------------------------------------------------------------------
  ''' Project	 : NS_IAEA
  ''' Class	 : Collection
  ''' -----------------------------------------------------------------------------
  Public Class Collection
    Inherits NS_IAEA.IAEA.Material.Collection

#Region "Properties"

    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
#If Not LSDUI Then
      Get
        ' CType throws if the item at this index is not an IAEA288Data.Obj, so both add paths
        ' below create that type.
        Return CType(MyBase.BaseItem(index), NS_IAEA.IAEA.IAEA288Data.Obj)
      End Get
#End If
    End Property

    Public Overrides ReadOnly Property TableName() As String
#If Not LSDUI Then
      Get
        Return "IAEA288Data"
      End Get
#End If
    End Property

    Public Overrides ReadOnly Property TableNames() As String
#If Not LSDUI Then
      Get
        Return "IAEA288Data,TransactionConciseNotes,IAEA2015DeleteEntries"
      End Get
#End If
    End Property

#End Region

#Region "Public Methods"


    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
      Add(New IAEA288Data.Obj(row))
    End Sub

    ''' <summary>
    ''' Runs the base AddNullEntry first, then appends a new IAEA288Data.Obj built without a row.
    ''' </summary>
    Public Overrides Sub AddNullEntry()
      MyBase.AddNullEntry()
      Add(New IAEA288Data.Obj())
    End Sub

    ''' <summary>
    ''' Unlike the header searches, this uses IAEADataSelectionCriteria and FindIAEAData. The
    ''' arguments go in by position with ReportingRIS last, and the function returns True once the
    ''' returned data set has been assigned.
    ''' </summary>
    Public Function FindData(ByVal TableName As String, _
                       ByVal ShipperRIS As String, _
                       ByVal ReceiverRIS As String, _
                       ByVal BeginActionDate As DateTime, _
                       ByVal EndActionDate As DateTime, _
                       ByVal BatchNumber As String, _
                       ByVal BeginElementWeight As Double, _
                       ByVal EndElementWeight As Double, _
                       ByVal BeginIsotopeWeight As Double, _
                       ByVal EndIsotopeWeight As Double, _
                       ByVal BeginReportNumber As Integer, _
                       ByVal EndReportNumber As Integer, _
                       ByVal BeginProcessPeriod As Integer, _
                       ByVal EndProcessPeriod As Integer, _
                       ByVal ReportingRIS As String) As Boolean
      Dim mIAEADataSelectionCriteria As New NS_Interface.IAEADataSelectionCriteria( _
                      TableName, _
                      ShipperRIS, ReceiverRIS, _
                      BeginActionDate, EndActionDate, BatchNumber, _
                      BeginElementWeight, EndElementWeight, _
                      BeginIsotopeWeight, EndIsotopeWeight, _
                      BeginReportNumber, EndReportNumber, _
                      BeginProcessPeriod, EndProcessPeriod, ReportingRIS)
      AssignDataSet(MyBusinessService.FindIAEAData(mIAEADataSelectionCriteria))
      Return True
    End Function

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' The base material mappings are registered first. The entries here add the activity and
    ''' capture dates, the line count, the concise-note flag and the exclusion process period, each
    ''' mapped under its own name.
    ''' </summary>
    Protected Overrides Sub InitPropertyMappings()
      MyBase.InitPropertyMappings()

#If Not LSDUI Then

      With Me.PropertyMappings
        .Add("ActivityDate", "ActivityDate")
        .Add("CaptureDate", "CaptureDate")
        .Add("NumberOfLines", "NumberOfLines")
        .Add("ConciseNoteFlag", "ConciseNoteFlag")
        .Add("ExclusionProcessPeriod", "ExclusionProcessPeriod")
      End With
#End If
    End Sub
#End Region

  End Class


End Namespace
