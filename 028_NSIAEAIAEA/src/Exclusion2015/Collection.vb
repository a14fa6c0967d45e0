Namespace Exclusion2015
''' <summary>
''' Rows of the IAEA2015Exclusion table.
''' </summary>
Public Class Collection

    Inherits NS_Base.NSBase.NSBaseCollection

	Public Sub New()
		MyBase.New()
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
            ' Throws InvalidCastException if an item is not an Exclusion2015.Obj.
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
            ' Single table. There is no TableNames override here, unlike the transaction
            ' collections.
            Return "IAEA2015Exclusion"
        End Get
    End Property
    '''	<summary>
    ''' Overridden method to add a Obj
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Protected Overrides Sub Add(ByVal row As DataRow)
        ' Wraps each row in Exclusion2015.Obj so the cast in Item succeeds.
        MyBase.Add(New Obj(row))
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
        MyBase.Add(New Obj)
    End Sub
	'''	<summary>
    ''' Overridden method to initialize the property mappings
	'''	</summary>
    '''	<remarks>
	'''	</remarks>
    Protected Overrides Sub InitPropertyMappings()
        ' Base mappings first. Eighteen pairs follow, each mapping a property to the column of the
        ' same name, in an order that does not follow the Obj's property order.
        MyBase.InitPropertyMappings()

        With PropertyMappings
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
	End Sub

End Class
End Namespace
