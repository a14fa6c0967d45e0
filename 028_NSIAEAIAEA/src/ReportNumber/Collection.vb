' Report-number records from the IAEAReportNumber table. The collection loads, indexes and looks
' up these records, and the item class exposes each column as a typed property. FindDistinctData
' packs its arguments into an IAEASelectionCriteria and replaces the collection's data with the
' set returned by the business service's FindIAEA. Lookup and TranslateFilter hand off to the
' inherited helpers, and the mappings registered here give the names the item properties read and
' write.
Imports NS_Base.NSBase
Imports ObvoTix.Base
Imports GalnoNix.Utility

Namespace ReportNumber

  ''' <summary>
  ''' ReportNumber collection class, working as collection for ReportNumber class
  ''' </summary>
  Public Class Collection
    Inherits NS_Base.NSBase.NSBaseCollection

#Region "Properties"
    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As ReportNumber.Obj
#If Not LSDUI Then
      Get
        Return CType(MyBase.BaseItem(index), ReportNumber.Obj)
      End Get
#End If
    End Property

    Public Overrides ReadOnly Property TableName() As String
#If Not LSDUI Then
      Get
        Return "IAEAReportNumber"
      End Get
#End If
    End Property
#End Region

#Region "Public Methods"
    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
      Add(New ReportNumber.Obj(row))
    End Sub

    Public Overrides Sub AddDefault()
      MyBase.AddDefault()
    End Sub

    Public Overrides Sub AddNullEntry()
      MyBase.AddNullEntry()
      Add(New ReportNumber.Obj())
    End Sub

    ''' <summary>
    ''' Only the first five arguments are required. Omitted ones default to an empty reporting RIS,
    ''' DateTime.MinValue for both action dates (Nothing on a DateTime), and 0 for both periods, and
    ''' they are passed on unchanged into the criteria. The function returns True once the returned
    ''' data set has been assigned.
    ''' </summary>
    Public Function FindDistinctData(ByVal TableName As String, _
                       ByVal ColumnName As String, _
                       ByVal ReportNumber As Integer, _
                       ByVal ProcessPeriod As Integer, _
                       ByVal ReportType As String, _
                       Optional ByVal ReportingRIS As String = "", _
                       Optional ByVal BeginActionDate As DateTime = Nothing, _
                       Optional ByVal EndActionDate As DateTime = Nothing, _
                       Optional ByVal FromPeriod As Integer = 0, _
                       Optional ByVal ToPeriod As Integer = 0) As Boolean
      Dim mIAEASelectionCriteria As New NS_Interface.IAEASelectionCriteria(TableName, ColumnName, ReportNumber, ProcessPeriod, ReportType, ReportingRIS, BeginActionDate, EndActionDate, FromPeriod, ToPeriod)
      AssignDataSet(MyBusinessService.FindIAEA(mIAEASelectionCriteria))
      Return True
    End Function

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' The base mappings come first. Every entry here uses the same name for property and column,
    ''' and these are the keys the item properties pass to GetValue and SetValue.
    ''' </summary>
    Protected Overrides Sub InitPropertyMappings()
      MyBase.InitPropertyMappings()

#If Not LSDUI Then
      With Me.PropertyMappings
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
      End With
#End If
    End Sub
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' The result of GenericLookup is cast to ReportNumber.Obj. A Nothing result passes through the
    ''' cast as Nothing, while an item of another type makes CType throw.
    ''' </summary>
    Protected Function Lookup(ByVal whereClause As String) As ReportNumber.Obj
      Return CType(GenericLookup(whereClause), ReportNumber.Obj)
    End Function
    ''' <summary>
    ''' Offers a one-argument form of the base TranslateFilter that always supplies "ReportNumber"
    ''' as the second argument.
    ''' </summary>
    Public Function TranslateFilter(ByVal filterCriteria As String) As String
      Return MyBase.TranslateFilter(filterCriteria, "ReportNumber")
    End Function
#End Region

  End Class

  ''' <summary>
  ''' IAEAReportNumber class, working as object for IAEAReportNumber table
  ''' </summary>
  Public Class Obj
    Inherits NS_Base.NSBase.NSBaseObject

#Region "Constructor"
    Public Sub New(ByVal row As System.Data.DataRow)
      MyBase.New(row)
    End Sub
    Public Sub New()
      MyBase.New()
    End Sub
#End Region

#Region "Properties"
    Public Property IAEAReportNumberID() As Integer
#If Not LSDUI Then
      Get
        ' Convert.ToInt32 throws on a DBNull column, so the integer properties of this class need
        ' a populated value when read.
        Return Convert.ToInt32(GetValue("IAEAReportNumberID"))
      End Get
      Set(ByVal Value As Integer)
        SetValue("IAEAReportNumberID", Value)
      End Set
#End If
    End Property

    Public Property RIS() As String
#If Not LSDUI Then
      Get
        Return Convert.ToString(GetValue("RIS"))
      End Get
      Set(ByVal Value As String)
        ' Trimmed and upper-cased on write, as are ReportGroup, ReportName and mnotes, so " abcd "
        ' is stored as "ABCD".
        SetValue("RIS", Value.Trim.ToUpper)
      End Set

#End If
    End Property

    ''' <summary>
    ''' The property is spelled NumberofLines but reads and writes the NumberOfLines key, so the
    ''' mapped name, not the property name, decides which column is used.
    ''' </summary>
    Public Property NumberofLines() As Integer
#If Not LSDUI Then
      Get
        Return Convert.ToInt32(GetValue("NumberOfLines"))
      End Get
      Set(ByVal Value As Integer)
        SetValue("NumberOfLines", Value)
      End Set
#End If
    End Property

    Public Property ReportGroup() As String
#If Not LSDUI Then
      Get
        Return Convert.ToString(GetValue("ReportGroup"))
      End Get
      Set(ByVal Value As String)
        SetValue("ReportGroup", Value.Trim.ToUpper)
      End Set

#End If
    End Property

    Public Property ReportNumber() As Integer
#If Not LSDUI Then
      Get
        Return Convert.ToInt32(GetValue("ReportNumber"))
      End Get
      Set(ByVal Value As Integer)
        SetValue("ReportNumber", Value)
      End Set
#End If
    End Property

    Public Property ReportName() As String
#If Not LSDUI Then
      Get
        Return Convert.ToString(GetValue("ReportName"))
      End Get
      Set(ByVal Value As String)
        SetValue("ReportName", Value.Trim.ToUpper)
      End Set
#End If
    End Property

    Public Property TotalLines() As Integer
#If Not LSDUI Then
      Get
        Return Convert.ToInt32(GetValue("TotalLines"))
      End Get
      Set(ByVal Value As Integer)
        SetValue("TotalLines", Value)
      End Set
#End If
    End Property

    Public Property ProcessPeriod() As Integer
#If Not LSDUI Then
      Get
        Return Convert.ToInt32(GetValue("ProcessPeriod"))
      End Get
      Set(ByVal Value As Integer)
        SetValue("ProcessPeriod", Value)
      End Set
#End If
    End Property

    Public Property DateGenerated() As DateTime
#If Not LSDUI Then
      Get
        ' DateGenerated, BeginDate and EndDate all read through EvalDateForNull and write through
        ' TranslateToNull, so the three dates are converted the same way in each direction.
        Return EvalDateForNull(GetValue("DateGenerated"))
      End Get
      Set(ByVal Value As DateTime)
        SetValue("DateGenerated", TranslateToNull(Value))
      End Set
#End If
    End Property

    Public Property BeginDate() As DateTime
#If Not LSDUI Then
      Get
        Return EvalDateForNull(GetValue("BeginDate"))
      End Get
      Set(ByVal Value As DateTime)
        SetValue("BeginDate", TranslateToNull(Value))
      End Set
#End If
    End Property

    Public Property EndDate() As DateTime
#If Not LSDUI Then
      Get
        Return EvalDateForNull(GetValue("EndDate"))
      End Get
      Set(ByVal Value As DateTime)
        SetValue("EndDate", TranslateToNull(Value))
      End Set
#End If
    End Property

    Public Property mnotes() As String
#If Not LSDUI Then
      Get
        Return Convert.ToString(GetValue("mnotes"))
      End Get
      Set(ByVal Value As String)
        SetValue("mnotes", Value.Trim.ToUpper)
      End Set
#End If
    End Property
#End Region

  End Class

End Namespace
