Namespace IAEA2015Missed
''' <summary>
''' Marks only this class. Binary serialization also requires NSBaseObject to be serializable.
''' </summary>
<Serializable()> _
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
    ''' Property for RIS
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [RIS]() As String
        Get
            ' CType, unlike the Convert calls in the other objects, throws InvalidCastException
            ' for DBNull.Value even for strings. A null RIS therefore throws here instead of
            ' reading as "". ReportType behaves the same.
            Return CType(MyBase.GetValue("RIS"), String)
        End Get
        Set(ByVal Value As String)
            ' Trimmed and upper-cased, e.g. " ab " becomes "AB". A Nothing value throws
            ' NullReferenceException. ReportType behaves the same.
            MyBase.SetValue("RIS", Value.Trim.ToUpper)
        End Set
    End Property
    '''	<summary>
    ''' Property for MissedID 
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [MissedID]() As Integer
        Get
            ' CType gives 0 for Nothing and throws InvalidCastException for DBNull.Value. The same
            ' holds for every Integer property here.
            Return CType(MyBase.GetValue("MissedID"), Integer)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("MissedID", Value)
        End Set
    End Property
    '''	<summary>
    ''' Property for SeriesID
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [SeriesID]() As Integer
        Get
            Return CType(MyBase.GetValue("SeriesID"), Integer)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("SeriesID", Value)
        End Set
    End Property
    '''	<summary>
    ''' Property for VersionID 
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [VersionID]() As Integer
        Get
            Return CType(MyBase.GetValue("VersionID"), Integer)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("VersionID", Value)
        End Set
    End Property
    '''	<summary>
    ''' Property for MaterialID
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [MaterialID]() As Integer
        Get
            Return CType(MyBase.GetValue("MaterialID"), Integer)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("MaterialID", Value)
        End Set
    End Property
    '''	<summary>
    ''' Property for ElementID
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [ElementID]() As Integer
        Get
            Return CType(MyBase.GetValue("ElementID"), Integer)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("ElementID", Value)
        End Set
    End Property
    '''	<summary>
    ''' Property for IsotopeID
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [IsotopeID]() As Integer
        Get
            Return CType(MyBase.GetValue("IsotopeID"), Integer)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("IsotopeID", Value)
        End Set
    End Property
    '''	<summary>
    ''' Property for ReportType 
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [ReportType]() As String
        Get
            Return CType(MyBase.GetValue("ReportType"), String)
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("ReportType", Value.Trim.ToUpper)
        End Set
    End Property
    '''	<summary>
    ''' Property for IAEAReportNumber
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [IAEAReportNumber]() As Integer
        Get
            Return CType(MyBase.GetValue("IAEAReportNumber"), Integer)
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("IAEAReportNumber", Value)
        End Set
    End Property
End Class
End Namespace
