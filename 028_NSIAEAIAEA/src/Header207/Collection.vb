' Collection of 207 headers bound to the IAEA207Header table. TableNames lists the header table
' together with its material, concise-note and delete-entry tables. FindData loads those tables by
' sending search criteria to the business service and assigning the returned data set. Header
' items created from those rows then build their material and concise-note child collections from
' this same data.
Imports NS_Base.NSBase

Namespace Header207

  ''' -----------------------------------------------------------------------------
  ''' Project	 : NS_IAEA
  ''' Class	 : Collection
  ''' -----------------------------------------------------------------------------
  Public Class Collection
    Inherits Header.Collection

#Region "Properties"
    Public Overrides ReadOnly Property TableName() As String
#If Not LSDUI Then
      Get
        Return "IAEA207Header"
      End Get
#End If
    End Property

    ''' <summary>
    ''' The comma-separated list starts with the header table, followed by the tables that the
    ''' header's child collections draw from once each header hands them the shared data.
    ''' </summary>
    Public Overrides ReadOnly Property TableNames() As String
#If Not LSDUI Then
      Get
        Return "IAEA207Header,IAEA207Material,TransactionConciseNotes,IAEA2015DeleteEntries"
      End Get
#End If
    End Property
#End Region

#Region "Reference Objects"
#End Region

#Region "Public Methods"
    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
      Add(New Header207.Obj(row))
    End Sub

    Public Overrides Sub AddNullEntry()
      MyBase.AddNullEntry()
      Add(New Header207.Obj())
    End Sub

    ''' <summary>
    ''' The arguments are passed by position into an IAEASelectionCriteria, so each begin and end
    ''' pair must line up with that constructor. The data set returned by FindIAEA replaces the
    ''' collection's data, and True is returned once that assignment completes without an exception.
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
                       ByVal EndProcessPeriod As Integer) As Boolean
      Dim mIAEASelectionCriteria As New NS_Interface.IAEASelectionCriteria( _
                      TableName, _
                      ShipperRIS, ReceiverRIS, _
                      BeginActionDate, EndActionDate, BatchNumber, _
                      BeginElementWeight, EndElementWeight, _
                      BeginIsotopeWeight, EndIsotopeWeight, _
                      BeginReportNumber, EndReportNumber, _
                      BeginProcessPeriod, EndProcessPeriod)
      AssignDataSet(MyBusinessService.FindIAEA(mIAEASelectionCriteria))
      Return True
    End Function

#End Region

  End Class

End Namespace
