Imports GalnoNix

Namespace ReportNumber2015
''' <summary>
''' One IAEAReportNumber row. Every property reads and writes the column of the same name.
''' </summary>
Public Class Obj

    Inherits NS_Base.NSBase.NSBaseObject

    '''	<summary>
    ''' Stores Value for Static Variables
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub
    '''	<summary>
    ''' Empty constructor for LSNameValueCollection
    '''	</summary>
    ''' <remarks>
    ''' Added for the LSNameValueCollection
    ''' </remarks>
    Public Sub New()
        MyBase.New()
    End Sub
    '''	<summary>
    ''' Property for IAEAReportNumberID 
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [IAEAReportNumberID]() As Integer
        Get
            ' Convert.ToInt32 returns 0 for Nothing but throws InvalidCastException for
            ' DBNull.Value. The same applies to every Integer property here.
            Return Convert.ToInt32(MyBase.GetValue("IAEAReportNumberID"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("IAEAReportNumberID", Value)
        End Set
    End Property
    '''	<summary>
    ''' Property for RIS
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [RIS]() As String
        Get
            ' Convert.ToString returns "" for DBNull.Value, so a null RIS reads as empty rather
            ' than Nothing.
            Return Convert.ToString(MyBase.GetValue("RIS"))
        End Get
        Set(ByVal Value As String)
            ' Trimmed and upper-cased before storing, so " ab1 " becomes "AB1". A Nothing value
            ' throws NullReferenceException. ReportGroup, ReportName and mnotes follow the same
            ' rule.
            MyBase.SetValue("RIS", Value.Trim.ToUpper)
        End Set
    End Property
    '''	<summary>
    ''' Property for NumberofLines
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [NumberofLines]() As Integer
        Get
            ' The column key is "NumberOfLines". The property's own casing differs but does not
            ' affect the key.
            Return Convert.ToInt32(MyBase.GetValue("NumberOfLines"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("NumberOfLines", Value)
        End Set
    End Property
    '''	<summary>
    ''' Property for ReportGroup
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [ReportGroup]() As String
        Get
            Return Convert.ToString(MyBase.GetValue("ReportGroup"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("ReportGroup", Value.Trim.ToUpper)
        End Set
    End Property
    '''	<summary>
    ''' Property for ReportNumber
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [ReportNumber]() As Integer
        Get
            Return Convert.ToInt32(MyBase.GetValue("ReportNumber"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("ReportNumber", Value)
        End Set
    End Property
    '''	<summary>
    ''' Property for ReportName
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [ReportName]() As String
        Get
            Return Convert.ToString(MyBase.GetValue("ReportName"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("ReportName", Value.Trim.ToUpper)
        End Set
    End Property
    '''	<summary>
    ''' Property for TotalLines
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [TotalLines]() As Integer
        Get
            Return Convert.ToInt32(MyBase.GetValue("TotalLines"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("TotalLines", Value)
        End Set
    End Property
    '''	<summary>
    ''' Property for ProcessPeriod
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [ProcessPeriod]() As Integer
        Get
            Return Convert.ToInt32(MyBase.GetValue("ProcessPeriod"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("ProcessPeriod", Value)
        End Set
    End Property
    '''	<summary>
    ''' Property for DateGenerated
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [DateGenerated]() As DateTime
        Get
            ' Reads go through EvalDateForNull and writes through TranslateToNull. Keep the pair
            ' matched here and in BeginDate and EndDate.
            Return Utility.EvalDateForNull(MyBase.GetValue("DateGenerated"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetValue("DateGenerated", Utility.TranslateToNull(Value))
        End Set
    End Property
    '''	<summary>
    ''' Property for BeginDate
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [BeginDate]() As DateTime
        Get
            Return Utility.EvalDateForNull(MyBase.GetValue("BeginDate"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetValue("BeginDate", Utility.TranslateToNull(Value))
        End Set
    End Property
    ''' <summary>
    ''' Property for EndDate
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <value>A DateTime value</value>
    Public Property [EndDate]() As DateTime
        Get
            Return Utility.EvalDateForNull(MyBase.GetValue("EndDate"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetValue("EndDate", Utility.TranslateToNull(value))
        End Set
    End Property
    '''	<summary>
    ''' Property for mnotes
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [mnotes]() As String
        Get
            Return Convert.ToString(MyBase.GetValue("mnotes"))
        End Get
        Set(ByVal Value As String)
            ' Notes are upper-cased too, so the letter case typed by the user is lost once set.
            MyBase.SetValue("mnotes", Value.Trim.ToUpper)
        End Set
    End Property
End Class
End Namespace
