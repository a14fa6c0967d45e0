Imports NS_Base
Imports GalnoNix.Utility

Namespace IAEA2015DeleteEntries


''' <summary>
''' Entries of the IAEA2015DeleteEntries table, with one Obj per row.
''' </summary>
Public Class Collection
    Inherits NSBase.NSBaseCollection
    Default Public ReadOnly Property Item(ByVal index As Integer) As  _
           IAEA2015DeleteEntries.Obj
        Get
            Return CType(BaseItem(index), IAEA2015DeleteEntries.Obj)
        End Get
    End Property

    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "IAEA2015DeleteEntries"
        End Get
    End Property

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
        ' This routine should only be called from the base when 
        ' refreshing the collection.

        MyBase.Add(New IAEA2015DeleteEntries.Obj(row))

    End Sub
    Public Overrides Sub AddDefault()
        'Call MyBase.AddDefault so that we can add the "Null Object" as required
        MyBase.AddDefault()
    End Sub
    Public Overrides Sub AddNullEntry()
        'This is called by the base when Refresh(bolAddNullEntryIfEmpty)
        ' The parameter for this call is set to TRUE, or a null entry is requested
        ' A "Null Entry" is an object that is created with syntax "new IAEA2015DeleteEntries.Obj()"
        ' In this routine we create a IAEA2015DeleteEntries.Obj 
        ' and add it to the base object Add(BaseObject) routine.
        'When usiing data entry screens (MaintScreens project in DREAM) the "First()"
        'method retrieves a null entry when the collection does not contain any objects.
        'The data screen automatically assigns the this row to be the current row,
        'Therefore, the null entry should be populated with the default values to be
        'displayed when the screen is built.
        MyBase.AddNullEntry()
        MyBase.Add(New IAEA2015DeleteEntries.Obj())
    End Sub

    Protected Overrides Sub InitPropertyMappings()
        'This function is responsible for Initializing the property mapping collection.
        'It contains the relationship (mapping) between the database table columns and 
        'the object property. This is used by the base collection Add(string id)
        'routine, to create a new instance of an object and load its data
        MyBase.InitPropertyMappings()     'set the base properties
        ' These are fifteen columns on top of the base mappings. Each key matches the string that
        ' Obj passes to GetValue and SetValue, so renaming a column means changing both places.
        With PropertyMappings   ' add new properties here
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
            .Add("mnotes", "mnotes")

        End With
    End Sub

End Class
''' <summary>
''' One deleted report entry. Every string setter normalises case before storing, and every one
''' throws when given Nothing.
''' </summary>
Public Class Obj
    Inherits NSBase.NSBaseObject
    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub
    Public Sub New()
        MyBase.New()
    End Sub
#Region "DREAM IAEA 2015Missed Data"

#Region "Properties - Values (string friendly)"
    Public Property SeriesID() As Integer
        Get
            ' Convert.ToInt32 throws on a DBNull column, so this needs a stored value before it is
            ' read.
            Return Convert.ToInt32(GetValue("SeriesID"))
        End Get
        Set(ByVal value As Integer)
            SetValue("SeriesID", value)
        End Set
    End Property
    Public Property VersionID() As Integer
        Get
            Return Convert.ToInt32(GetValue("VersionID"))
        End Get
        Set(ByVal value As Integer)
            SetValue("VersionID", value)
        End Set
    End Property
    Public Property ReportType() As String
        Get
            Return Convert.ToString(GetValue("ReportType"))
        End Get
        Set(ByVal value As String)
            SetValue("ReportType", value.Trim.ToUpper)
        End Set
    End Property
    Public Property IAEAReportNumber() As Int32
        Get
            Return Convert.ToInt32(GetValue("IAEAReportNumber"))
        End Get
        Set(ByVal Value As Int32)
            SetValue("IAEAReportNumber", Value)
        End Set
    End Property
    Public Property ShipperRIS() As String
        Get
            Return Convert.ToString(GetValue("ShipperRIS"))
        End Get
        Set(ByVal Value As String)
            ' Trimmed and upper-cased, so " ab12 " is stored as "AB12".
            SetValue("ShipperRIS", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property ReceiverRIS() As String
        Get
            Return Convert.ToString(GetValue("ReceiverRIS"))
        End Get
        Set(ByVal Value As String)
            SetValue("ReceiverRIS", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property TransferNumber() As String
        Get
            Return Convert.ToString(GetValue("TransferNumber"))
        End Get
        Set(ByVal Value As String)
            ' Left-padded with zeros to eight characters and then upper-cased, with no trim. For
            ' example, "12a" becomes "0000012A" and " 12" becomes "00000 12". A value longer than
            ' eight characters is stored unchanged rather than cut.
            SetValue("TransferNumber", Value.PadLeft(8, "0"c).ToUpper)
        End Set
    End Property

    Public Property CorrectionNumber() As String
        Get
            Return Convert.ToString(GetValue("CorrectionNumber"))
        End Get
        Set(ByVal Value As String)
            ' Upper-cased only. Unlike the RIS fields, leading and trailing spaces are kept.
            SetValue("CorrectionNumber", Value.ToUpper)
        End Set
    End Property

    Public Property ActionCode() As String
        Get
            Return Convert.ToString(GetValue("ActionCode"))
        End Get
        Set(ByVal Value As String)
            ' As with CorrectionNumber, the value is upper-cased and its spaces are kept.
            SetValue("ActionCode", Value.ToUpper)
        End Set
    End Property
    Public Property NumberOfLines() As Int32
        Get
            Return Convert.ToInt32(GetValue("NumberOfLines"))
        End Get
        Set(ByVal Value As Int32)
            SetValue("NumberOfLines", Value)
        End Set
    End Property
    Public Property GeneratedData() As String
        Get
            Return Convert.ToString(GetValue("GeneratedData"))
        End Get
        Set(ByVal Value As String)
            ' Upper-cased without trimming, the same as CorrectionNumber.
            SetValue("GeneratedData", Value.ToUpper)
        End Set
    End Property
    Public Property ActivityDate() As DateTime
        Get
            ' Uses the same null-date pairing as the material record: EvalDateForNull on read and
            ' TranslateToNull on write.
            Return EvalDateForNull(GetValue("ActivityDate"))
        End Get
        Set(ByVal Value As DateTime)
            SetValue("ActivityDate", TranslateToNull(Value))
        End Set
    End Property
    Public Property CaptureDate() As DateTime
        Get
            Return EvalDateForNull(GetValue("CaptureDate"))
        End Get
        Set(ByVal Value As DateTime)
            SetValue("CaptureDate", TranslateToNull(Value))
        End Set
    End Property
    Public Property ProcessPeriod() As Int32
        Get
            Return Convert.ToInt32(GetValue("ProcessPeriod"))
        End Get
        Set(ByVal Value As Int32)
            SetValue("ProcessPeriod", Value)
        End Set
    End Property
    Public Property mnotes() As String
        Get
            Return Convert.ToString(GetValue("mnotes"))
        End Get
        Set(ByVal Value As String)
            ' The whole note is trimmed and upper-cased, so the original letter case of the text
            ' is not kept.
            SetValue("mnotes", Value.Trim.ToUpper)
        End Set
    End Property

#End Region
#End Region
End Class

End Namespace
