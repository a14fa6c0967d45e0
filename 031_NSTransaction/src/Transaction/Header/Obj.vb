' Wraps one transaction header row as a business object. Typed properties read and write columns
' through the base class's GetValue and SetValue and trim and upper-case every string they store.
' Some setters also change other state: ActionCode re-points the newest process's RIS, and
' ActivityDate derives ProcessPeriod. Child collections of materials, obligation materials,
' concise notes and processes are built lazily from the parent collection's shared data, and
' Delete, UnDelete and the error loggers work through them. The rest turns the header, its
' children and optionally a counterpart header into an XML document for the 741 report, filling
' party details from lookup DataSets fetched once per instance; nearly every member reaches
' MyParent, so the object must belong to a parent Collection before use.
Imports NS_Base.NSBase
Imports NS_Base
Imports NS_Utility
Imports NS_BusinessLogic
Imports RalraLor
Imports GalnoNix
Imports CyviLio

Namespace Transaction.Header
  ''' <summary>
  ''' Row storage, deletion and the Editable hook come from NSBaseObject. The overrides here cascade
  ''' deletion to the child collections and let the SetEditable switch force Editable open.
  ''' </summary>
  Public Class Obj
    Inherits NSBaseObject

    ''' <summary>
    ''' Hands the row to the base constructor and builds nothing else, because every child
    ''' collection and lookup DataSet below is created only when first read.
    ''' </summary>
    Public Sub New(ByVal row As System.Data.DataRow)
      MyBase.New(row)
    End Sub

    ''' <summary>
    ''' Only the implicit base constructor runs, so no row is supplied. Members that cast Parent to
    ''' Collection still need a parent assigned before they are read.
    ''' </summary>
    Public Sub New()
      'This is used by the New Transfer code to allow edting of the transaction class
    End Sub

#Region " Class Variables "
    'The following variables are written prior to import/export functionality validation
    'Individual objects
    Private mvarMaterials As Material.Collection
    ''' <summary>
    ''' Only stored and returned by the Close property; it is never written to the row.
    ''' </summary>
    Private mvarClose As Boolean
    Private mvarElements As Element.Collection
    ''' <summary>
    ''' Like mvarMaterials, these stay Nothing until their property is first read, and then they
    ''' hold the cached child collection for the life of this object.
    ''' </summary>
    Private mvarConciseNotes As ConciseNote.Collection
    Private mvarProcesses As Process.Collection
    Private mvarObligationMaterials As ObligationMaterial.Collection
    ''' <summary>
    ''' When True, Editable returns True whatever Historical, GeneratedData and VersionStatus hold.
    ''' Only SetEditable and SetNonEditable change it, and it starts False.
    ''' </summary>
    Private mvarSetEditable As Boolean = False
    'Used to specify that a transaction is to be printed
    Private mvarPrint As Boolean
    ''' <summary>
    ''' Held in memory only. BuildTransferNode writes it to the PRINTBLANKLINES attribute as the
    ''' text Yes or No.
    ''' </summary>
    Private mvarPrintBlankLines As Boolean
    ''' <summary>
    ''' Held in memory only, not in the row. The setter stores it trimmed and upper-cased, and the
    ''' report writes Nothing as an empty OTHERSIDEACTIONCODE attribute.
    ''' </summary>
    Private mvarOtherSideActionCode As String
    ''' <summary>
    ''' The nine distribution values live only in memory. They are copied into DISTRIBUTION1 to
    ''' DISTRIBUTION9 exactly as given, with no trimming or upper-casing, unlike the row-backed
    ''' strings, and Nothing becomes an empty attribute.
    ''' </summary>
    Private mvarDistribution1 As String
    Private mvarDistribution2 As String
    Private mvarDistribution3 As String
    Private mvarDistribution4 As String
    Private mvarDistribution5 As String
    Private mvarDistribution6 As String
    Private mvarDistribution7 As String
    Private mvarDistribution8 As String
    Private mvarDistribution9 As String

    'DataSets used to look up RIS and Address information for the 741 Report
    Private lnkBusinessLogic As NS_BusinessLogic.NSBusinessLogic
    ''' <summary>
    ''' Each instance keeps its own copy of these lookup DataSets. The protected properties further
    ''' down fill them on first use and fetch them again whenever they are Nothing or hold no
    ''' tables.
    ''' </summary>
    Private mvarReportRISDS As System.Data.DataSet
    Private mvarSAMSRISAddressDS As System.Data.DataSet
    Private mvarLinkRISAddressDS As System.Data.DataSet
    Private mvarLinkContactAddressDS As System.Data.DataSet
    Private mvarAddressDS As System.Data.DataSet
    Private mvarContactDS As System.Data.DataSet

#End Region

#Region " Class Definition "
    'table = NST_HEADERS
    '[propertyName|fieldName|fieldDataType|fieldLength|primaryKeyPosition|allowNulls|defaultValue]
    '[SeriesID|SeriesID|numeric|4|1||]
    '[VersionID|VersionID|numeric|4|2||]
    '[CorrectionNumber|CORRECTIONNUMBER|String|2|||]
    '[ActionCode|ACTIONCODE|String|2|||]
    '[VersionStatus|VERSIONSTATUS|String|1|||]
    '[NumberofLines|NUMBEROFLINES|numeric|4|||]
    '[TICode|TICODE|String|1|||]
    '[ForAccount|FORACCOUNT|String|3|||]
    '[ToAccount|TOACCOUNT|String|3|||]
    '[TransferAuthority|TRANSFERAUTHORITY|String|11|||]
    '[TransferAuthorityTo|TRANSFERAUTHORITYTO|String|11|||]
    '[SpecialIAEACode|SPECIALIAEACODE|String|6|||]
    '[ActivityDate|ACTIVITYDATE|datetime|8|||]
    '[ConciseNoteFlag|CONCISENOTEFLAG|String|1|||]
    '[TransmissionMode|TRANSMISSIONMODE|String|2|||]
    '[Capturedate|CAPTUREDATE|datetime|8|||]
    '[Processperiod|PROCESSPERIOD|numeric|4|||]
    '[ErrorCode|ERRORCODE|String|1|||]
    '[PairCode|PAIRCODE|String|4|||]
    '[SubmittedBy|SUBMITTEDBY|String|10|||]
    '[LicenseNumber|LICENSENUMBER|String|11|||]
    '[PortOfEntry|PORTOFENTRY|String|3|||]
    '[GrossWeight|GROSSWEIGHT|double|8|||]
    '[TotalVolume|TOTALVOLUME|numeric|4|||]
    '[MaterialDescription|MATERIALDESCRIPTION|String|80|||]
    '[Misc|MISC|String|2|||]
    '[GeneratedData|GENERATEDDATA|String|1|||]
    '[GeneratedDetailLines|GENERATEDDETAILLINES|String|1|||]
    '[IAEACountry|IAEACOUNTRY|String|2|||]
    '[PairKey|PAIRKEY|String|40|||]
    '[TransactionType|TRANSACTIONTYPE|numeric|4|||]
    '[FieldOfficeRIS|FIELDOFFICERIS|String|3|||]
    '[ReportedByRIS|REPORTEDBYRIS|String|3|||]
    '[SealedSource|SEALEDSOURCE|String|20|||]
    '[cgen_melberia|CGEN_MELBERIA|String|1|||]
    '[ProcessPeriodClosed|ProcessPeriodClosed|numeric|4|||]
    '[TransactionClosed|TransactionClosed|numeric|4|||]
    '[ChangeComment|XFERCOMMENT|String|50|||]

#Region " Header Fields "
    ''' <summary>
    ''' Each row-backed property carries a Field attribute naming the header table and the column
    ''' key. The getter converts GetValue's result with CInt or CStr, so a DBNull in a column with
    ''' no null handling here fails at that conversion.
    ''' </summary>
    <Field("HeaderProperty", "NST_HEADERS", "SeriesID")> _
    Public Property SeriesID() As Integer
      Get
        ' The key properties use the same plain pattern as the rest, with no null handling, so a
        ' new row must give SeriesID and VersionID values before they are read.
        Return CInt(GetValue("SeriesID"))
      End Get
      Set(ByVal Value As Integer)
        SetValue("SeriesID", Value)
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "VersionID")> _
    Public Property VersionID() As Integer
      Get
        Return CInt(GetValue("VersionID"))
      End Get
      Set(ByVal Value As Integer)
        SetValue("VersionID", Value)
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "CorrectionNumber")> _
    Public Property CorrectionNumber() As String
      Get
        Return CStr(GetValue("CorrectionNumber"))
      End Get
      Set(ByVal Value As String)
        ' Every string setter trims and upper-cases before storing, so " ab " is saved as "AB".
        ' Nothing fails at the Trim call, so callers must pass at least an empty string.
        SetValue("CorrectionNumber", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "ActionCode")> _
    Public Property ActionCode() As String
      Get
        Return CStr(GetValue("ActionCode"))
      End Get
      Set(ByVal Value As String)
        ' The new code is stored first because SetProcessRis reads ActionCode to choose between
        ' the shipper and receiver RIS. Swapping these two lines would assign the RIS that belongs
        ' to the previous code.
        SetValue("ActionCode", Value.Trim.ToUpper())
        SetProcessRis()
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "VersionStatus")> _
    Public Property VersionStatus() As String
      Get
        Return CStr(GetValue("VersionStatus"))
      End Get
      Set(ByVal Value As String)
        SetValue("VersionStatus", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "NumberofLines")> _
    Public Property NumberofLines() As ObvoTix.Base.NullableInt32
      Get
        ' DBNull maps to a null NullableInt32, built with the True argument, and any stored number
        ' maps to a valued one. TotalVolume, TransactionType and the two closed fields follow the
        ' same pattern.
        If GetValue("NumberofLines") Is DBNull.Value Then
          Return New ObvoTix.Base.NullableInt32(True)
        Else
          Return New ObvoTix.Base.NullableInt32(CInt(GetValue("NumberofLines")))
        End If
      End Get
      Set(ByVal Value As ObvoTix.Base.NullableInt32)
        ' Once GeneratedDetailLines holds any text, every assignment is dropped without notice,
        ' even a null one. The line count of a header with generated detail lines can't be changed
        ' through this property.
        If GeneratedDetailLines <> "" Then
          Return
        End If
        ' A null value clears the column to DBNull, and the getter then reports null again, so the
        ' round trip keeps the null.
        If Value.IsNull Then
          SetValue("NumberofLines", DBNull.Value)
        Else
          SetValue("NumberofLines", Value.Value)
        End If
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "TICode")> _
    Public Property TICode() As String
      Get
        Return CStr(GetValue("TICode"))
      End Get
      Set(ByVal Value As String)
        SetValue("TICode", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "ForAccount")> _
    Public Property ForAccount() As String
      Get
        Return CStr(GetValue("ForAccount"))
      End Get
      Set(ByVal Value As String)
        SetValue("ForAccount", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "ToAccount")> _
    Public Property ToAccount() As String
      Get
        Return CStr(GetValue("ToAccount"))
      End Get
      Set(ByVal Value As String)
        SetValue("ToAccount", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "TransferAuthority")> _
    Public Property TransferAuthority() As String
      Get
        Return CStr(GetValue("TransferAuthority"))
      End Get
      Set(ByVal Value As String)
        SetValue("TransferAuthority", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "TransferAuthorityTo")> _
    Public Property TransferAuthorityTo() As String
      Get
        Return CStr(GetValue("TransferAuthorityTo"))
      End Get
      Set(ByVal Value As String)
        SetValue("TransferAuthorityTo", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "SpecialIAEACode")> _
    Public Property SpecialIAEACode() As String
      Get
        Return CStr(GetValue("SpecialIAEACode"))
      End Get
      Set(ByVal Value As String)
        SetValue("SpecialIAEACode", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "ActivityDate")> _
    Public Property ActivityDate() As Date
      Get
        Return GalnoNix.Utility.EvalDateForNull(GetValue("ActivityDate"))
      End Get
      Set(ByVal Value As Date)
        ' The date passes through TranslateToNull before it is stored. The period below is
        ' computed from the re-read ActivityDate, so it follows what the getter returns after that
        ' round trip, not the raw argument.
        SetValue("ActivityDate", GalnoNix.Utility.TranslateToNull(Value))
        ' The period is the year times 100 plus the month. Its last two digits are therefore the
        ' month, and plain integer comparison orders periods by calendar: month 7 adds 7 to
        ' year*100.
        Dim pPeriod As New ObvoTix.Base.NullableInt32(ActivityDate.Year * 100 + ActivityDate.Month)
        ' The derived period never falls before the parent's current process period. An earlier
        ' activity period is lifted to CurrentProcessPeriod, and an equal or later one is kept, so
        ' MyParent and its ProcessData must already be set when this setter runs.
        If MyParent.ProcessData.CurrentProcessPeriod > pPeriod.Value Then
          ProcessPeriod = New ObvoTix.Base.NullableInt32(MyParent.ProcessData.CurrentProcessPeriod)
        Else
          ProcessPeriod = pPeriod
        End If
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "ConciseNoteFlag")> _
    Public Property ConciseNoteFlag() As String
      Get
        Return CStr(GetValue("ConciseNoteFlag"))
      End Get
      Set(ByVal Value As String)
        SetValue("ConciseNoteFlag", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "TransmissionMode")> _
    Public Property TransmissionMode() As String
      Get
        Return CStr(GetValue("TransmissionMode"))
      End Get
      Set(ByVal Value As String)
        SetValue("TransmissionMode", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "Capturedate")> _
    Public Property Capturedate() As Date
      Get
        ' Uses the same null translation as ActivityDate, but assigning it derives no process
        ' period.
        Return GalnoNix.Utility.EvalDateForNull(GetValue("Capturedate"))
      End Get
      Set(ByVal Value As Date)
        SetValue("Capturedate", GalnoNix.Utility.TranslateToNull(Value))
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "ProcessPeriod")> _
    Public Property ProcessPeriod() As ObvoTix.Base.NullableInt32
      Get
        ' Assigned either directly or through the ActivityDate setter. A later ActivityDate
        ' assignment overwrites whatever was set here.
        If GetValue("ProcessPeriod") Is DBNull.Value Then
          Return New ObvoTix.Base.NullableInt32(True)
        Else
          Return New ObvoTix.Base.NullableInt32(CInt(GetValue("ProcessPeriod")))
        End If
      End Get
      Set(ByVal Value As ObvoTix.Base.NullableInt32)
        If Value.IsNull Then
          SetValue("ProcessPeriod", DBNull.Value)
        Else
          SetValue("ProcessPeriod", Value.Value)
        End If
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "ErrorCode")> _
    Public Property ErrorCode() As String
      Get
        Return CStr(GetValue("ErrorCode"))
      End Get
      Set(ByVal Value As String)
        SetValue("ErrorCode", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "PairCode")> _
    Public Property PairCode() As String
      Get
        Return CStr(GetValue("PairCode"))
      End Get
      Set(ByVal Value As String)
        SetValue("PairCode", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "SubmittedBy")> _
    Public Property SubmittedBy() As String
      Get
        Return CStr(GetValue("SubmittedBy"))
      End Get
      Set(ByVal Value As String)
        SetValue("SubmittedBy", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "LicenseNumber")> _
    Public Property LicenseNumber() As String
      Get
        Return CStr(GetValue("LicenseNumber"))
      End Get
      Set(ByVal Value As String)
        SetValue("LicenseNumber", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "PortOfEntry")> _
    Public Property PortOfEntry() As String
      Get
        Return CStr(GetValue("PortOfEntry"))
      End Get
      Set(ByVal Value As String)
        SetValue("PortOfEntry", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "GrossWeight")> _
    Public Property GrossWeight() As ObvoTix.Base.NullableDouble
      Get
        ' Unlike the other nullable properties, null is folded to zero both ways. A DBNull column
        ' reads as 0 and a null value is stored as 0, so the getter never returns null.
        If GetValue("GrossWeight") Is DBNull.Value Then
          Return New ObvoTix.Base.NullableDouble(0)
        Else
          Return New ObvoTix.Base.NullableDouble(CDbl(GetValue("GrossWeight")))
        End If
      End Get
      Set(ByVal Value As ObvoTix.Base.NullableDouble)
        If Value.IsNull Then
          SetValue("GrossWeight", 0)
        Else
          SetValue("GrossWeight", Value.Value)
        End If
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "TotalVolume")> _
    Public Property TotalVolume() As ObvoTix.Base.NullableInt32
      Get
        If GetValue("TotalVolume") Is DBNull.Value Then
          Return New ObvoTix.Base.NullableInt32(True)
        Else
          Return New ObvoTix.Base.NullableInt32(CInt(GetValue("TotalVolume")))
        End If
      End Get
      Set(ByVal Value As ObvoTix.Base.NullableInt32)
        If Value.IsNull Then
          SetValue("TotalVolume", DBNull.Value)
        Else
          SetValue("TotalVolume", Value.Value)
        End If
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "MaterialDescription")> _
    Public Property MaterialDescription() As String
      Get
        Return CStr(GetValue("MaterialDescription"))
      End Get
      Set(ByVal Value As String)
        SetValue("MaterialDescription", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "Misc")> _
    Public Property Misc() As String
      Get
        Return CStr(GetValue("Misc"))
      End Get
      Set(ByVal Value As String)
        SetValue("Misc", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "GeneratedData")> _
    Public Property GeneratedData() As String
      Get
        Return CStr(GetValue("GeneratedData"))
      End Get
      Set(ByVal Value As String)
        SetValue("GeneratedData", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "GeneratedDetailLines")> _
    Public Property GeneratedDetailLines() As String
      Get
        Return CStr(GetValue("GeneratedDetailLines"))
      End Get
      Set(ByVal Value As String)
        SetValue("GeneratedDetailLines", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "IAEACountry")> _
    Public Property IAEACountry() As String
      Get
        Return CStr(GetValue("IAEACountry"))
      End Get
      Set(ByVal Value As String)
        SetValue("IAEACountry", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "PairKey")> _
    Public Property PairKey() As String
      Get
        Return CStr(GetValue("PairKey"))
      End Get
      Set(ByVal Value As String)
        SetValue("PairKey", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "TransactionType")> _
    Public Property TransactionType() As ObvoTix.Base.NullableInt32
      Get
        ' Uses the same DBNull-to-null mapping as NumberofLines. No check is made on the numeric
        ' value stored.
        If GetValue("TransactionType") Is DBNull.Value Then
          Return New ObvoTix.Base.NullableInt32(True)
        Else
          Return New ObvoTix.Base.NullableInt32(CInt(GetValue("TransactionType")))
        End If
      End Get
      Set(ByVal Value As ObvoTix.Base.NullableInt32)
        If Value.IsNull Then
          SetValue("TransactionType", DBNull.Value)
        Else
          SetValue("TransactionType", Value.Value)
        End If
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "FieldOfficeRIS")> _
    Public Property FieldOfficeRIS() As String
      Get
        Return CStr(GetValue("FieldOfficeRIS"))
      End Get
      Set(ByVal Value As String)
        SetValue("FieldOfficeRIS", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "ReportedByRIS")> _
    Public Property ReportedByRIS() As String
      Get
        Return CStr(GetValue("ReportedByRIS"))
      End Get
      Set(ByVal Value As String)
        SetValue("ReportedByRIS", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "SealedSource")> _
    Public Property SealedSource() As String
      Get
        Return CStr(GetValue("SealedSource"))
      End Get
      Set(ByVal Value As String)
        SetValue("SealedSource", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "cgen_melberia")> _
    Public Property cgen_melberia() As String
      Get
        Return CStr(GetValue("cgen_melberia"))
      End Get
      Set(ByVal Value As String)
        SetValue("cgen_melberia", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "ProcessPeriodClosed")> _
    Public Property ProcessPeriodClosed() As ObvoTix.Base.NullableInt32
      Get
        ' This field and TransactionClosed are nullable numeric columns with the standard null
        ' mapping. Nothing in this class reads them to decide editability or closing.
        If GetValue("ProcessPeriodClosed") Is DBNull.Value Then
          Return New ObvoTix.Base.NullableInt32(True)
        Else
          Return New ObvoTix.Base.NullableInt32(CInt(GetValue("ProcessPeriodClosed")))
        End If
      End Get
      Set(ByVal Value As ObvoTix.Base.NullableInt32)
        If Value.IsNull Then
          SetValue("ProcessPeriodClosed", DBNull.Value)
        Else
          SetValue("ProcessPeriodClosed", Value.Value)
        End If
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "TransactionClosed")> _
    Public Property TransactionClosed() As ObvoTix.Base.NullableInt32
      Get
        If GetValue("TransactionClosed") Is DBNull.Value Then
          Return New ObvoTix.Base.NullableInt32(True)
        Else
          Return New ObvoTix.Base.NullableInt32(CInt(GetValue("TransactionClosed")))
        End If
      End Get
      Set(ByVal Value As ObvoTix.Base.NullableInt32)
        If Value.IsNull Then
          SetValue("TransactionClosed", DBNull.Value)
        Else
          SetValue("TransactionClosed", Value.Value)
        End If
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "ChangeComment")> _
    Public Property ChangeComment() As String
      Get
        Return CStr(GetValue("ChangeComment"))
      End Get
      Set(ByVal Value As String)
        SetValue("ChangeComment", Value.Trim.ToUpper())
      End Set
    End Property
    <Field("HeaderProperty", "NST_HEADERS", "Historical")> _
    Public Property Historical() As Boolean
      Get
        ' Stored as text through ConvertBooleanToString and read back through ConvertToBoolean. It
        ' is one of the inputs to Editable.
        Return NS_Utility.Utility.ConvertToBoolean(GetValue("Historical"))
      End Get
      Set(ByVal Value As Boolean)
        SetValue("Historical", NS_Utility.Utility.ConvertBooleanToString(Value))
      End Set
    End Property
#End Region
#End Region

#Region " Collection Properties "
    ''' <summary>
    ''' Built once and cached in mvarMaterials. The new collection shares the parent's Errors and
    ''' ProcessData objects, names this header as its parent object and is bound to the parent's
    ''' shared DataSet. Filter runs only when ProcessData.ImportedData is False.
    ''' </summary>
    Public ReadOnly Property TransactionMaterials() As Material.Collection
      Get
        If mvarMaterials Is Nothing Then
          mvarMaterials = New Material.Collection
          With mvarMaterials
            .Errors = MyParent.Errors
            .ProcessData = MyParent.ProcessData
            .ParentObject = Me
            .AssignDataSet(MyParent.Data)
            ' Imported data skips the Filter call, so the collection is left as AssignDataSet set
            ' it up.
            If Not .ProcessData.ImportedData Then
              .Filter()
            End If
          End With
        End If
        Return mvarMaterials
      End Get
    End Property
    Public Overrides ReadOnly Property Editable() As Boolean
      Get
        ' And binds tighter than Or, so this reads as: (not historical, GeneratedData blank after
        ' trimming, and VersionStatus not "I") or the SetEditable switch. For example, a
        ' historical header, or one with VersionStatus "I", is read-only until SetEditable is
        ' called.
        If Not Historical And GeneratedData.Trim = "" And VersionStatus <> "I" Or mvarSetEditable Then
          Return True
        Else
          Return False
        End If
      End Get
    End Property

    ''' <summary>
    ''' Casts Parent to the header Collection type. Nearly every member here dereferences the result
    ''' for errors, process data, reference lookups or the transfer series, so a Parent of another
    ''' type or none breaks them.
    ''' </summary>
    Public ReadOnly Property MyParent() As Collection
      Get
        Return CType(Me.Parent, Collection)
      End Get
    End Property
    ''' <summary>
    ''' Transaction741 and TransactionTotals are alternate names for the same cached materials
    ''' collection. Each is tagged with a CollProperty attribute that names TransactionMaterials.
    ''' </summary>
    <CollProperty("TransactionObjects", "TransactionMaterials")> _
    Public ReadOnly Property Transaction741() As Material.Collection
      Get
        Return TransactionMaterials
      End Get
    End Property
    <CollProperty("TransactionObjects", "TransactionMaterials")> _
    Public ReadOnly Property TransactionTotals() As Material.Collection
      Get
        Return TransactionMaterials
      End Get
    End Property
    Public ReadOnly Property ConciseNotes() As NS_Material.ConciseNote.Collection
      Get
        ' Unlike the other collection getters, only the creation is guarded here. The Errors,
        ' ProcessData, parent, DataSet and Filter steps run on every read, so each access re-binds
        ' the same collection to the parent's current data.
        If mvarConciseNotes Is Nothing Then mvarConciseNotes = New ConciseNote.Collection
        With mvarConciseNotes
          .Errors = MyParent.Errors
          .ProcessData = MyParent.ProcessData
          .ParentObject = Me
          .AssignDataSet(MyParent.Data)
          If Not .ProcessData.ImportedData Then
            .Filter()
          End If
        End With
        Return mvarConciseNotes
      End Get
    End Property
    <CollProperty("TransactionObjects", "TransactionConciseNotes")> _
    Public ReadOnly Property TransactionConciseNotes() As ConciseNote.Collection
      Get
        Return ConciseNotes
      End Get
    End Property
    <CollProperty("TransactionObjects", "TransactionProcesses")> _
    Public Overridable ReadOnly Property Processes() As Process.Collection
      Get

        ' Overridable, and TransactionProcesses, LogError, LogObligationError, SetProcessRis and
        ' BuildTransferNode all read through it. An override therefore changes which processes all
        ' of those see.
        If mvarProcesses Is Nothing Then
          mvarProcesses = New Process.Collection
          With mvarProcesses
            .Errors = MyParent.Errors
            .ProcessData = MyParent.ProcessData
            .ParentObject = Me
            .AssignDataSet(MyParent.Data)
            If Not .ProcessData.ImportedData Then
              .Filter()
            End If
          End With
        End If
        Return mvarProcesses
      End Get
    End Property
    <CollProperty("TransactionObjects", "TransactionProcesses")> _
    Public ReadOnly Property TransactionProcesses() As Process.Collection
      Get
        Return Processes
      End Get
    End Property
    Public ReadOnly Property ObligationMaterials() As NS_Material.ObligationMaterial.Collection
      Get
        ' Follows the same build-once pattern as TransactionMaterials. BuildObligationsNode and
        ' the Delete cascade read it through the TransactionObligationMaterials alias.
        If mvarObligationMaterials Is Nothing Then
          mvarObligationMaterials = New ObligationMaterial.Collection
          With mvarObligationMaterials
            .Errors = MyParent.Errors
            .ProcessData = MyParent.ProcessData
            .ParentObject = Me
            .AssignDataSet(MyParent.Data)
            If Not .ProcessData.ImportedData Then
              .Filter()
            End If
          End With
        End If
        Return mvarObligationMaterials
      End Get
    End Property

    <CollProperty("TransactionObjects", "TransactionObligationMaterials")> _
    Public ReadOnly Property TransactionObligationMaterials() As ObligationMaterial.Collection
      Get
        Return ObligationMaterials
      End Get
    End Property

#End Region
#Region "Additional Properties"
    Public Property Close() As Boolean
      Get
        Return mvarClose
      End Get
      Set(ByVal Value As Boolean)
        mvarClose = Value
      End Set
    End Property

    Public ReadOnly Property ActionCodeList() As StaticData.Collection
      Get
        ' The code lists come from the parent's ReferenceLookup, selected by the static-data list
        ' names passed here, so they match whatever that lookup holds for the parent.
        Return MyParent.ReferenceLookup.StaticDataList("ACTION CODES")
      End Get
    End Property
    Public ReadOnly Property TICodeList() As StaticData.Collection
      Get
        Return MyParent.ReferenceLookup.StaticDataList("TI CODES")
      End Get
    End Property
    Public ReadOnly Property ForAccountList() As RIS.Collection
      Get
        ' ForAccountList and ToAccountList return the same RISes collection, so both account
        ' pickers offer identical entries.
        Return MyParent.ReferenceLookup.RISes
      End Get
    End Property
    Public ReadOnly Property ToAccountList() As RIS.Collection
      Get
        Return MyParent.ReferenceLookup.RISes
      End Get
    End Property
    Public Property Print() As Boolean
      Get
        Return mvarPrint
      End Get
      Set(ByVal Value As Boolean)
        mvarPrint = Value
      End Set
    End Property
    Public Property PrintBlankLines() As Boolean
      Get
        Return mvarPrintBlankLines
      End Get
      Set(ByVal Value As Boolean)
        mvarPrintBlankLines = Value
      End Set
    End Property
    Public Property OtherSideActionCode() As String
      Get
        Return mvarOtherSideActionCode
      End Get
      Set(ByVal Value As String)
        ' Unlike the distribution setters, this one normalises the value and fails on Nothing.
        mvarOtherSideActionCode = Value.Trim.ToUpper
      End Set
    End Property

    Public Property Distribution1() As String
      Get
        Return mvarDistribution1
      End Get
      Set(ByVal Value As String)
        mvarDistribution1 = Value
      End Set
    End Property
    Public Property Distribution2() As String
      Get
        Return mvarDistribution2
      End Get
      Set(ByVal Value As String)
        mvarDistribution2 = Value
      End Set
    End Property
    Public Property Distribution3() As String
      Get
        Return mvarDistribution3
      End Get
      Set(ByVal Value As String)
        mvarDistribution3 = Value
      End Set
    End Property
    Public Property Distribution4() As String
      Get
        Return mvarDistribution4
      End Get
      Set(ByVal Value As String)
        mvarDistribution4 = Value
      End Set
    End Property
    Public Property Distribution5() As String
      Get
        Return mvarDistribution5
      End Get
      Set(ByVal Value As String)
        mvarDistribution5 = Value
      End Set
    End Property
    Public Property Distribution6() As String
      Get
        Return mvarDistribution6
      End Get
      Set(ByVal Value As String)
        mvarDistribution6 = Value
      End Set
    End Property
    Public Property Distribution7() As String
      Get
        Return mvarDistribution7
      End Get
      Set(ByVal Value As String)
        mvarDistribution7 = Value
      End Set
    End Property
    Public Property Distribution8() As String
      Get
        Return mvarDistribution8
      End Get
      Set(ByVal Value As String)
        mvarDistribution8 = Value
      End Set
    End Property
    Public Property Distribution9() As String
      Get
        Return mvarDistribution9
      End Get
      Set(ByVal Value As String)
        mvarDistribution9 = Value
      End Set
    End Property
#End Region

#Region " Shared Functions "

    ''' <summary>
    ''' Creates the business-logic link on first use and keeps it for the life of this object. Every
    ''' lookup DataSet below is fetched through it.
    ''' </summary>
    Protected ReadOnly Property bl() As NS_BusinessLogic.NSBusinessLogic
      Get
        If lnkBusinessLogic Is Nothing Then
          lnkBusinessLogic = New NS_BusinessLogic.NSBusinessLogic
        End If
        Return lnkBusinessLogic
      End Get
    End Property
    Protected ReadOnly Property ReportRISDataSet() As System.Data.DataSet
      Get
        ' The DataSet is fetched again when the cached one is Nothing or has no tables, so an
        ' empty result is retried on the next read instead of being kept. The five DataSet
        ' properties after this one follow the same rule.
        If mvarReportRISDS Is Nothing OrElse mvarReportRISDS.Tables.Count = 0 Then
          mvarReportRISDS = bl.GetData("ReportRIS", "", "")
        End If
        Return mvarReportRISDS
      End Get
    End Property
    Protected ReadOnly Property SAMSRISAddressDataSet() As System.Data.DataSet
      Get
        If mvarSAMSRISAddressDS Is Nothing OrElse mvarSAMSRISAddressDS.Tables.Count = 0 Then
          ' Only SAMSReportRISAddress reads this set, so it is fetched only when the application
          ' name is SAMS.
          mvarSAMSRISAddressDS = bl.GetData("SAMSRISAddress", "", "")
        End If
        Return mvarSAMSRISAddressDS
      End Get
    End Property
    Protected ReadOnly Property LinkRISAddressDataSet() As System.Data.DataSet
      Get
        If mvarLinkRISAddressDS Is Nothing OrElse mvarLinkRISAddressDS.Tables.Count = 0 Then
          ' Feeds LinkRISAddress, which every address and contact helper calls first.
          mvarLinkRISAddressDS = bl.GetData("LinkRISAddress", "", "")
        End If
        Return mvarLinkRISAddressDS
      End Get
    End Property
    Protected ReadOnly Property LinkContactAddressDataSet() As System.Data.DataSet
      Get
        If mvarLinkContactAddressDS Is Nothing OrElse mvarLinkContactAddressDS.Tables.Count = 0 Then
          ' Maps address keys to contact keys for ContactName and ContactPhone.
          mvarLinkContactAddressDS = bl.GetData("LinkContactAddress", "", "")
        End If
        Return mvarLinkContactAddressDS
      End Get
    End Property
    Protected ReadOnly Property AddressDataSet() As System.Data.DataSet
      Get
        If mvarAddressDS Is Nothing OrElse mvarAddressDS.Tables.Count = 0 Then
          mvarAddressDS = bl.GetData("Address", "", "")
        End If
        Return mvarAddressDS
      End Get
    End Property
    Protected ReadOnly Property ContactDataSet() As System.Data.DataSet
      Get
        If mvarContactDS Is Nothing OrElse mvarContactDS.Tables.Count = 0 Then
          mvarContactDS = bl.GetData("Contact", "", "")
        End If
        Return mvarContactDS
      End Get
    End Property
#End Region

    ''' <summary>
    ''' Marks the header deleted through the base class first, then cascades to materials,
    ''' obligation materials, concise notes and processes. Reading those properties creates and
    ''' binds any collection not built yet, so a delete can load children that were never displayed.
    ''' </summary>
    Public Overrides Sub Delete()
      MyBase.Delete()
      TransactionMaterials.Delete()
      TransactionObligationMaterials.Delete()
      TransactionConciseNotes.Delete()
      TransactionProcesses.Delete()
    End Sub

    ''' <summary>
    ''' Reverses Delete on the header and the same four collections, in the same order.
    ''' </summary>
    Public Overrides Sub UnDelete()
      MyBase.UnDelete()
      TransactionMaterials.UnDelete()
      TransactionObligationMaterials.UnDelete()
      TransactionConciseNotes.UnDelete()
      TransactionProcesses.UnDelete()
    End Sub
    ''' <summary>
    ''' Records an error against the newest process. It stamps ErrorCode, creates a default process
    ''' when there is none, and adds a process detail only if no detail has the same ProcessID,
    ''' LineNumber and ErrorID. MaterialID is not part of that check, so the same error on the same
    ''' line for a second material is not logged again.
    ''' </summary>
    Public Sub LogError(ByVal ErrorID As Integer, ByVal LineNumber As Integer, ByVal MaterialID As Integer, ByVal lErrorCode As String)
      Me.ErrorCode = lErrorCode
      Dim lProcesses As Process.Collection = TransactionProcesses

      ' Guarantees at least one process, so the index below is never -1.
      If lProcesses.Count = 0 Then
        lProcesses.AddDefault()
      End If
      Dim index As Integer = lProcesses.Count - 1

      ' Errors always go to the last process in the collection. BuildTransferNode, by contrast,
      ' reports the process code of the first one.
      Dim lProcessDetails As ProcessDetail.Collection = lProcesses.Item(index).TransactionProcessDetails
      If lProcessDetails.Table.Select("ProcessID = " & TransactionProcesses(index).ProcessID.ToString & " And LineNumber = " & LineNumber.ToString & " And ErrorID = " & ErrorID.ToString).Length = 0 Then
        lProcessDetails.AddDefault()
        ' AddDefault appends at the end, so the last item is the detail just created.
        With lProcessDetails.Item(lProcessDetails.Count - 1)
          .ErrorID = ErrorID
          .LineNumber = LineNumber
          .MaterialID = MaterialID
        End With
      End If
      lProcessDetails = Nothing
      lProcesses = Nothing
    End Sub
    ''' <summary>
    ''' Uses the same flow as LogError, but the detail stores ObligationID instead of MaterialID.
    ''' The duplicate check does not tell the two kinds apart, so a material error and an obligation
    ''' error with the same line and ErrorID on one process block each other.
    ''' </summary>
    Public Sub LogObligationError(ByVal ErrorID As Integer, ByVal LineNumber As Integer, ByVal ObligationID As Integer, ByVal lErrorCode As String)
      Me.ErrorCode = lErrorCode
      Dim lProcesses As Process.Collection = TransactionProcesses

      If lProcesses.Count = 0 Then
        lProcesses.AddDefault()
      End If
      Dim index As Integer = lProcesses.Count - 1

      Dim lProcessDetails As ProcessDetail.Collection = lProcesses.Item(index).TransactionProcessDetails
      If lProcessDetails.Table.Select("ProcessID = " & TransactionProcesses(index).ProcessID.ToString & " And LineNumber = " & LineNumber.ToString & " And ErrorID = " & ErrorID.ToString).Length = 0 Then
        lProcessDetails.AddDefault()
        With lProcessDetails.Item(lProcessDetails.Count - 1)
          .ErrorID = ErrorID
          .LineNumber = LineNumber
          .ObligationID = ObligationID
        End With
      End If
      lProcessDetails = Nothing
      lProcesses = Nothing
    End Sub
    ''' <summary>
    ''' Points the newest process at the shipper RIS when ActionCode is A or C. Any other code,
    ''' including an empty one, selects the receiver RIS. With no processes it does nothing.
    ''' </summary>
    Friend Sub SetProcessRis()
      If TransactionProcesses.Count > 0 Then
        Select Case ActionCode
          Case "A", "C"
            TransactionProcesses(TransactionProcesses.Count - 1).RIS = MyParent.ParentTransferSeries.ShipperRIS
          Case Else
            TransactionProcesses(TransactionProcesses.Count - 1).RIS = MyParent.ParentTransferSeries.ReceiverRIS
        End Select
      End If
    End Sub
    ''' <summary>
    ''' Makes the same shipper or receiver choice for the process at Index. The count check only
    ''' rules out an empty collection, so Index must still be in range.
    ''' </summary>
    Friend Sub SetProcessRis(ByVal Index As Integer)
      If TransactionProcesses.Count > 0 Then
        Select Case ActionCode
          Case "A", "C"
            TransactionProcesses(Index).RIS = MyParent.ParentTransferSeries.ShipperRIS
          Case Else
            TransactionProcesses(Index).RIS = MyParent.ParentTransferSeries.ReceiverRIS
        End Select
      End If
    End Sub
    ''' <summary>
    ''' Forces Editable to True regardless of the row's state until SetNonEditable is called.
    ''' </summary>
    Friend Sub SetEditable()
      mvarSetEditable = True
    End Sub
    Friend Sub SetNonEditable()
      mvarSetEditable = False
    End Sub

#Region " 741 Report XML-Based Generation "

    'Combine to form MakeTextRow
    Protected Sub AppendAttributeAndValue(ByVal xmlDoc As System.Xml.XmlDocument, ByRef nodeToEdit As System.Xml.XmlNode, ByVal attributeName As String, ByVal attributeValue As String)
      ' Creates the attribute with an empty namespace and attaches it to the node. Appending a
      ' name that is already present replaces the earlier attribute, and SAMSReportRISAddress
      ' relies on that to override party details written before it.
      Dim attributeNode As System.Xml.XmlAttribute = xmlDoc.CreateAttribute(attributeName, "")
      attributeNode.Value = attributeValue
      nodeToEdit.Attributes.Append(attributeNode)
    End Sub
    ''' <summary>
    ''' Builds this header's own transfer element. The element name, identification, dates, totals
    ''' and free-text fields come from this header, and four party blocks (shipper, receiver,
    ''' shipped-for, shipped-to) are filled from the lookup helpers.
    ''' </summary>
    Protected Function BuildTransferNode(ByRef xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlNode
      Dim tNodeName As String
      ' A, C and P headers become SHIPMENT and every other code becomes RECEIPT. The RIS codes are
      ' written from the series' shipper and receiver either way.
      If ActionCode = "A" OrElse ActionCode = "C" OrElse ActionCode = "P" Then
        tNodeName = "SHIPMENT"
      Else
        tNodeName = "RECEIPT"
      End If
      Dim transferNode As System.Xml.XmlNode = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, tNodeName, "")

      'append values for transfer node - transaction is in the shipper's point of view
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERRIS", MyParent.ParentTransferSeries.ShipperRIS)
      AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERRIS", MyParent.ParentTransferSeries.ReceiverRIS)
      AppendAttributeAndValue(xmlDoc, transferNode, "TRANSFERNUMBER", MyParent.ParentTransferSeries.TransferNumber)
      ' With no process yet, PROCESSCODE falls back to A. Otherwise it comes from the first
      ' process, whereas SetProcessRis and LogError work on the last one.
      If TransactionProcesses.Count < 1 Then
        AppendAttributeAndValue(xmlDoc, transferNode, "PROCESSCODE", "A")
      Else
        AppendAttributeAndValue(xmlDoc, transferNode, "PROCESSCODE", TransactionProcesses(0).ProcessCode)
      End If
      AppendAttributeAndValue(xmlDoc, transferNode, "ACTIONCODE", ActionCode)
      AppendAttributeAndValue(xmlDoc, transferNode, "CORRECTIONNUMBER", CorrectionNumber)
      ' The activity date lands in exactly one of three attributes and the other two stay blank. C
      ' or D fill CORRECTIONDATE, E fills MEASUREMENTDATE, and any other code, for example A,
      ' fills ACTIONDATE, all formatted month/day/four-digit year.
      If (ActionCode <> "C" AndAlso ActionCode <> "D" AndAlso ActionCode <> "E") Then
        AppendAttributeAndValue(xmlDoc, transferNode, "ACTIONDATE", ActivityDate.ToString("MM/dd/yyyy"))
      Else
        AppendAttributeAndValue(xmlDoc, transferNode, "ACTIONDATE", "")
      End If
      If ActionCode = "C" OrElse ActionCode = "D" Then
        AppendAttributeAndValue(xmlDoc, transferNode, "CORRECTIONDATE", ActivityDate.ToString("MM/dd/yyyy"))
      Else
        AppendAttributeAndValue(xmlDoc, transferNode, "CORRECTIONDATE", "")
      End If
      If ActionCode = "E" Then
        AppendAttributeAndValue(xmlDoc, transferNode, "MEASUREMENTDATE", ActivityDate.ToString("MM/dd/yyyy"))
      Else
        AppendAttributeAndValue(xmlDoc, transferNode, "MEASUREMENTDATE", "")
      End If
      ' NumberofLines and TotalVolume are written through NullableInt32.ToString, so a null value
      ' appears as whatever that type prints for null. GrossWeight is never null here because its
      ' getter turns DBNull into 0.
      AppendAttributeAndValue(xmlDoc, transferNode, "NUMBEROFLINES", NumberofLines.ToString)
      AppendAttributeAndValue(xmlDoc, transferNode, "NATUREOFTRANSACTION", TICode)
      AppendAttributeAndValue(xmlDoc, transferNode, "TRANSFERAUTHORITY", TransferAuthority)
      AppendAttributeAndValue(xmlDoc, transferNode, "EXPORTIMPORTLICENSE", LicenseNumber)
      ' UKFLAG is Yes only when SpecialIAEACode is exactly R, and empty otherwise.
      AppendAttributeAndValue(xmlDoc, transferNode, "UKFLAG", IIf(SpecialIAEACode = "R", "Yes", "").ToString)
      AppendAttributeAndValue(xmlDoc, transferNode, "USPORTEXITENTRY", PortOfEntry)
      AppendAttributeAndValue(xmlDoc, transferNode, "MATERIALDESCRIPTION", MaterialDescription)
      AppendAttributeAndValue(xmlDoc, transferNode, "MISCELLANEOUS", Misc)
      AppendAttributeAndValue(xmlDoc, transferNode, "XFERCOMMENT", ChangeComment)
      AppendAttributeAndValue(xmlDoc, transferNode, "TOTALGROSSWEIGHT", GrossWeight.ToString)
      AppendAttributeAndValue(xmlDoc, transferNode, "TOTALVOLUME", TotalVolume.ToString)
      ' The in-memory fields may be Nothing, so each one is swapped for an empty string before it
      ' becomes an attribute value.
      AppendAttributeAndValue(xmlDoc, transferNode, "OTHERSIDEACTIONCODE", IIf(OtherSideActionCode Is Nothing, "", OtherSideActionCode))
      AppendAttributeAndValue(xmlDoc, transferNode, "PRINTBLANKLINES", IIf(PrintBlankLines, "Yes", "No"))
      AppendAttributeAndValue(xmlDoc, transferNode, "DISTRIBUTION1", IIf(Distribution1 Is Nothing, "", Distribution1))
      AppendAttributeAndValue(xmlDoc, transferNode, "DISTRIBUTION2", IIf(Distribution2 Is Nothing, "", Distribution2))
      AppendAttributeAndValue(xmlDoc, transferNode, "DISTRIBUTION3", IIf(Distribution3 Is Nothing, "", Distribution3))
      AppendAttributeAndValue(xmlDoc, transferNode, "DISTRIBUTION4", IIf(Distribution4 Is Nothing, "", Distribution4))
      AppendAttributeAndValue(xmlDoc, transferNode, "DISTRIBUTION5", IIf(Distribution5 Is Nothing, "", Distribution5))
      AppendAttributeAndValue(xmlDoc, transferNode, "DISTRIBUTION6", IIf(Distribution6 Is Nothing, "", Distribution6))
      AppendAttributeAndValue(xmlDoc, transferNode, "DISTRIBUTION7", IIf(Distribution7 Is Nothing, "", Distribution7))
      AppendAttributeAndValue(xmlDoc, transferNode, "DISTRIBUTION8", IIf(Distribution8 Is Nothing, "", Distribution8))
      AppendAttributeAndValue(xmlDoc, transferNode, "DISTRIBUTION9", IIf(Distribution9 Is Nothing, "", Distribution9))

      'shipper information
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERNAME", ReportRISName(MyParent.ParentTransferSeries.ShipperRIS))
      ' Every party block uses the same helpers. NAME comes from the ReportRIS NAME column and
      ' ADDRESS1 from its NAME2 column, then street, city, state and zip come through the address
      ' link, and attention and phone through the contact link. A failed lookup yields an empty
      ' attribute.
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERADDRESS1", ReportRISName2(MyParent.ParentTransferSeries.ShipperRIS))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERADDRESS2", AddressStreetAddress(MyParent.ParentTransferSeries.ShipperRIS))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERCITY", AddressCity(MyParent.ParentTransferSeries.ShipperRIS))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERSTATE", AddressState(MyParent.ParentTransferSeries.ShipperRIS))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERZIPCODE", AddressZip(MyParent.ParentTransferSeries.ShipperRIS))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERATTENTION", ContactName(MyParent.ParentTransferSeries.ShipperRIS))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERTELEPHONE", ContactPhone(MyParent.ParentTransferSeries.ShipperRIS))
      ' String.Contains tests the code as a substring of ACX, so A, C, X, pairs such as AC, and an
      ' empty code all blank the license. Any other code writes LicenseNumber, and the receiver
      ' block repeats the same rule.
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERLICENSENO", IIf("ACX".Contains(ActionCode), "", LicenseNumber).ToString)

      'receiver information
      AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERNAME", ReportRISName(MyParent.ParentTransferSeries.ReceiverRIS))
      AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERADDRESS1", ReportRISName2(MyParent.ParentTransferSeries.ReceiverRIS))
      AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERADDRESS2", AddressStreetAddress(MyParent.ParentTransferSeries.ReceiverRIS))
      AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERCITY", AddressCity(MyParent.ParentTransferSeries.ReceiverRIS))
      AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERSTATE", AddressState(MyParent.ParentTransferSeries.ReceiverRIS))
      AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERZIPCODE", AddressZip(MyParent.ParentTransferSeries.ReceiverRIS))
      AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERATTENTION", ContactName(MyParent.ParentTransferSeries.ReceiverRIS))
      AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERTELEPHONE", ContactPhone(MyParent.ParentTransferSeries.ReceiverRIS))
      AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERLICENSENO", IIf("ACX".Contains(ActionCode), "", LicenseNumber).ToString)

      'shipped for
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDFORRIS", ForAccount)
      ' The shipped-for and shipped-to blocks look up ForAccount and ToAccount directly. They take
      ' TransferAuthority and TransferAuthorityTo as license numbers instead of LicenseNumber.
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDFORNAME", ReportRISName(ForAccount))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDFORADDRESS1", ReportRISName2(ForAccount))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDFORADDRESS2", AddressStreetAddress(ForAccount))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDFORCITY", AddressCity(ForAccount))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDFORSTATE", AddressState(ForAccount))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDFORZIPCODE", AddressZip(ForAccount))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDFORATTENTION", ContactName(ForAccount))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDFORTELEPHONE", ContactPhone(ForAccount))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDFORLICENSENO", TransferAuthority)

      'shipped to
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDTORIS", ToAccount)
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDTONAME", ReportRISName(ToAccount))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDTOADDRESS1", ReportRISName2(ToAccount))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDTOADDRESS2", AddressStreetAddress(ToAccount))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDTOCITY", AddressCity(ToAccount))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDTOSTATE", AddressState(ToAccount))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDTOZIPCODE", AddressZip(ToAccount))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDTOATTENTION", ContactName(ToAccount))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDTOTELEPHONE", ContactPhone(ToAccount))
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDTOLICENSENO", TransferAuthorityTo)

      ' When the application name is SAMS, the shipper and receiver details are read again from
      ' the SAMS address table. A found row replaces the NAME through TELEPHONE attributes written
      ' above, and a RIS with no row keeps the earlier values.
      If NS_Utility.Utility.APPLICATIONNAME = "SAMS" Then
        SAMSReportRISAddress(MyParent.ParentTransferSeries.ShipperRIS, xmlDoc, transferNode, "SHIPPER")
        SAMSReportRISAddress(MyParent.ParentTransferSeries.ReceiverRIS, xmlDoc, transferNode, "RECEIVER")
      End If

      Return transferNode
    End Function
    ''' <summary>
    ''' Builds the counterpart element for a paired header. The element name, action code, dates,
    ''' RIS codes and transfer number come from OtherSideHeader and its series, while the party
    ''' blocks and the license, account and authority fields come from this header.
    ''' </summary>
    Protected Function BuildTransferNode(ByRef xmlDoc As System.Xml.XmlDocument, ByVal OtherSideHeader As Obj) As System.Xml.XmlNode
      'Be Sure to reverse the shipper and receiver RIS fields such that 
      Dim tNodeName As String
      With OtherSideHeader
        ' Unlike the single-header overload, only A and C make a SHIPMENT here, so P becomes
        ' RECEIPT.
        If .ActionCode = "A" OrElse .ActionCode = "C" Then
          tNodeName = "SHIPMENT"
        Else
          tNodeName = "RECEIPT"
        End If
        ' This overload writes no process code, correction number, line count, totals, free text,
        ' distribution values or SAMS override. The element carries only dates, identification and
        ' party blocks.
        Dim transferNode As System.Xml.XmlNode = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, tNodeName, "")

        'append values for transfer node - transaction is in the shipper's point of view
        AppendAttributeAndValue(xmlDoc, transferNode, "ACTIONCODE", .ActionCode)
        If (.ActionCode <> "C" AndAlso .ActionCode <> "D" AndAlso .ActionCode <> "E") Then
          AppendAttributeAndValue(xmlDoc, transferNode, "ACTIONDATE", .ActivityDate.ToString("MM/dd/yyyy"))
        Else
          AppendAttributeAndValue(xmlDoc, transferNode, "ACTIONDATE", "")
        End If
        If .ActionCode = "C" OrElse .ActionCode = "D" Then
          AppendAttributeAndValue(xmlDoc, transferNode, "CORRECTIONDATE", .ActivityDate.ToString("MM/dd/yyyy"))
        Else
          AppendAttributeAndValue(xmlDoc, transferNode, "CORRECTIONDATE", "")
        End If
        If .ActionCode = "E" Then
          AppendAttributeAndValue(xmlDoc, transferNode, "MEASUREMENTDATE", .ActivityDate.ToString("MM/dd/yyyy"))
        Else
          AppendAttributeAndValue(xmlDoc, transferNode, "MEASUREMENTDATE", "")
        End If

        'NOTE: use this object's OwnerRIS and ReceiverRIS data for the shipper and receiver sections, and call other object's TransferNumber
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERRIS", .MyParent.ParentTransferSeries.ShipperRIS)
        AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERRIS", .MyParent.ParentTransferSeries.ReceiverRIS)
        AppendAttributeAndValue(xmlDoc, transferNode, "TRANSFERNUMBER", .MyParent.ParentTransferSeries.TransferNumber)

        'shipper information
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERNAME", ReportRISName(MyParent.ParentTransferSeries.ShipperRIS))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERADDRESS1", ReportRISName2(MyParent.ParentTransferSeries.ShipperRIS))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERADDRESS2", AddressStreetAddress(MyParent.ParentTransferSeries.ShipperRIS))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERCITY", AddressCity(MyParent.ParentTransferSeries.ShipperRIS))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERSTATE", AddressState(MyParent.ParentTransferSeries.ShipperRIS))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERZIPCODE", AddressZip(MyParent.ParentTransferSeries.ShipperRIS))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERATTENTION", ContactName(MyParent.ParentTransferSeries.ShipperRIS))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERTELEPHONE", ContactPhone(MyParent.ParentTransferSeries.ShipperRIS))
        ' The license rule here uses this header's ActionCode and LicenseNumber, not the other
        ' header's.
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERLICENSENO", IIf("ACX".Contains(ActionCode), "", LicenseNumber).ToString)

        'receiver information
        AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERNAME", ReportRISName(MyParent.ParentTransferSeries.ReceiverRIS))
        AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERADDRESS1", ReportRISName2(MyParent.ParentTransferSeries.ReceiverRIS))
        AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERADDRESS2", AddressStreetAddress(MyParent.ParentTransferSeries.ReceiverRIS))
        AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERCITY", AddressCity(MyParent.ParentTransferSeries.ReceiverRIS))
        AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERSTATE", AddressState(MyParent.ParentTransferSeries.ReceiverRIS))
        AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERZIPCODE", AddressZip(MyParent.ParentTransferSeries.ReceiverRIS))
        AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERATTENTION", ContactName(MyParent.ParentTransferSeries.ReceiverRIS))
        AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERTELEPHONE", ContactPhone(MyParent.ParentTransferSeries.ReceiverRIS))
        AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERLICENSENO", IIf("ACX".Contains(ActionCode), "", LicenseNumber).ToString)

        'shipped for
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDFORRIS", ForAccount)
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDFORNAME", ReportRISName(ForAccount))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDFORADDRESS1", ReportRISName2(ForAccount))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDFORADDRESS2", AddressStreetAddress(ForAccount))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDFORCITY", AddressCity(ForAccount))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDFORSTATE", AddressState(ForAccount))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDFORZIPCODE", AddressZip(ForAccount))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDFORATTENTION", ContactName(ForAccount))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDFORTELEPHONE", ContactPhone(ForAccount))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDFORLICENSENO", TransferAuthority)

        'shipped to
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDTORIS", ToAccount)
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDTONAME", ReportRISName(ToAccount))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDTOADDRESS1", ReportRISName2(ToAccount))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDTOADDRESS2", AddressStreetAddress(ToAccount))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDTOCITY", AddressCity(ToAccount))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDTOSTATE", AddressState(ToAccount))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDTOZIPCODE", AddressZip(ToAccount))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDTOATTENTION", ContactName(ToAccount))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDTOTELEPHONE", ContactPhone(ToAccount))
        AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPEDTOLICENSENO", TransferAuthorityTo)

        Return transferNode
      End With
    End Function
    ''' <summary>
    ''' Builds the placeholder element for the opposite side. The name is inverted from this header
    ''' (A or C give RECEIPT, any other code SHIPMENT), and only the two RIS codes and the transfer
    ''' number are filled.
    ''' </summary>
    Private Function BuildBlankTransferNode(ByRef xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlNode
      Dim tNodeName As String
      If ActionCode = "A" OrElse ActionCode = "C" Then
        tNodeName = "RECEIPT"
      Else
        tNodeName = "SHIPMENT"
      End If
      Dim transferNode As System.Xml.XmlNode = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, tNodeName, "")

      'only append values for RIS and number
      AppendAttributeAndValue(xmlDoc, transferNode, "SHIPPERRIS", MyParent.ParentTransferSeries.ShipperRIS)
      AppendAttributeAndValue(xmlDoc, transferNode, "RECEIVERRIS", MyParent.ParentTransferSeries.ReceiverRIS)
      AppendAttributeAndValue(xmlDoc, transferNode, "TRANSFERNUMBER", MyParent.ParentTransferSeries.TransferNumber)

      Return transferNode
    End Function
    ''' <summary>
    ''' Adds one CONCISENOTE child per note, in collection order, each with REFERENCE and NOTE
    ''' attributes. An empty collection would give an empty CONCISENOTES element, but the report
    ''' builders skip this call then.
    ''' </summary>
    Protected Function BuildConciseNotesNode(ByRef xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlNode
      Dim cNotesNode As System.Xml.XmlNode = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, "CONCISENOTES", "")
      For Each conciseNote As ConciseNote.Obj In TransactionConciseNotes
        Dim conciseNoteNode As System.Xml.XmlNode = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, "CONCISENOTE", "")
        With conciseNote
          AppendAttributeAndValue(xmlDoc, conciseNoteNode, "REFERENCE", .EntryReference)
          AppendAttributeAndValue(xmlDoc, conciseNoteNode, "NOTE", .ConciseNoteText)
        End With
        cNotesNode.AppendChild(conciseNoteNode)
      Next
      Return cNotesNode
    End Function
    ''' <summary>
    ''' Appends one OBLIGATION element per obligation material straight onto the transfer node, with
    ''' no wrapping element. Type and weights come only from the first element and its first
    ''' isotope, so each obligation material needs at least one of each or the Item(0) calls throw.
    ''' </summary>
    Protected Sub BuildObligationsNode(ByRef xmlDoc As System.Xml.XmlDocument, ByRef transferNode As System.Xml.XmlNode)
      Dim obligationNode As System.Xml.XmlNode
      For Each obligationMaterial As ObligationMaterial.Obj In TransactionObligationMaterials
        obligationNode = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, "OBLIGATION", "")
        With obligationMaterial
          AppendAttributeAndValue(xmlDoc, obligationNode, "COUNTRYCODE", .CountryOfObligation)
          AppendAttributeAndValue(xmlDoc, obligationNode, "SUMMARYMATERIALTYPE", .ObligationElements.Item(0).ObligationIsotopes.Item(0).MaterialType)
          AppendAttributeAndValue(xmlDoc, obligationNode, "ELEMENTWEIGHT", .ObligationElements.Item(0).ElementWeight.ToString)
          AppendAttributeAndValue(xmlDoc, obligationNode, "ISOTOPEWEIGHT", .ObligationElements.Item(0).ObligationIsotopes.Item(0).IsotopeWeight.ToString)
          ' NMMSSPRECISION is always the fixed text 10, both here and on every summary row.
          AppendAttributeAndValue(xmlDoc, obligationNode, "NMMSSPRECISION", "10")
        End With

        transferNode.AppendChild(obligationNode)
      Next
    End Sub

    ''' <summary>
    ''' Builds one SUMMARYROW per material of this header. The comp-code type is looked up for the
    ''' shipper RIS on A, C and P and for the receiver otherwise, at the activity date, and that
    ''' type decides what fills COEILINENUMBER.
    ''' </summary>
    Protected Function BuildSummaryRowsNode(ByRef xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlNode
      Dim ShipRecRIS As String = ""
      If ActionCode = "A" OrElse ActionCode = "C" OrElse ActionCode = "P" Then
        ShipRecRIS = MyParent.ParentTransferSeries.ShipperRIS
      Else
        ShipRecRIS = MyParent.ParentTransferSeries.ReceiverRIS
      End If
      Dim CompCodeType As String = MyParent.ReferenceLookup.IAEACompCodeType(ShipRecRIS, ActivityDate)
      Dim CompCode As String = ""
      Dim KeyMeasurementPoint As String = ""
      Dim MeasurementBasis As String = ""
      Dim OtherKeyMeasurementPoint As String = ""
      Dim MeasurementMethod As String = ""
      Dim summaryRowNode As System.Xml.XmlNode
      'Summary Rows
      Dim summaryRowsNode As System.Xml.XmlNode = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, "SUMMARYROWS", "")
      For Each lmaterial As Material.Obj In TransactionMaterials
        summaryRowNode = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, "SUMMARYROW", "")
        With lmaterial
          Select Case CompCodeType
            Case "F"
              CompCode = .FacilityCompCode
              KeyMeasurementPoint = .KeyMeasurementPoint
              MeasurementBasis = .MeasurementBasis
              OtherKeyMeasurementPoint = .OtherKeyMeasurementPoint
              MeasurementMethod = .MeasurementMethod
            Case "I"
              CompCode = .IAEACompCode
              KeyMeasurementPoint = .KeyMeasurementPoint
              MeasurementBasis = .MeasurementBasis
              OtherKeyMeasurementPoint = .OtherKeyMeasurementPoint
              MeasurementMethod = .MeasurementMethod
            Case Else
              CompCode = .CompCode
              KeyMeasurementPoint = ""
              MeasurementBasis = ""
              OtherKeyMeasurementPoint = ""
              MeasurementMethod = ""
          End Select

          ' DETAILTYPE is always empty, and TYPEINVENTORYCHANGE takes the material's UseCode.
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "LINENUMBER", .LineNumber.ToString)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "DETAILTYPE", "")
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "TYPEINVENTORYCHANGE", .UseCode)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "LINENUMBER", .LineNumber.ToString)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "PROJECT", .Project)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "SUMMARYMATERIALTYPE", .MaterialType)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "COEILINENUMBER", CompCode)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "OWNER", .OwnerCode)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "CCN", .Xcccn)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "ELEMENTWEIGHT", .ElementWeight.ToString)
          ' The LOE values come from the first transaction element and, for isotopes, from that
          ' element's first isotope. Every material therefore needs at least one of each.
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "ELEMENTLOE", .TransactionElements.Item(0).ElementLOE.ToString)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "ISOTOPEWEIGHTPERCENT", .IsotopeWeightPercent.ToString)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "ISOTOPEWEIGHT", .IsotopeWeight.ToString)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "ISOTOPELOE", .TransactionElements.Item(0).Isotopes.Item(0).IsotopeLOE.ToString)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "BATCHNUMBER", .BatchNumber)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "NOOFITEMS", .NumberOfItems.ToString)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "PRODUCTIONCODE", .Xcprod_code)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "KEYMEASUREPOINT", KeyMeasurementPoint)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "MEASUREBASIS", MeasurementBasis)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "OTHERMEASUREPOINT", OtherKeyMeasurementPoint)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "MEASUREMETHOD", MeasurementMethod)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "GROSSWEIGHT", .GrossWeight.ToString)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "NETWEIGHT", .NetWeight.ToString)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "ELEMENTTYPEID", .ElementType)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "BACKREFERENCECHANGEDIGIT", .BackReferenceChangeDigit)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "BACKREFERENCELINENUMBER", .BackReferenceLineNumber)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "NMMSSPRECISION", "10")

        End With
        summaryRowsNode.AppendChild(summaryRowNode)
      Next
      Return summaryRowsNode
    End Function
    Private Function BuildBlankSummaryRowsNode(ByRef xmlDoc As System.Xml.XmlDocument) As System.Xml.XmlNode
      Dim summaryRowsNode As System.Xml.XmlNode = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, "SUMMARYROWS", "")
      Dim summaryRowNode As System.Xml.XmlNode
      ' Writes NumberofLines blank rows numbered from 1: a count of 3 yields rows 1, 2 and 3, and
      ' 0 runs no iterations. Each row carries only empty attributes apart from LINENUMBER.
      For i As Integer = 1 To NumberofLines.Value
        summaryRowNode = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, "SUMMARYROW", "")
        AppendAttributeAndValue(xmlDoc, summaryRowNode, "LINENUMBER", i.ToString)
        AppendAttributeAndValue(xmlDoc, summaryRowNode, "TYPEINVENTORYCHANGE", "")
        AppendAttributeAndValue(xmlDoc, summaryRowNode, "PROJECT", "")
        AppendAttributeAndValue(xmlDoc, summaryRowNode, "SUMMARYMATERIALTYPE", "")
        AppendAttributeAndValue(xmlDoc, summaryRowNode, "COEILINENUMBER", "")
        AppendAttributeAndValue(xmlDoc, summaryRowNode, "OWNER", "")
        AppendAttributeAndValue(xmlDoc, summaryRowNode, "BATCHNUMBER", "")
        AppendAttributeAndValue(xmlDoc, summaryRowNode, "NOOFITEMS", "")
        AppendAttributeAndValue(xmlDoc, summaryRowNode, "KEYMEASUREPOINT", "")
        AppendAttributeAndValue(xmlDoc, summaryRowNode, "MEASUREBASIS", "")
        AppendAttributeAndValue(xmlDoc, summaryRowNode, "OTHERMEASUREPOINT", "")
        AppendAttributeAndValue(xmlDoc, summaryRowNode, "MEASUREMETHOD", "")
        summaryRowsNode.AppendChild(summaryRowNode)
      Next
      Return summaryRowsNode
    End Function
    ''' <summary>
    ''' Builds summary rows for the counterpart header's materials. The RIS choice is inverted from
    ''' the single-header version: a counterpart code other than A, C or P uses this series' shipper
    ''' RIS, otherwise the receiver RIS. The type is still looked up with this header's activity
    ''' date.
    ''' </summary>
    Protected Function BuildSummaryRowsNode(ByRef xmlDoc As System.Xml.XmlDocument, ByVal OtherSideMaterial As Material.Collection, ByVal lActionCode As String) As System.Xml.XmlNode
      Dim ShipRecRIS As String = ""
      If lActionCode <> "A" AndAlso lActionCode <> "C" AndAlso lActionCode <> "P" Then
        ShipRecRIS = MyParent.ParentTransferSeries.ShipperRIS
      Else
        ShipRecRIS = MyParent.ParentTransferSeries.ReceiverRIS
      End If
      Dim CompCodeType As String = MyParent.ReferenceLookup.IAEACompCodeType(ShipRecRIS, ActivityDate)
      Dim CompCode As String = ""
      Dim KeyMeasurementPoint As String = ""
      Dim MeasurementBasis As String = ""
      Dim OtherKeyMeasurementPoint As String = ""
      Dim MeasurementMethod As String = ""
      Dim summaryRowNode As System.Xml.XmlNode
      'Summary Rows
      Dim summaryRowsNode As System.Xml.XmlNode = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, "SUMMARYROWS", "")
      For Each lmaterial As Material.Obj In OtherSideMaterial
        summaryRowNode = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, "SUMMARYROW", "")
        With lmaterial
          Select Case CompCodeType
            Case "F"
              CompCode = .FacilityCompCode
              KeyMeasurementPoint = .KeyMeasurementPoint
              MeasurementBasis = .MeasurementBasis
              OtherKeyMeasurementPoint = .OtherKeyMeasurementPoint
              MeasurementMethod = .MeasurementMethod
            Case "I"
              CompCode = .IAEACompCode
              KeyMeasurementPoint = .KeyMeasurementPoint
              MeasurementBasis = .MeasurementBasis
              OtherKeyMeasurementPoint = .OtherKeyMeasurementPoint
              MeasurementMethod = .MeasurementMethod
            Case Else
              CompCode = .CompCode
              KeyMeasurementPoint = ""
              MeasurementBasis = ""
              OtherKeyMeasurementPoint = ""
              MeasurementMethod = ""
          End Select

          AppendAttributeAndValue(xmlDoc, summaryRowNode, "LINENUMBER", .LineNumber.ToString)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "DETAILTYPE", "")
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "TYPEINVENTORYCHANGE", .UseCode)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "LINENUMBER", .LineNumber.ToString)
          'should never be building opposite-side receipt from a shipment into a purchase, so don't worry about this
          If DirectCast(.MyParent.ParentObject, Header.Obj).ActionCode = "P" Then
            AppendAttributeAndValue(xmlDoc, summaryRowNode, "PROJECT", .ToProject)
            AppendAttributeAndValue(xmlDoc, summaryRowNode, "COEILINENUMBER", .ToCompCode)
          Else
            AppendAttributeAndValue(xmlDoc, summaryRowNode, "PROJECT", .Project)
            AppendAttributeAndValue(xmlDoc, summaryRowNode, "COEILINENUMBER", CompCode)
          End If
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "SUMMARYMATERIALTYPE", .MaterialType)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "OWNER", .OwnerCode)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "CCN", .Xcccn)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "ELEMENTWEIGHT", .ElementWeight.ToString)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "ELEMENTLOE", .TransactionElements.Item(0).ElementLOE.ToString)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "ISOTOPEWEIGHTPERCENT", .IsotopeWeightPercent.ToString)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "ISOTOPEWEIGHT", .IsotopeWeight.ToString)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "ISOTOPELOE", .TransactionElements.Item(0).Isotopes.Item(0).IsotopeLOE.ToString)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "BATCHNUMBER", .BatchNumber)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "NOOFITEMS", .NumberOfItems.ToString)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "PRODUCTIONCODE", .Xcprod_code)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "KEYMEASUREPOINT", KeyMeasurementPoint)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "MEASUREBASIS", MeasurementBasis)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "OTHERMEASUREPOINT", OtherKeyMeasurementPoint)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "MEASUREMETHOD", MeasurementMethod)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "GROSSWEIGHT", .GrossWeight.ToString)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "NETWEIGHT", .NetWeight.ToString)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "ELEMENTTYPEID", .ElementType)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "BACKREFERENCECHANGEDIGIT", .BackReferenceChangeDigit)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "BACKREFERENCELINENUMBER", .BackReferenceLineNumber)
          AppendAttributeAndValue(xmlDoc, summaryRowNode, "NMMSSPRECISION", "10")

        End With
        summaryRowsNode.AppendChild(summaryRowNode)
      Next
      Return summaryRowsNode
    End Function
    Public Function BuildXMLFor741Report() As System.Xml.XmlDocument
      'This function builds the XML File for 741 Report for functionality sign-off purposes - it is not related to the OnBase importing process.
      Dim xmlDoc As New System.Xml.XmlDocument

      'Root node
      Dim rootNode As System.Xml.XmlNode = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, "ROOT", "")
      ' Assembles ROOT with this header's transfer element, then adds SUMMARYROWS, the OBLIGATION
      ' elements and CONCISENOTES beneath it, in that order and each only when its collection has
      ' entries. The root joins the document last.
      Dim transferNode As System.Xml.XmlNode = BuildTransferNode(xmlDoc)
      rootNode.AppendChild(transferNode)

      'Transfer Information nodes

      'Summary Rows
      If TransactionMaterials.Count > 0 Then
        transferNode.AppendChild(BuildSummaryRowsNode(xmlDoc))
      End If

      'obligation information
      If TransactionObligationMaterials.Count > 0 Then
        BuildObligationsNode(xmlDoc, transferNode)
      End If

      'concise notes
      If TransactionConciseNotes.Count > 0 Then
        transferNode.AppendChild(BuildConciseNotesNode(xmlDoc))
      End If

      xmlDoc.AppendChild(rootNode)
      Return xmlDoc
    End Function
    Public Function BuildXMLFor741Report(ByVal OtherSideHeader As Obj) As System.Xml.XmlDocument
      'This function builds the XML File for 741 Report for functionality sign-off purposes - it is not related to the OnBase importing process.
      Dim xmlDoc As New System.Xml.XmlDocument

      'Root node
      Dim rootNode As System.Xml.XmlNode = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, "ROOT", "")
      ' The first element is built exactly as in the single-header version. The counterpart
      ' element follows as a second child of ROOT.
      Dim transferNode As System.Xml.XmlNode = BuildTransferNode(xmlDoc)
      rootNode.AppendChild(transferNode)

      'Transfer Information nodes
      Dim otherSideTransferNode As System.Xml.XmlNode
      ' Reading TransactionMaterials builds and binds the counterpart's collection through that
      ' header's own parent, so OtherSideHeader must already belong to a Collection.
      Dim otherSideMaterial As Material.Collection = OtherSideHeader.TransactionMaterials

      'Summary Rows
      If TransactionMaterials.Count > 0 Then
        transferNode.AppendChild(BuildSummaryRowsNode(xmlDoc))
      End If

      'obligation information
      If TransactionObligationMaterials.Count > 0 Then
        BuildObligationsNode(xmlDoc, transferNode)
      End If

      'concise notes
      If TransactionConciseNotes.Count > 0 Then
        transferNode.AppendChild(BuildConciseNotesNode(xmlDoc))
      End If
      ' Only summary rows are added for the counterpart, and only when it has materials. Its
      ' obligations and concise notes are not written.
      otherSideTransferNode = BuildTransferNode(xmlDoc, OtherSideHeader)
      rootNode.AppendChild(otherSideTransferNode)
      If otherSideMaterial.Count > 0 Then otherSideTransferNode.AppendChild(BuildSummaryRowsNode(xmlDoc, otherSideMaterial, OtherSideHeader.ActionCode))


      xmlDoc.AppendChild(rootNode)
      Return xmlDoc
    End Function
    Public Function BuildXMLFor741Report(ByVal BlankLines As String) As System.Xml.XmlDocument
      'This function builds the XML File for 741 Report for functionality sign-off purposes - it is not related to the OnBase importing process.
      Dim xmlDoc As New System.Xml.XmlDocument

      'Root node
      Dim rootNode As System.Xml.XmlNode = xmlDoc.CreateNode(System.Xml.XmlNodeType.Element, "ROOT", "")
      ' A string argument selects this overload. The first element matches the single-header
      ' version, and a placeholder element for the other side follows with blank rows sized by
      ' this header's NumberofLines.
      Dim transferNode As System.Xml.XmlNode = BuildTransferNode(xmlDoc)
      rootNode.AppendChild(transferNode)

      'Transfer Information nodes

      'Summary Rows
      If TransactionMaterials.Count > 0 Then
        transferNode.AppendChild(BuildSummaryRowsNode(xmlDoc))
      End If

      'obligation information
      If TransactionObligationMaterials.Count > 0 Then
        BuildObligationsNode(xmlDoc, transferNode)
      End If

      'concise notes
      If TransactionConciseNotes.Count > 0 Then
        transferNode.AppendChild(BuildConciseNotesNode(xmlDoc))
      End If

      'Build Blank Record Information
      Dim blankTransferNode As System.Xml.XmlNode = BuildBlankTransferNode(xmlDoc)
      rootNode.AppendChild(blankTransferNode)

      blankTransferNode.AppendChild(BuildBlankSummaryRowsNode(xmlDoc))

      xmlDoc.AppendChild(rootNode)
      Return xmlDoc
    End Function

    ' RIS Related Functions
    Protected Sub SAMSReportRISAddress(ByVal RIS As String, ByRef xmlDoc As System.Xml.XmlDocument, ByRef shipNode As System.Xml.XmlNode, ByVal TranType As String)
      Dim rowFound As Boolean = False
      Dim rRIS As System.Data.DataRow() = SAMSRISAddressDataSet.Tables("SAMSRISAddress").Select("RIS = '" & RIS & "'")
      If rRIS.Length = 0 Then
        'Look for a generic RIS code (i.e. 'AAA' for all 'AAA-***')
        If RIS.Length >= 3 Then rRIS = SAMSRISAddressDataSet.Tables("SAMSRISAddress").Select("RIS = '" & RIS.Substring(0, 3) & "'")
        If rRIS.Length = 0 Then
          rowFound = False
        Else
          rowFound = True
        End If
      Else
        rowFound = True
      End If
      If rowFound Then
        AppendAttributeAndValue(xmlDoc, shipNode, TranType & "NAME", rRIS(0).Item("AddrLine1").ToString)
        AppendAttributeAndValue(xmlDoc, shipNode, TranType & "ADDRESS1", rRIS(0).Item("AddrLine2").ToString)
        AppendAttributeAndValue(xmlDoc, shipNode, TranType & "ADDRESS2", rRIS(0).Item("AddrLine3").ToString)
        AppendAttributeAndValue(xmlDoc, shipNode, TranType & "CITY", rRIS(0).Item("AddrLine4").ToString)
        AppendAttributeAndValue(xmlDoc, shipNode, TranType & "STATE", "")
        AppendAttributeAndValue(xmlDoc, shipNode, TranType & "ZIPCODE", "")
        AppendAttributeAndValue(xmlDoc, shipNode, TranType & "ATTENTION", rRIS(0).Item("Attn").ToString)
        AppendAttributeAndValue(xmlDoc, shipNode, TranType & "TELEPHONE", rRIS(0).Item("Phone").ToString)
      End If
    End Sub
    ''' <summary>
    ''' Returns the NAME of the first ReportRIS row for the exact code, then for its first three
    ''' characters, otherwise an empty string. Nothing or empty input returns empty at once without
    ''' touching the DataSet.
    ''' </summary>
    Protected Function ReportRISName(ByVal RIS As String) As String
      If RIS Is Nothing OrElse RIS.Length = 0 Then
        Return ""
      End If
      Dim RISRow As System.Data.DataRow
      Dim r As System.Data.DataRow() = ReportRISDataSet.Tables("ReportRIS").Select("RIS = '" & RIS & "'")
      If r.Length = 0 Then
        'Look for a generic RIS code (i.e. 'AAA' for all 'AAA-***')
        If RIS.Length >= 3 Then r = ReportRISDataSet.Tables("ReportRIS").Select("RIS = '" & RIS.Substring(0, 3) & "'")
        If r.Length = 0 Then
          Return ""
        End If
      End If
      RISRow = r(0)
      Return RISRow.Item("NAME").ToString
    End Function
    ''' <summary>
    ''' Runs the same lookup as ReportRISName but returns NAME2, which the builders write as the
    ''' party's ADDRESS1.
    ''' </summary>
    Protected Function ReportRISName2(ByVal RIS As String) As String
      If RIS Is Nothing OrElse RIS.Length = 0 Then
        Return ""
      End If
      Dim RISRow As System.Data.DataRow
      Dim r As System.Data.DataRow() = ReportRISDataSet.Tables("ReportRIS").Select("RIS = '" & RIS & "'")
      If r.Length = 0 Then
        'Look for a generic RIS code (i.e. 'AAA' for all 'AAA-***')
        If RIS.Length >= 3 Then r = ReportRISDataSet.Tables("ReportRIS").Select("RIS = '" & RIS.Substring(0, 3) & "'")
        If r.Length = 0 Then
          Return ""
        End If
      End If
      RISRow = r(0)
      Return RISRow.Item("NAME2").ToString
    End Function

    ' Link RIS Address
    Protected Function LinkRISAddress(ByVal RIS As String) As Integer
      ' Unlike the name lookups, this always matches on the first three characters only, so ABC-1
      ' and ABC-2 share one address. It returns the first match's AddressKey, or -1 for Nothing,
      ' codes shorter than three characters, or no match.
      If RIS Is Nothing OrElse RIS.Length < 3 Then
        Return -1
      End If
      Dim LinkRISAddressRow As System.Data.DataRow
      Dim r As System.Data.DataRow() = LinkRISAddressDataSet.Tables("LinkRISAddress").Select("RIS = '" & RIS.Substring(0, 3) & "'")
      If r Is Nothing OrElse r.Length = 0 Then
        Return -1
      Else
        LinkRISAddressRow = r(0)
        Return CInt(LinkRISAddressRow("AddressKey"))
      End If
    End Function

    ' Link RIS Address-NADDRESS
    Protected Function AddressStreetAddress(ByVal RIS As String) As String
      ' All four address helpers follow one path: RIS to AddressKey through LinkRISAddress, then
      ' the first Address row with that key, returning one column or an empty string. A -1 key
      ' from a failed link still goes into the filter and yields empty when no Address row has
      ' that key.
      If RIS Is Nothing OrElse RIS.Length = 0 Then
        Return ""
      End If
      Dim AddressRow As System.Data.DataRow
      Dim Key As Integer = LinkRISAddress(RIS)
      Dim add As System.Data.DataRow() = AddressDataSet.Tables("Address").Select("AddressKey = " & Key)
      If add Is Nothing OrElse add.Length = 0 Then
        Return ""
      End If
      AddressRow = add(0)
      Return AddressRow.Item("StreetAddress").ToString
    End Function
    ''' <summary>
    ''' Follows the same path as AddressStreetAddress and returns the City column.
    ''' </summary>
    Protected Function AddressCity(ByVal RIS As String) As String
      If RIS Is Nothing OrElse RIS.Length = 0 Then
        Return ""
      End If
      Dim AddressRow As System.Data.DataRow
      Dim Key As Integer = LinkRISAddress(RIS)
      Dim add As System.Data.DataRow() = AddressDataSet.Tables("Address").Select("AddressKey = " & Key)
      If add Is Nothing OrElse add.Length = 0 Then
        Return ""
      End If
      AddressRow = add(0)
      Return AddressRow.Item("City").ToString
    End Function
    ''' <summary>
    ''' Follows the same path and returns the StateCode column. The SAMS override writes STATE as
    ''' empty instead.
    ''' </summary>
    Protected Function AddressState(ByVal RIS As String) As String
      If RIS Is Nothing OrElse RIS.Length = 0 Then
        Return ""
      End If
      Dim AddressRow As System.Data.DataRow
      Dim Key As Integer = LinkRISAddress(RIS)
      Dim add As System.Data.DataRow() = AddressDataSet.Tables("Address").Select("AddressKey = " & Key)
      If add Is Nothing OrElse add.Length = 0 Then
        Return ""
      End If
      AddressRow = add(0)
      Return AddressRow.Item("StateCode").ToString
    End Function
    ''' <summary>
    ''' Follows the same path and returns the Zip column. The SAMS override writes ZIPCODE as empty
    ''' instead.
    ''' </summary>
    Protected Function AddressZip(ByVal RIS As String) As String
      If RIS Is Nothing OrElse RIS.Length = 0 Then
        Return ""
      End If
      Dim AddressRow As System.Data.DataRow
      Dim Key As Integer = LinkRISAddress(RIS)
      Dim add As System.Data.DataRow() = AddressDataSet.Tables("Address").Select("AddressKey = " & Key)
      If add Is Nothing OrElse add.Length = 0 Then
        Return ""
      End If
      AddressRow = add(0)
      Return AddressRow.Item("Zip").ToString
    End Function

    ' Link Contact
    Protected Function LinkContactAddressKey(ByVal Key As Integer) As Integer
      ' Passes -1 straight through so a failed address link stays failed. Otherwise it returns the
      ' ContactKey of the first link row for the address, or -1 when there is none.
      If Key = -1 Then
        Return Key
      End If
      Dim LinkContactAddressRow As System.Data.DataRow
      Dim r As System.Data.DataRow() = LinkContactAddressDataSet.Tables("LinkContactAddress").Select("AddressKey = " & Key)
      If r Is Nothing OrElse r.Length = 0 Then
        Return -1
      Else
        LinkContactAddressRow = r(0)
        Return CInt(LinkContactAddressRow("ContactKey"))
      End If
    End Function
    ''' <summary>
    ''' Resolves RIS to an address key, the address key to a contact key, then reads the first
    ''' Contact row; any failed step returns an empty string. The parts are joined with single
    ''' spaces, so a blank middle initial leaves two spaces between first and last name.
    ''' </summary>
    Protected Function ContactName(ByVal RIS As String) As String
      Dim Key As Integer = LinkRISAddress(RIS)
      If Key = -1 Then
        Return ""
      End If
      Dim ContactRow As System.Data.DataRow
      Dim r As System.Data.DataRow() = ContactDataSet.Tables("Contact").Select("ContactKey = " & LinkContactAddressKey(LinkRISAddress(RIS)))
      If r Is Nothing OrElse r.Length = 0 Then
        Return ""
      Else
        ContactRow = r(0)
        Return ContactRow.Item("FirstName").ToString & " " & ContactRow.Item("MiddleInitial").ToString & " " & ContactRow.Item("LastName").ToString
      End If
    End Function
    ''' <summary>
    ''' Uses the same two-step link as ContactName and returns the CommercialPhone column of the
    ''' first matching contact, or an empty string.
    ''' </summary>
    Protected Function ContactPhone(ByVal RIS As String) As String
      Dim Key As Integer = LinkRISAddress(RIS)
      If Key = -1 Then
        Return ""
      End If
      Dim ContactRow As System.Data.DataRow
      Dim r As System.Data.DataRow() = ContactDataSet.Tables("Contact").Select("ContactKey = " & LinkContactAddressKey(LinkRISAddress(RIS)))
      If r Is Nothing OrElse r.Length = 0 Then
        Return ""
      Else
        ContactRow = r(0)
        Return ContactRow.Item("CommercialPhone").ToString
      End If
    End Function

#End Region

  End Class
End Namespace
