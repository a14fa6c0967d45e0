' Wraps one audit transaction header row as an object whose typed properties read columns through
' the inherited GetValue and convert them, so a DBNull column becomes an empty string, a
' NullableInt32 built with True, a NullableDouble of 0.0, or whatever EvalDateForNull returns.
' Child collections for materials, concise notes, processes and obligation materials are created
' on first access. Each is wired to the parent Header collection's Errors, ProcessData and
' DataSet, and is filtered unless the data was imported. Report helpers resolve a RIS code to a
' name, address and contact by chaining lookups through ReportRIS, LinkRISAddress, Address,
' LinkContactAddress and Contact data sets, which are fetched lazily from NSBusinessLogic. The
' print, close and distribution settings are kept only in fields of this object, not in the row.
Imports NS_Utility.Utility
Imports NS_Utility
Imports NS_BusinessLogic
Imports RalraLor
Imports LSBase
Imports ObvoTix.Base
Imports GalnoNix

Namespace Header

  ''' <summary>
  ''' Most members reach shared state through MyParent, so a header must have a Header.Collection as
  ''' its Parent before any child collection, lookup list or reference list is read.
  ''' </summary>
  Public Class Obj
    Inherits NS_Base.NSBase.NSBaseObject

#Region " Class-level Methods "
    ''' <summary>
    ''' Hands the row to the base object, whose GetValue and SetValue the properties below use for
    ''' every column.
    ''' </summary>
    Public Sub New(ByVal row As System.Data.DataRow)

      MyBase.New(row)

    End Sub

    Public Sub New()
      MyBase.New()

    End Sub

#End Region

#Region " Public Interface "

#Region " Public Properties "

    Public ReadOnly Property AuditID() As Integer
      Get
        ' Convert.ToInt32 throws on DBNull, so AuditID, SeriesID, VersionID and ParentID expect a
        ' filled column, whereas Convert.ToString turns DBNull into an empty string for the text
        ' properties.
        Return System.Convert.ToInt32(GetValue("AuditID"))
      End Get
    End Property

    Public ReadOnly Property SeriesID() As Integer
      Get
        Return System.Convert.ToInt32(GetValue("SeriesID"))
      End Get
    End Property

    Public ReadOnly Property VersionID() As Integer
      Get
        Return System.Convert.ToInt32(GetValue("VersionID"))
      End Get
    End Property

    Public ReadOnly Property CorrectionNumber() As String
      Get
        Return System.Convert.ToString(GetValue("CorrectionNumber"))
      End Get
    End Property

    Public ReadOnly Property ActionCode() As String
      Get
        Return System.Convert.ToString(GetValue("ActionCode"))
      End Get
    End Property

    'Added
    Public ReadOnly Property VersionStatus() As String
      Get
        Return System.Convert.ToString(GetValue("VersionStatus"))
      End Get
    End Property

    'Added
    Public ReadOnly Property NumberofLines() As NullableInt32
      Get
        ' A DBNull column yields a NullableInt32 built with True instead of a converted number;
        ' ProcessPeriod, TotalVolume, TransactionType, ProcessPeriodClosed and TransactionClosed
        ' follow the same pattern.
        If GetValue("NumberofLines") Is System.DBNull.Value Then
          Return New NullableInt32(True)
        Else
          Return New NullableInt32(System.Convert.ToInt32(GetValue("NumberofLines")))
        End If
      End Get
    End Property

    'Added
    Public ReadOnly Property TICode() As String
      Get
        Return System.Convert.ToString(GetValue("TICode"))
      End Get
    End Property

    'Added
    Public ReadOnly Property ForAccount() As String
      Get
        Return System.Convert.ToString(GetValue("ForAccount"))
      End Get
    End Property

    'Added
    Public ReadOnly Property ToAccount() As String
      Get
        Return System.Convert.ToString(GetValue("ToAccount"))
      End Get
    End Property

    'Added
    Public ReadOnly Property TransferAuthority() As String
      Get
        Return System.Convert.ToString(GetValue("TransferAuthority"))
      End Get
    End Property

    'Added
    Public ReadOnly Property TransferAuthorityTo() As String
      Get
        Return System.Convert.ToString(GetValue("TransferAuthorityTo"))
      End Get
    End Property

    'Added
    Public ReadOnly Property SpecialIAEACode() As String
      Get
        Return System.Convert.ToString(GetValue("SpecialIAEACode"))
      End Get
    End Property

    Public ReadOnly Property ActivityDate() As System.DateTime
      Get
        ' The raw column value, DBNull included, is passed to EvalDateForNull, which decides the
        ' date returned; Capturedate uses the same call.
        Return GalnoNix.Utility.EvalDateForNull(GetValue("ActivityDate"))
      End Get
    End Property

    'Added
    Public ReadOnly Property ConciseNoteFlag() As String
      Get
        Return System.Convert.ToString(GetValue("ConciseNoteFlag"))
      End Get
    End Property

    'Added
    Public ReadOnly Property TransmissionMode() As String
      Get
        Return System.Convert.ToString(GetValue("TransmissionMode"))
      End Get
    End Property

    'Added
    Public ReadOnly Property Capturedate() As System.DateTime
      Get
        Return GalnoNix.Utility.EvalDateForNull(GetValue("Capturedate"))
      End Get
    End Property

    'Added
    Public ReadOnly Property ProcessPeriod() As NullableInt32
      Get
        If GetValue("ProcessPeriod") Is System.DBNull.Value Then
          Return New NullableInt32(True)
        Else
          Return New NullableInt32(System.Convert.ToInt32(GetValue("ProcessPeriod")))
        End If
      End Get
    End Property

    'Added

    Public ReadOnly Property ErrorCode() As String
      Get
        Return System.Convert.ToString(GetValue("ErrorCode"))
      End Get
    End Property

    'Added

    Public ReadOnly Property PairCode() As String
      Get
        Return System.Convert.ToString(GetValue("PairCode"))
      End Get
    End Property

    'Added

    Public ReadOnly Property SubmittedBy() As String
      Get
        Return System.Convert.ToString(GetValue("SubmittedBy"))
      End Get
    End Property

    'Added

    Public ReadOnly Property LicenseNumber() As String
      Get
        Return System.Convert.ToString(GetValue("LicenseNumber"))
      End Get
    End Property


    'Added
    Public ReadOnly Property PortOfEntry() As String
      Get
        Return System.Convert.ToString(GetValue("PortOfEntry"))
      End Get
    End Property

    'Added
    Public ReadOnly Property GrossWeight() As NullableDouble
      Get
        ' Unlike the integer columns, a DBNull weight becomes a NullableDouble holding 0.0, so a
        ' missing gross weight reads the same as a zero weight.
        If GetValue("GrossWeight") Is System.DBNull.Value Then
          Return New NullableDouble(0.0)
        Else
          Return New NullableDouble(System.Convert.ToDouble(GetValue("GrossWeight")))
        End If
      End Get
    End Property

    'Added
    Public ReadOnly Property TotalVolume() As NullableInt32
      Get
        If GetValue("TotalVolume") Is System.DBNull.Value Then
          Return New NullableInt32(True)
        Else
          Return New NullableInt32(System.Convert.ToInt32(GetValue("TotalVolume")))
        End If
      End Get
    End Property

    'Added
    Public ReadOnly Property MaterialDescription() As String
      Get
        Return System.Convert.ToString(GetValue("MaterialDescription"))
      End Get
    End Property

    'Added
    Public ReadOnly Property Misc() As String
      Get
        Return System.Convert.ToString(GetValue("Misc"))
      End Get
    End Property

    'Added
    Public ReadOnly Property GeneratedData() As String
      Get
        Return System.Convert.ToString(GetValue("GeneratedData"))
      End Get
    End Property

    'Added
    Public ReadOnly Property GeneratedDetailLines() As String
      Get
        Return System.Convert.ToString(GetValue("GeneratedDetailLines"))
      End Get
    End Property

    'Added
    Public ReadOnly Property IAEACountry() As String
      Get
        Return System.Convert.ToString(GetValue("IAEACountry"))
      End Get
    End Property


    'Added
    Public ReadOnly Property PairKey() As String
      Get
        Return System.Convert.ToString(GetValue("PairKey"))
      End Get
    End Property


    'Added
    Public ReadOnly Property TransactionType() As NullableInt32
      Get
        If GetValue("TransactionType") Is System.DBNull.Value Then
          Return New NullableInt32(True)
        Else
          Return New NullableInt32(System.Convert.ToInt32(GetValue("TransactionType")))
        End If
      End Get
    End Property


    'Added
    Public ReadOnly Property FieldOfficeRIS() As String
      Get
        Return System.Convert.ToString(GetValue("FieldOfficeRIS"))
      End Get
    End Property

    'Added
    Public ReadOnly Property ReportedByRIS() As String
      Get
        Return System.Convert.ToString(GetValue("ReportedByRIS"))
      End Get
    End Property

    'Added
    Public ReadOnly Property SealedSource() As String
      Get
        Return System.Convert.ToString(GetValue("SealedSource"))
      End Get
    End Property

    'Added
    Public ReadOnly Property cgen_melberia() As String
      Get
        Return System.Convert.ToString(GetValue("cgen_melberia"))
      End Get
    End Property

    'Added
    Public ReadOnly Property ProcessPeriodClosed() As NullableInt32
      Get
        If GetValue("ProcessPeriodClosed") Is System.DBNull.Value Then
          Return New NullableInt32(True)
        Else
          Return New NullableInt32(System.Convert.ToInt32(GetValue("ProcessPeriodClosed")))
        End If
      End Get
    End Property

    'Added
    Public ReadOnly Property TransactionClosed() As NullableInt32
      Get
        If GetValue("TransactionClosed") Is System.DBNull.Value Then
          Return New NullableInt32(True)
        Else
          Return New NullableInt32(System.Convert.ToInt32(GetValue("TransactionClosed")))
        End If
      End Get
    End Property

    Public ReadOnly Property ChangeComment() As String
      Get
        Return System.Convert.ToString(GetValue("ChangeComment"))
      End Get
    End Property

    Public ReadOnly Property ChangedByUserID() As String
      Get
        ' The value is converted implicitly from Object to String rather than through
        ' Convert.ToString, so DBNull is not turned into an empty string here.
        Return GetValue("ChangedByUserID")
      End Get
    End Property

    Public ReadOnly Property SystemDate() As Date
      Get
        ' The value is converted implicitly to Date, without the EvalDateForNull handling that
        ' ActivityDate and Capturedate use.
        Return GetValue("SystemDate")
      End Get
    End Property

    Public ReadOnly Property ModType() As String
      Get
        Dim sReturn As String = ""

        ' Only the codes "A", "U" and "D" are translated; any other value, including an empty
        ' column, falls through and the property returns an empty string.
        Select Case GetValue("ModType").ToString
          Case "A" : sReturn = "ADD"
          Case "U" : sReturn = "UPDATE"
          Case "D" : sReturn = "DELETE"
        End Select

        Return sReturn
      End Get
    End Property

    'Used for lifecycle changes, this is the original AuditID for the current transaction
    Public ReadOnly Property ParentID() As Integer
      Get
        ' Material.Collection.ParentCriteria matches material rows' ParentID against this header's
        ' AuditID, not against this value.
        Return System.Convert.ToInt32(GetValue("ParentID"))
      End Get
    End Property

    'Added
    Public Property Historical() As Boolean
      Get
        ' The flag is stored as a string in the row. The getter converts it with ConvertToBoolean
        ' and the setter writes it back with ConvertBooleanToString, making this the one property
        ' here that changes the row. Setting it also changes what Editable returns.
        Return ConvertToBoolean(GetValue("Historical"))
      End Get
      Set(value As Boolean)
        SetValue("Historical", ConvertBooleanToString(value))
      End Set
    End Property

    Public ReadOnly Property TransactionMaterials() As Material.Collection
      Get
        ' The collection is built once and cached. Setting ParentObject = Me lets the child
        ' collection reach back to this header for its filter criteria and reference lookup.
        If mvarMaterials Is Nothing Then
          mvarMaterials = New Material.Collection
          With mvarMaterials
            ' MyParent must be a non-null Header.Collection here; otherwise these member accesses
            ' throw before the collection is cached.
            .Errors = MyParent.Errors
            .ProcessData = MyParent.ProcessData
            .ParentObject = Me
            .AssignDataSet(MyParent.Data)
            ' When ProcessData.ImportedData is set, Filter is skipped and the collection is left
            ' as AssignDataSet filled it.
            If Not .ProcessData.ImportedData Then .Filter()
          End With
        End If
        Return mvarMaterials
      End Get
    End Property

    'Added
    Public Overrides ReadOnly Property Editable() As Boolean
      Get
        ' VB applies Not before And and And before Or, so this reads as (Not Historical And blank
        ' GeneratedData) Or mvarSetEditable. For example, Historical False with GeneratedData "  "
        ' gives True, and Historical True gives False unless mvarSetEditable is set.
        If Not Historical And GeneratedData.Trim = "" Or mvarSetEditable Then
          Return True
        Else
          Return False
        End If
      End Get
    End Property

    Public Shadows ReadOnly Property MyParent() As Collection
      Get
        ' CType throws InvalidCastException if Parent is another type, and yields Nothing when
        ' Parent is Nothing.
        Return CType(Parent, Collection)
      End Get
    End Property

    'Materials
    Public ReadOnly Property Transaction741() As Material.Collection
      Get
        ' This is an alias that returns the same cached collection as TransactionMaterials.
        Return TransactionMaterials
      End Get
    End Property

    'NewAdded
    Public ReadOnly Property ConciseNotes() As NS_Material.ConciseNote.Collection
      Get
        ' Only the creation is guarded. The With block below runs on every access, so each read
        ' reassigns Errors, ProcessData, ParentObject and the DataSet, and calls Filter again
        ' unless the data is imported.
        If mvarConciseNotes Is Nothing Then
          mvarConciseNotes = New ConciseNote.Collection
        End If
        With mvarConciseNotes
          .Errors = MyParent.Errors
          .ProcessData = MyParent.ProcessData
          .ParentObject = Me
          .AssignDataSet(MyParent.Data)
          If Not .ProcessData.ImportedData Then .Filter()
        End With
        Return mvarConciseNotes
      End Get
    End Property

    'NewAdded
    Public ReadOnly Property TransactionConciseNotes() As ConciseNote.Collection
      Get
        ' This is an alias for ConciseNotes, so reading it also re-runs that wiring.
        Return ConciseNotes
      End Get
    End Property

    Public Overridable ReadOnly Property Processes() As Transaction.Process.Collection
      Get
        ' The property is Overridable, so a derived header can supply its own process collection;
        ' this version caches and wires it the same way as TransactionMaterials.
        If mvarProcesses Is Nothing Then
          mvarProcesses = New Transaction.Process.Collection
          With mvarProcesses
            .Errors = MyParent.Errors
            .ProcessData = MyParent.ProcessData
            .ParentObject = Me
            .AssignDataSet(MyParent.Data)
            If Not .ProcessData.ImportedData Then .Filter()
          End With
        End If
        Return mvarProcesses
      End Get
    End Property

    Public ReadOnly Property TransactionProcesses() As Transaction.Process.Collection
      Get
        ' This is an alias that returns the same cached process collection.
        Return Processes
      End Get
    End Property

    Public ReadOnly Property ObligationMaterials() As NS_Material.ObligationMaterial.Collection
      Get
        ' The collection is cached and wired exactly like TransactionMaterials, including skipping
        ' Filter for imported data.
        If mvarObligationMaterials Is Nothing Then
          mvarObligationMaterials = New Transaction.ObligationMaterial.Collection
          With mvarObligationMaterials
            .Errors = MyParent.Errors
            .ProcessData = MyParent.ProcessData
            .ParentObject = Me
            .AssignDataSet(MyParent.Data)
            If Not .ProcessData.ImportedData Then .Filter()
          End With
        End If
        Return mvarObligationMaterials
      End Get
    End Property


    Public ReadOnly Property TransactionObligationMaterials() As Transaction.ObligationMaterial.Collection
      Get
        ' This is an alias that returns the same cached obligation material collection.
        Return ObligationMaterials
      End Get
    End Property

    Public Property Close() As Boolean
      Get
        ' Close, Print, PrintBlankLines, OtherSideActionCode and the nine Distribution values live
        ' only in fields, so a new Obj built from the same row starts without them.
        Return mvarClose
      End Get
      Set(ByVal Value As Boolean)
        mvarClose = Value
      End Set
    End Property

    Public ReadOnly Property ActionCodeList() As RalraLor.StaticData.Collection
      Get
        ' The static data list is picked from the parent collection's ReferenceLookup by the key
        ' string passed here; TICodeList does the same with its own key.
        Return MyParent.ReferenceLookup.StaticDataList("ACTION CODES")
      End Get
    End Property

    Public ReadOnly Property TICodeList() As RalraLor.StaticData.Collection
      Get
        Return MyParent.ReferenceLookup.StaticDataList("TI CODES")
      End Get
    End Property

    Public ReadOnly Property ForAccountList() As RalraLor.RIS.Collection
      Get
        ' ForAccountList and ToAccountList return the same RISes collection from the parent's
        ' lookup, so both account fields share one list.
        Return MyParent.ReferenceLookup.RISes
      End Get
    End Property

    Public ReadOnly Property ToAccountList() As RalraLor.RIS.Collection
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
        ' The setter trims and upper-cases, so " ab " is stored as "AB"; assigning Nothing throws
        ' because Trim is called on it.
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

#End Region

#Region " Protected Interface "

#Region " Protected Properties "
    'Added Code
    Protected ReadOnly Property bl() As NSBusinessLogic
      Get
        ' The business logic object is created on first use and then shared by all five lookup
        ' data set properties below.
        If lnkBusinessLogic Is Nothing Then lnkBusinessLogic = New NSBusinessLogic
        Return lnkBusinessLogic
      End Get
    End Property

    Protected ReadOnly Property ReportRISDataSet() As System.Data.DataSet
      Get
        ' The data set is fetched again whenever the cached one is Nothing or has no tables. Once
        ' it holds a table, it is kept for the life of this header object.
        If mvarReportRISDS Is Nothing OrElse mvarReportRISDS.Tables.Count = 0 Then
          mvarReportRISDS = bl.GetData("ReportRIS", "", "")
        End If
        Return mvarReportRISDS
      End Get
    End Property

    Protected ReadOnly Property LinkRISAddressDataSet() As System.Data.DataSet
      Get
        ' Same load-and-keep rule as ReportRISDataSet, applied to the RIS-to-address link table.
        If mvarLinkRISAddressDS Is Nothing OrElse mvarLinkRISAddressDS.Tables.Count = 0 Then
          mvarLinkRISAddressDS = bl.GetData("LinkRISAddress", "", "")
        End If
        Return mvarLinkRISAddressDS
      End Get
    End Property

    Protected ReadOnly Property LinkContactAddressDataSet() As System.Data.DataSet
      Get
        ' Same load-and-keep rule, applied to the address-to-contact link table.
        If mvarLinkContactAddressDS Is Nothing OrElse mvarLinkContactAddressDS.Tables.Count = 0 Then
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

#Region " Protected Methods "
    ''' <summary>
    ''' This clears the override that otherwise makes Editable return True whatever Historical and
    ''' GeneratedData say. Being Friend, it is callable only from this assembly.
    ''' </summary>
    Friend Sub SetNonEditable()
      mvarSetEditable = False
    End Sub

    'Added
    Protected Function ReportRISName(RIS As String) As String
      ' The helper looks up the exact RIS first, then retries with its first three characters; for
      ' example, "ABC12" with no exact row is retried as "ABC". A RIS shorter than three
      ' characters gets no retry.
      If RIS Is Nothing OrElse RIS.Length = 0 Then Return ""

      Dim rowList As DataRow()
      ' Single quotes are doubled so the code stays inside the quoted DataTable.Select literal,
      ' turning O'X into 'O''X'.
      rowList = ReportRISDataSet.Tables("ReportRIS").Select("RIS = '" & RIS.Replace("'", "''") & "'")

      If rowList.Length = 0 Then
        If RIS.Length < 3 Then Return ""
        rowList = ReportRISDataSet.Tables("ReportRIS").Select("RIS = '" & RIS.Substring(0, 3).Replace("'", "''") & "'")
        If rowList.Length = 0 Then Return ""
      End If

      ' When several rows match, the first row returned by Select supplies the name.
      Return rowList(0)("NAME").ToString
    End Function

    'Added
    Protected Function ReportRISName2(RIS As String) As String
      ' Uses the same exact-then-three-character lookup as ReportRISName, but returns the NAME2
      ' column.
      If RIS Is Nothing OrElse RIS.Length = 0 Then Return ""

      Dim rowList As DataRow()
      rowList = ReportRISDataSet.Tables("ReportRIS").Select("RIS = '" & RIS.Replace("'", "''") & "'")

      If rowList.Length = 0 Then
        If RIS.Length < 3 Then Return ""
        rowList = ReportRISDataSet.Tables("ReportRIS").Select("RIS = '" & RIS.Substring(0, 3).Replace("'", "''") & "'")
        If rowList.Length = 0 Then Return ""
      End If

      Return rowList(0)("NAME2").ToString
    End Function

    Protected Function LinkRISAddress(RIS As String) As Integer
      ' -1 is the not-found marker for a missing, short or unmatched RIS; every address and
      ' contact helper below starts from this value.
      If RIS Is Nothing OrElse RIS.Length < 3 Then Return -1

      Dim rowList As DataRow()
      ' The address link is looked up only by the first three characters of the RIS, so a shorter
      ' RIS has no address link.
      rowList = LinkRISAddressDataSet.Tables("LinkRISAddress").Select("RIS = '" & RIS.Substring(0, 3).Replace("'", "''") & "'")

      If rowList Is Nothing OrElse rowList.Length = 0 Then Return -1

      ' The first matching link row's AddressKey is converted implicitly to Integer.
      Return rowList(0)("AddressKey")
    End Function

    Protected Function AddressStreetAddress(RIS As String) As String
      If RIS Is Nothing OrElse RIS.Length = 0 Then Return ""

      Dim key As Integer = LinkRISAddress(RIS)

      Dim rowList As DataRow()
      ' A -1 key from a failed link lookup becomes "AddressKey = -1", which returns an empty
      ' string unless an Address row has that key.
      rowList = AddressDataSet.Tables("Address").Select("AddressKey = " & key)

      If rowList Is Nothing OrElse rowList.Length = 0 Then Return ""

      Return rowList(0)("StreetAddress").ToString
    End Function

    Protected Function AddressCity(RIS As String) As String
      If RIS Is Nothing OrElse RIS.Length = 0 Then Return ""

      ' Follows the same RIS-to-address-key chain as AddressStreetAddress, returning the City
      ' column.
      Dim key As Integer = LinkRISAddress(RIS)

      Dim rowList As DataRow()
      rowList = AddressDataSet.Tables("Address").Select("AddressKey = " & key)

      If rowList Is Nothing OrElse rowList.Length = 0 Then Return ""

      Return rowList(0)("City").ToString
    End Function

    Protected Function AddressState(RIS As String) As String
      If RIS Is Nothing OrElse RIS.Length = 0 Then Return ""

      ' Follows the same RIS-to-address-key chain, returning the StateCode column.
      Dim key As Integer = LinkRISAddress(RIS)

      Dim rowList As DataRow()
      rowList = AddressDataSet.Tables("Address").Select("AddressKey = " & key)

      If rowList Is Nothing OrElse rowList.Length = 0 Then Return ""

      Return rowList(0)("StateCode").ToString
    End Function

    Protected Function AddressZip(RIS As String) As String
      If RIS Is Nothing OrElse RIS.Length = 0 Then Return ""

      ' Follows the same RIS-to-address-key chain, returning the Zip column.
      Dim key As Integer = LinkRISAddress(RIS)

      Dim rowList As DataRow()
      rowList = AddressDataSet.Tables("Address").Select("AddressKey = " & key)

      If rowList Is Nothing OrElse rowList.Length = 0 Then Return ""

      Return rowList(0)("Zip").ToString
    End Function

    Protected Function LinkContactAddressKey(Key As Integer) As Integer
      ' -1 is passed straight through, so a failed RIS lookup stays -1 without querying the link
      ' table.
      If Key = -1 Then Return Key

      Dim rowList As DataRow()
      rowList = LinkContactAddressDataSet.Tables("LinkContactAddress").Select("AddressKey = " & Key)

      If rowList Is Nothing OrElse rowList.Length = 0 Then Return -1

      ' The first linked contact's key is converted implicitly to Integer.
      Return rowList(0)("ContactKey")
    End Function

    Protected Function ContactName(RIS As String) As String
      ' The lookup chains RIS to address key to contact key. The early return covers a missing
      ' address link. A missing contact link yields "ContactKey = -1", which finds nothing unless
      ' a contact row has that key.
      Dim key As Integer = LinkRISAddress(RIS)

      If key = -1 Then Return ""

      Dim rowList As DataRow()
      ' The inner LinkRISAddress call yields the same value as key, so the address link table is
      ' read twice per call.
      rowList = ContactDataSet.Tables("Contact").Select("ContactKey = " & LinkContactAddressKey(LinkRISAddress(RIS)))

      If rowList Is Nothing OrElse rowList.Length = 0 Then Return ""

      ' The parts are joined with single spaces whether or not they are blank, so a contact
      ' without a middle initial comes out with two spaces between first and last name.
      Return rowList(0)("FirstName").ToString & " " & rowList(0)("MiddleInitial").ToString & " " & rowList(0)("LastName").ToString
    End Function

    Protected Function ContactPhone(RIS As String) As String
      ' Follows the same RIS-to-address-to-contact chain as ContactName, returning the
      ' CommercialPhone column.
      Dim key As Integer = LinkRISAddress(RIS)

      If key = -1 Then Return ""

      Dim rowList As DataRow()
      rowList = ContactDataSet.Tables("Contact").Select("ContactKey = " & LinkContactAddressKey(LinkRISAddress(RIS)))

      If rowList Is Nothing OrElse rowList.Length = 0 Then Return ""

      Return rowList(0)("CommercialPhone").ToString
    End Function

#End Region

#End Region

#Region " Private Interface "

#Region " Class-level Declarations "
    ''' <summary>
    ''' These backing fields for the child collections stay Nothing until their property is first
    ''' read.
    ''' </summary>
    Private mvarMaterials As Material.Collection
    'Added
    Private mvarClose As Boolean

    'Added
    Private mvarElements As Transaction.Element.Collection
    Private mvarConciseNotes As Transaction.ConciseNote.Collection
    Private mvarProcesses As Transaction.Process.Collection
    Private mvarObligationMaterials As Transaction.ObligationMaterial.Collection

    ''' <summary>
    ''' This flag lets Editable return True for a historical or generated header; it starts False.
    ''' </summary>
    Private mvarSetEditable As Boolean = False
    Private mvarPrint As Boolean
    Private mvarPrintBlankLines As Boolean
    Private mvarOtherSideActionCode As String
    Private mvarDistribution1 As String
    Private mvarDistribution2 As String
    Private mvarDistribution3 As String
    Private mvarDistribution4 As String
    Private mvarDistribution5 As String
    Private mvarDistribution6 As String
    Private mvarDistribution7 As String
    Private mvarDistribution8 As String
    Private mvarDistribution9 As String

    'Added Code 
    Private lnkBusinessLogic As NS_BusinessLogic.NSBusinessLogic
    ''' <summary>
    ''' Each table is cached per header object, filled on first use by its protected property.
    ''' </summary>
    Private mvarReportRISDS As System.Data.DataSet
    Private mvarLinkRISAddressDS As System.Data.DataSet
    Private mvarLinkContactAddressDS As System.Data.DataSet
    Private mvarAddressDS As System.Data.DataSet
    Private mvarContactDS As System.Data.DataSet
#End Region

#End Region

  End Class

End Namespace
