Imports GalnoNix

Namespace Exclusion2015
''' <summary>
''' One exclusion row. Every string setter upper-cases its input. RIS, type and notes fields are
''' also trimmed, but the code fields are not.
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
    ''' Property for IAEAExclusionID 
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [IAEAExclusionID]() As Integer
        Get
            ' Convert.ToInt32 returns 0 for Nothing but throws InvalidCastException for
            ' DBNull.Value. The same applies to every Integer property here.
            Return Convert.ToInt32(MyBase.GetValue("IAEAExclusionID"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("IAEAExclusionID", Value)
        End Set
    End Property
    '''	<summary>
    ''' Property for SeriesID
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [SeriesID]() As Integer
        Get
            Return Convert.ToInt32(MyBase.GetValue("SeriesID"))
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
            Return Convert.ToInt32(MyBase.GetValue("VersionID"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("VersionID", Value)
        End Set
    End Property
    '''	<summary>
    ''' Property for ReportType
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [ReportType]() As String
        Get
            ' Convert.ToString returns "" for DBNull.Value, so null string columns read as empty.
            Return Convert.ToString(MyBase.GetValue("ReportType"))
        End Get
        Set(ByVal Value As String)
            ' Trimmed and upper-cased, e.g. " ab " becomes "AB". A Nothing value throws
            ' NullReferenceException. IAEARIS, ShipperRIS, ReceiverRIS and mnotes behave the same.
            MyBase.SetValue("ReportType", Value.Trim.ToUpper)
        End Set
    End Property
    '''	<summary>
    ''' Property for IAEARIS
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [IAEARIS]() As String
        Get
            Return Convert.ToString(MyBase.GetValue("IAEARIS"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("IAEARIS", Value.Trim.ToUpper)
        End Set
    End Property
    '''	<summary>
    ''' Property for IAEAReportNumber 
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [IAEAReportNumber]() As Integer
        Get
            Return Convert.ToInt32(MyBase.GetValue("IAEAReportNumber"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetValue("IAEAReportNumber", Value)
        End Set
    End Property
    '''	<summary>
    ''' Property for ShipperRIS
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [ShipperRIS]() As String
        Get
            Return Convert.ToString(MyBase.GetValue("ShipperRIS"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("ShipperRIS", Value.Trim.ToUpper)
        End Set
    End Property
    '''	<summary>
    ''' Property for ReceiverRIS
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [ReceiverRIS]() As String
        Get
            Return Convert.ToString(MyBase.GetValue("ReceiverRIS"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetValue("ReceiverRIS", Value.Trim.ToUpper)
        End Set
    End Property
    '''	<summary>
    ''' Property for TransferNumber
    '''	</summary>
    ''' <remarks>
    ''' When setting the value, leading zeros are added to pad the 
    ''' transfer number to eight digits if required.
    ''' </remarks>
    Public Property [TransferNumber]() As String
        Get
            Return Convert.ToString(MyBase.GetValue("TransferNumber"))
        End Get
        Set(ByVal value As String)
            ' Pads on the left to eight characters, so "123" becomes "00000123". Longer values
            ' keep their length, so "123456789" stays nine characters. No trim comes first, so "
            ' 12" becomes "00000 12". A Nothing value throws NullReferenceException.
            MyBase.SetValue("TransferNumber", value.PadLeft(8, "0"c).ToUpper)
        End Set
    End Property
    '''	<summary>
    ''' Property for CorrectionNumber
    '''	</summary>
    ''' <remarks>
    '''	</remarks>
    Public Property [CorrectionNumber]() As String
        Get
            Return Convert.ToString(MyBase.GetValue("CorrectionNumber"))
        End Get
        Set(ByVal value As String)
            ' Upper-cased without trimming, so surrounding spaces are stored as given. ActionCode
            ' and GeneratedData follow the same rule. A Nothing value throws
            ' NullReferenceException.
            MyBase.SetValue("CorrectionNumber", value.ToUpper)
        End Set
    End Property
    '''	<summary>
    ''' Property for ActionCode
    '''	</summary>
    ''' <remarks>
    '''	</remarks>
    Public Property [ActionCode]() As String
        Get
            Return Convert.ToString(MyBase.GetValue("ActionCode"))
        End Get
        Set(ByVal value As String)
            MyBase.SetValue("ActionCode", value.ToUpper)
        End Set
    End Property
    '''	<summary>
    ''' Property for NumberOfLines
    '''	</summary>
    ''' <remarks>
    '''	</remarks>
    Public Property [NumberOfLines]() As Integer
        Get
            Return Convert.ToInt32(MyBase.GetValue("NumberOfLines"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetValue("NumberOfLines", value)
        End Set
    End Property
    '''	<summary>
    ''' Property for GeneratedData
    '''	</summary>
    ''' <remarks>
    '''	</remarks>
    Public Property [GeneratedData]() As String
        Get
            Return Convert.ToString(MyBase.GetValue("GeneratedData"))
        End Get
        Set(ByVal value As String)
            MyBase.SetValue("GeneratedData", value.ToUpper)
        End Set
    End Property
    '''	<summary>
    ''' Property for ActivityDate
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [ActivityDate]() As DateTime
        Get
            ' Reads go through EvalDateForNull and writes through TranslateToNull. Keep the pair
            ' matched here and in CaptureDate.
            Return Utility.EvalDateForNull(MyBase.GetValue("ActivityDate"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetValue("ActivityDate", Utility.TranslateToNull(Value))
        End Set
    End Property
    '''	<summary>
    ''' Property for CaptureDate
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Property [CaptureDate]() As DateTime
        Get
            Return Utility.EvalDateForNull(MyBase.GetValue("CaptureDate"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetValue("CaptureDate", Utility.TranslateToNull(Value))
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
        Set(ByVal value As Integer)
            MyBase.SetValue("ProcessPeriod", value)
        End Set
    End Property
    '''	<summary>
    ''' Property for ExclusionProcessPeriod
    '''	</summary>
    ''' <remarks>
    '''	</remarks>
    Public Property [ExclusionProcessPeriod]() As Integer
        Get
            ' Convert.ToInt32 here, where the transaction objects use CInt. Both throw on
            ' DBNull.Value.
            Return Convert.ToInt32(MyBase.GetValue("ExclusionProcessPeriod"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetValue("ExclusionProcessPeriod", value)
        End Set
    End Property
    '''	<summary>
    ''' Property for mnotes
    '''	</summary>
    ''' <remarks>
    '''	</remarks>
    Public Property [mnotes]() As String
        Get
            Return Convert.ToString(MyBase.GetValue("mnotes"))
        End Get
        Set(ByVal value As String)
            ' Notes are upper-cased, so their original letter case is lost once set.
            MyBase.SetValue("mnotes", value.Trim.ToUpper)
        End Set
    End Property
End Class
End Namespace
