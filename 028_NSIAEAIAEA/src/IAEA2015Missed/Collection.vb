' Presents the IAEA2015Missed table as a typed collection of Obj entries on top of
' NSBaseCollection, overriding only the table names, the row wrapping, the null entry and the
' property-to-column mappings.
Namespace IAEA2015Missed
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
            Return CType(MyBase.BaseItem(Index), Obj)
        End Get
    End Property
    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "IAEA2015Missed"
        End Get
    End Property
    Public Overrides ReadOnly Property TableNames() As String
        Get
            ' Unlike TableName, this lists a second table as well, as one comma-separated string
            ' with no spaces.
            Return "IAEA2015Missed,IAEA2015MissedMaterial"
        End Get
    End Property
    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
        ' Wrapping each row in this namespace's Obj is what lets Item's cast to Obj succeed.
        MyBase.Add(New Obj(row))
    End Sub
    Public Overrides Sub AddDefault()
        MyBase.AddDefault()
    End Sub
    Public Overrides Sub AddNullEntry()
        ' The base step runs first, then an empty Obj is appended.
        MyBase.AddNullEntry()
        MyBase.Add(New Obj)
    End Sub
    Protected Overrides Sub InitPropertyMappings()
        ' The base mappings are kept, and each property below maps to a column of the same name.
        MyBase.InitPropertyMappings()
        With PropertyMappings
            .Add("RIS", "RIS")
            .Add("MissedID", "MissedID")
            .Add("SeriesID", "SeriesID")
            .Add("VersionID", "VersionID")
            .Add("MaterialID", "MaterialID")
            .Add("ElementID", "ElementID")
            .Add("IsotopeID", "IsotopeID")
            .Add("ReportType", "ReportType")
            .Add("IAEAReportNumber", "IAEAReportNumber")
        End With
    End Sub
End Class
End Namespace
