Namespace IAEA207Data
''' <summary>
''' Loads 207 transaction lines together with their concise notes and delete entries in one data
''' set.
''' </summary>
Public Class Collection

    Inherits NS_IAEA.IAEA.Material.Collection

    Public Sub New()
        MyBase.New()
    End Sub

    '''	<summary>
    ''' Added for LSNameValueCollection
    '''	</summary>
    '''	<remarks>
    ''' Readonly Property to return item at the index parameter
    '''	</remarks>
    Public Shadows ReadOnly Property Item(ByVal Index As Integer) As Obj
        Get
            ' Throws InvalidCastException if an item is not an IAEA207Data.Obj. Add and
            ' AddNullEntry here only add that type.
            Return CType(MyBase.BaseItem(Index), Obj)
        End Get
    End Property
    '''	<summary>
    '''	Overridden property to return table name
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "IAEA207Data"
        End Get
    End Property
    '''	<summary>
    '''	Overridden property to include all tables
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Overrides ReadOnly Property TableNames() As String
        Get
            ' Comma-separated with no spaces. The first entry matches TableName.
            Return "IAEA207Data,TransactionConciseNotes,IAEA2015DeleteEntries"
        End Get
    End Property
    '''	<summary>
    '''	Overridden method to add a Obj
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Protected Overrides Sub Add(ByVal row As DataRow)
        MyBase.Add(New Obj(row))
    End Sub
    '''	<summary>
    '''	Overridden method to add a null Obj
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Overrides Sub AddNullEntry()
        MyBase.AddNullEntry()
        ' The base call runs first, then a blank Obj with no row is added.
        MyBase.Add(New Obj)
    End Sub
    '''	<summary>
    '''	Method to find all data based on RIS, date range, weights, report numbers
    ''' and process periods.
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Overloads Function FindData(ByVal TableName As String, ByVal ShipperRIS As String, ByVal ReceiverRIS As String, ByVal BeginActionDate As Date, ByVal EndActionDate As Date, ByVal BatchNumber As String, ByVal BeginElementWeight As Double, ByVal EndElementWeight As Double, ByVal BeginIsotopeWeight As Double, ByVal EndIsotopeWeight As Double, ByVal BeginReportNumber As Integer, ByVal EndReportNumber As Integer, ByVal BeginProcessPeriod As Integer, ByVal EndProcessPeriod As Integer, ByVal ReportingRIS As String) As Boolean

        ' The fifteen arguments are passed by position, so their order must match the
        ' IAEADataSelectionCriteria constructor.
        Dim aArgs As New NS_Interface.IAEADataSelectionCriteria(TableName, ShipperRIS, ReceiverRIS, BeginActionDate, EndActionDate, _
        BatchNumber, BeginElementWeight, EndElementWeight, BeginIsotopeWeight, EndIsotopeWeight, _
        BeginReportNumber, EndReportNumber, BeginProcessPeriod, EndProcessPeriod, ReportingRIS)

        ' Replaces this collection's data set with the service result.
        Me.AssignDataSet(Me.MyBusinessService.FindIAEAData(aArgs))

        ' Always True, so the return value never says whether any row matched.
        Return True

    End Function
    '''	<summary>
    '''	Overriden method to initialize the property mappings
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()
        ' Each pair maps a property name to a column name, identical here. Base mappings are added
        ' first.
        With Me.PropertyMappings
            .Add("ActivityDate", "ActivityDate")
            .Add("CaptureDate", "CaptureDate")
            .Add("NumberOfLines", "NumberOfLines")
            .Add("ConciseNoteFlag", "ConciseNoteFlag")
            .Add("ExclusionProcessPeriod", "ExclusionProcessPeriod")
        End With
    End Sub

End Class
End Namespace
