' Pairs a typed collection with its row object for the IAEAAttachedSelected table. The collection
' wraps each loaded DataRow in an Obj, supplies the table name and registers the
' column-to-property mappings. Obj exposes the RIS, the dates and the type codes, read and written
' through the base GetValue and SetValue. Obj reaches its owning collection through MyParent,
' which casts the base Parent back to this Collection type.
Namespace IAEAAttachedSelected
Public NotInheritable Class Collection
    Inherits TeltaLia.Collection

    Public Sub New()

    End Sub


#Region "Properties"

    ''' <summary>
    ''' The base entry is cast to Obj, so an entry of another type at that index raises
    ''' InvalidCastException.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return CType(MyBase.BaseItem(index), Obj)
        End Get
    End Property

    ''' <summary>Overridden property to return the table name</summary>
    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "IAEAAttachedSelected"
        End Get
    End Property

#End Region

#Region "Methods"

    Protected Overrides Sub Add(ByVal row As DataRow)
        ' Each row handed in is wrapped in a new Obj before the base stores it, so every loaded
        ' entry can be read back through Item.
        MyBase.Add(New Obj(row))
    End Sub

    Public Overrides Sub AddDefault()
        MyBase.AddDefault()
        ' Relies on the base AddDefault having appended the new entry last, so Count - 1 addresses
        ' it. RIS is then set to an empty string through the trimming setter.
        With Me.Item(Me.Count - 1)
            .RIS = ""
        End With
    End Sub

    Public Overrides Sub AddNullEntry()
        MyBase.AddNullEntry()
        ' After the base step, an Obj built without any DataRow is appended as the null entry.
        MyBase.Add(New Obj)
    End Sub

    Protected Overrides Sub InitPropertyMappings()
        ' Base mappings are registered first. Then each column name is paired with an identically
        ' named property.
        MyBase.InitPropertyMappings()

        With PropertyMappings
            .Add("RIS", "RIS")
            .Add("StartDate", "StartDate")
            .Add("EndDate", "EndDate")
            .Add("StateCode", "StateCode")
            .Add("CompCodeType", "CompCodeType")
            .Add("IAEAReportingType", "IAEAReportingType")
        End With

    End Sub


    Protected Function Lookup(ByVal whereClause As String) As Obj
        Return CType(MyBase.GenericLookup(whereClause), Obj)
    End Function


    Public Function TranslateFilter(ByVal filterCriteria As String) As String
        ' RIS is passed as the column argument when translating filter criteria for this table.
        Return MyBase.TranslateFilter(filterCriteria, "RIS")
    End Function

#End Region

End Class

Public NotInheritable Class Obj
    Inherits NS_Base.NSBase.NSBaseObject

#Region "Constructors"

    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    Public Sub New()

    End Sub

#End Region

#Region "Properties"


    Public Property RIS() As String
        Get
            Return CStr(GetValue("RIS"))
        End Get
        Set(ByVal Value As String)
            ' Trim and ToUpper run on the value, so Nothing throws; "ab1 " is stored as "AB1".
            SetValue("RIS", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property StartDate() As Date
        Get
            ' The stored value is converted with CDate directly, without the null handling used by
            ' the date properties in IAEAFacilityAttachment.
            Return CDate(GetValue("StartDate"))
        End Get
        Set(ByVal Value As Date)
            SetValue("StartDate", Value)
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            Return CDate(GetValue("EndDate"))
        End Get
        Set(ByVal Value As Date)
            SetValue("EndDate", Value)
        End Set
    End Property

    Public Property CompCodeType() As String
        Get
            Return CStr(GetValue("CompCodeType"))
        End Get
        Set(ByVal Value As String)
            SetValue("CompCodeType", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property IAEAReportingType() As String
        Get
            Return CStr(GetValue("IAEAReportingType"))
        End Get
        Set(ByVal Value As String)
            SetValue("IAEAReportingType", Value.Trim.ToUpper)
        End Set
    End Property

#End Region

#Region "Internal Routines"

    Friend ReadOnly Property MyParent() As Collection
        Get
            ' CType raises InvalidCastException if Parent is some other collection type, and
            ' returns Nothing when Parent is Nothing.
            Return CType(Parent, Collection)
        End Get
    End Property

#End Region

End Class
End Namespace
