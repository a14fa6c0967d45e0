Namespace ReportNumber2015
''' <summary>
''' Rows of the IAEAReportNumber table, with distinct-value searches by table, column and reporting
''' RIS.
''' </summary>
Public Class Collection

	Inherits NS_Base.NSBase.NSBaseCollection
	
    Public Sub New()
		MyBase.New()
	End Sub

    ''' <summary>
    ''' Rebuilds from the rows a Find loaded (as Header.Collection does), so a Refresh after a
    ''' search shows that search's reports.
    ''' </summary>
    Public Overrides Sub Refresh()
        Refresh(False)
    End Sub
		
    '''	<summary>
    ''' Added for LSNameValueCollection
    '''	</summary>
    ''' <value>An Obj object</value>
    ''' <remarks>
    ''' Readonly Property to return item at the index parameter
    '''	</remarks>
    Public Shadows ReadOnly Property Item(ByVal Index As Integer) As Obj
            Get
                ' Throws InvalidCastException if an item is not a ReportNumber2015.Obj.
                Return CType(MyBase.BaseItem(Index), Obj)
            End Get
        End Property
    '''	<summary>
    ''' Overridden property to return table name
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Overrides ReadOnly Property TableName() As String
        Get
        Return "IAEAReportNumber"
        End Get
        End Property
    '''	<summary>
    ''' Overridden method to add a Obj
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Protected Overrides Sub Add(ByVal row As DataRow)
        ' Me.Add with an Obj argument resolves to the base Add overload, not back to this DataRow
        ' override, so it does not recurse.
        Me.Add(New Obj(row))
    End Sub
    '''	<summary>
    ''' Overridden method to add a default Obj
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
	Public Overrides Sub AddDefault()
		MyBase.AddDefault()
		End Sub
    '''	<summary>
    ''' Overridden method to add a null Obj
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Overrides Sub AddNullEntry()
        MyBase.AddNullEntry()
        ' The base call runs first, then a blank Obj with no row is added.
        Me.Add(New Obj)
    End Sub
	'''	<summary>
	'''	A method to load the distinct values of a column of a table
	''' for the reporting RIS passed in.
	'''	</summary>
	'''	<remarks>
	'''	</remarks>
	Public Overloads Function FindDistinctXMLData(ByVal TableName As String, ByVal ColumnName As String, _
        ByVal ReportingRIS As String) As Boolean

        ' Only table, column and reporting RIS narrow this search. Every other criterion goes in
        ' empty: 0, "" and a Nothing Date, which is 1 January 0001.
        Dim aIAEADataSelectionCriteria As NS_Interface.IAEADataSelectionCriteria

        ' Never assigned, so both are passed as 0.
        Dim aReportNumber, aProcessPeriod As Integer
        Dim aReportType As String = ""
        Dim aBeginDate As Date = Nothing
        Dim aEndDate As Date = Nothing
        Dim aFromPeriod As Integer = 0
        Dim aToPeriod As Integer = 0

        ' Uses the same ten-argument constructor as FindDistinctData, with arguments in the same
        ' order.
        aIAEADataSelectionCriteria = New NS_Interface.IAEADataSelectionCriteria(TableName, ColumnName, _
        aReportNumber, aProcessPeriod, aReportType, ReportingRIS, aBeginDate, aEndDate, aFromPeriod, _
        aToPeriod)

        Me.AssignDataSet(MyBusinessService.FindIAEAData(aIAEADataSelectionCriteria))

        ' Always True, whether or not any row matched.
        Return True

	End Function
    ''' <summary>
    ''' Same search with every criterion exposed. Omitted optional arguments take the same empty
    ''' values, so FindDistinctData(t, c, 0, 0, "", ris) sends the same criteria as
    ''' FindDistinctXMLData(t, c, ris). Always returns True.
    ''' </summary>
    Public Overloads Function FindDistinctData(ByVal TableName As String, ByVal ColumnName As String, _
    ByVal ReportNumber As Integer, ByVal ProcessPeriod As Integer, ByVal ReportType As String, Optional ByVal ReportingRIS As String = "", Optional ByVal BeginActionDate As Date = Nothing, Optional ByVal EndActionDate As Date = Nothing, _
    Optional ByVal FromPeriod As Integer = 0, Optional ByVal ToPeriod As Integer = 0) As Boolean

        Dim aIAEADataSelectionCriteria As NS_Interface.IAEADataSelectionCriteria

        aIAEADataSelectionCriteria = New NS_Interface.IAEADataSelectionCriteria(TableName, ColumnName, _
         ReportNumber, ProcessPeriod, ReportType, ReportingRIS, BeginActionDate, EndActionDate, FromPeriod, ToPeriod)

        Me.AssignDataSet(MyBusinessService.FindIAEAData(aIAEADataSelectionCriteria))

        Return True

    End Function
    '''	<summary>
    ''' Overridden method to initialize the property mappings
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()
		' Property-to-column pairs, names identical. Base mappings are added first.
		With PropertyMappings
			.Add("IAEAReportNumberID", "IAEAReportNumberID")
            .Add("RIS", "RIS")
            .Add("NumberOfLines", "NumberOfLines")
			.Add("ReportGroup", "ReportGroup")
            .Add("ReportNumber", "ReportNumber")
            .Add("ReportName", "ReportName")
            .Add("TotalLines", "TotalLines")
            .Add("ProcessPeriod", "ProcessPeriod")
            .Add("DateGenerated", "DateGenerated")
            .Add("BeginDate", "BeginDate")
            .Add("EndDate", "EndDate")
            .Add("mnotes", "mnotes")
        End With
	End Sub
	'''	<summary>
    ''' Method that is a layer on top of base class Lookup to strongly type the return object
	'''	</summary>
	'''	<remarks>
    ''' Be sure to specify the NS and the full name of the custom object
	'''	</remarks>
	Protected Shadows Function Lookup(ByVal whereClause As String) As Obj
		' Shadows rather than Overrides, so a call through a base-typed reference reaches the base
		' Lookup and gets an untyped result.
		Return CType(MyBase.GenericLookup(whereClause), Obj)
    End Function
    '''	<summary>
    ''' Method to translate specfic column names
    '''	</summary>
    ''' <remarks>
    ''' </remarks>
    Public Overloads Function TranslateFilter(ByVal filterCriteria As String) As String

        ' Only the name "ReportNumber" is handed to the base TranslateFilter along with the
        ' criteria.
        Return MyBase.TranslateFilter(filterCriteria, "ReportNumber")

    End Function
End Class
End Namespace
