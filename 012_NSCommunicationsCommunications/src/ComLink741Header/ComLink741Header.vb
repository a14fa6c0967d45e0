' Maps rows of the ComLink741Header table to typed objects that sit under one parent ComHeader
' object. The Collection narrows its rows to the parent's HeaderId and fills defaults for new
' rows. It borrows the reference lookup of the parent's own collection when one can be reached.
' Each Obj stores text columns trimmed and upper-cased, derives ProcessPeriod whenever
' ActivityDate is set, and lazily builds material and obligation child collections over the same
' data set as its parent collection. Delete and UnDelete on a header carry on to those children,
' changing their editable flag before each child collection is deleted or restored.
Imports System.Data
Imports ObvoTix.Base
Imports GalnoNix
Imports LSInterface
Imports TelmeNo
Imports System
Imports NS_Utility
Imports NS_Interface
Imports NS_Base

Namespace ComLink741Header
    Public Class Collection
        Inherits NSBase.NSBaseCollection

#Region "Class Level Stuff"
        Private Shared mvarBusinessService As INSBusinessLogic
        Private mvarProcessData As ProcessData
        Private mvarReferenceLookup As RalraLor.ReferenceLookup

        Public Event CurrentComLink741Header(ByVal message As String)

#End Region

#Region "Methods"

        ''' <summary>
        ''' Builds the row filter from the parent header, pairing the mapped column name from
        ''' DataFieldName with the parent's HeaderId. A parent with HeaderId 42 gives the column
        ''' name followed by " = 42". With no parent set, the base class criteria apply.
        ''' </summary>
        Public Overrides ReadOnly Property ParentCriteria() As String
            Get
                If ParentComHeader Is Nothing Then
                    Return MyBase.ParentCriteria
                Else
                    With ParentComHeader
                        Return DataFieldName("HeaderId") & " = " & .HeaderId
                    End With
                End If
            End Get
        End Property

        ''' <summary>
        ''' The parent is kept in the base ParentObject slot. The getter casts it, so an object of
        ''' another type there throws InvalidCastException, while an empty slot reads as Nothing.
        ''' </summary>
        Friend Property ParentComHeader() As Communications.ComHeader.Obj
            Set(ByVal Value As Communications.ComHeader.Obj)
                ParentObject = Value
            End Set
            Get
                Return CType(ParentObject, Communications.ComHeader.Obj)
            End Get
        End Property

        ''' <summary>
        ''' When the parent header and its collection are both reachable, that collection's lookup
        ''' is returned so all headers share one source of reference lists. Otherwise a new lookup
        ''' that reports into this collection's Errors is built on every call, and nothing is cached
        ''' between calls.
        ''' </summary>
        Public ReadOnly Property ReferenceLookup As RalraLor.ReferenceLookup
            Get
                Dim tmp As RalraLor.ReferenceLookup

                If ParentComHeader IsNot Nothing AndAlso ParentComHeader.MyParent IsNot Nothing Then
                    Return ParentComHeader.MyParent.ReferenceLookup
                Else
                    tmp = New RalraLor.ReferenceLookup
                    With tmp
                        .Errors = Errors
                    End With
                    Return tmp
                End If
            End Get
        End Property

        ''' <summary>
        ''' Shadows the base indexer so callers get Obj without casting. This works because Add
        ''' wraps every row in an Obj.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Return CType(BaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "ComLink741Header"
            End Get
        End Property
        ''' <summary>
        ''' Names every table of the communications data set in one comma-separated string, beside
        ''' the single table this collection maps in TableName.
        ''' </summary>
        Public Overrides ReadOnly Property TableNames() As String
            Get
                Return "ComHeader, ComLinkCom, ComLink741Header, ComLink741Material, ComLink741Obligation, ComBatch, ComMaterial, ComTransitMatchMass, ComTransitMatchBatch, ComTransitMatchObl"
            End Get
        End Property

        ''' <summary>
        ''' Wrapping each DataRow in an Obj here is what lets Item cast BaseItem results safely.
        ''' </summary>
        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New Obj(row))
        End Sub

        ''' <summary>
        ''' Relies on the base call having appended the new row, so Count - 1 addresses it.
        ''' ParentComHeader must be set first, or reading its HeaderId throws
        ''' NullReferenceException.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()

            With Item(Count - 1)
                ' The new key is read from BaseCollection.MaxID at the time of the call.
                .Link741HeaderID = BaseCollection.MaxID
                .HeaderId = ParentComHeader.HeaderId
                .VersionID = 0
                .SeriesID = 0
                .ShipperRIS = ""
                .ReceiverRIS = ""
                ' Goes through the TransferNumber setter, so the empty string is stored padded as
                ' "00000000", while the other empty strings stay empty.
                .TransferNumber = ""
                .CorrectionNumber = ""
                .ActionCode = ""
            End With
        End Sub

        ''' <summary>
        ''' Each key here is the exact name that Obj passes to GetValue and SetValue, so a renamed
        ''' property needs its mapping renamed too.
        ''' </summary>
        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                .Add("Link741HeaderID", "Link741HeaderID")
                .Add("HeaderId", "HeaderId")
                .Add("SeriesID", "SeriesID")
                .Add("VersionID", "VersionID")
                .Add("ShipperRIS", "ShipperRIS")
                .Add("ReceiverRIS", "ReceiverRIS")
                .Add("TransferNumber", "TransferNumber")
                .Add("CorrectionNumber", "CorrectionNumber")
                .Add("ActionCode", "ActionCode")
                .Add("ActivityDate", "ActivityDate")
                .Add("ProcessPeriod", "ProcessPeriod")
            End With
        End Sub

#End Region

    End Class
    Public Class Obj
        Inherits NSBase.NSBaseObject

#Region "Private Variables"
        ''' <summary>
        ''' Backs Close. The flag is only stored and returned by this class.
        ''' </summary>
        Private mvarClose As Boolean
        ''' <summary>
        ''' Starts True for a header. Only SetEditable and SetNonEditable change it, and Editable
        ''' reports it.
        ''' </summary>
        Private mvarSetEditable As Boolean = True
        ''' <summary>
        ''' Material and obligation child collections are created on first access and then cached
        ''' for the life of this header object.
        ''' </summary>
        Private mvarComLink741Material As ComLink741Material.Collection
        Private mvarComLink741Obligation As ComLink741Obligation.Collection
#End Region

#Region "Methods"
        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Integer getters use Convert.ToInt32, so a DBNull column throws InvalidCastException
        ''' instead of reading as 0.
        ''' </summary>
        Public Property Link741HeaderID As Integer
            Get
                Return Convert.ToInt32(GetValue("Link741HeaderID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("Link741HeaderID", Value)
            End Set
        End Property
        Public Property HeaderId As Integer
            Get
                Return Convert.ToInt32(GetValue("HeaderId"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("HeaderId", Value)
            End Set
        End Property
        Public Property SeriesID As Integer
            Get
                Return Convert.ToInt32(GetValue("SeriesID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("SeriesID", Value)
            End Set
        End Property
        Public Property VersionID As Integer
            Get
                Return Convert.ToInt32(GetValue("VersionID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("VersionID", Value)
            End Set
        End Property
        ''' <summary>
        ''' String setters trim and upper-case the input, so " ab1 " is stored as "AB1". Passing
        ''' Nothing throws NullReferenceException at Trim.
        ''' </summary>
        Public Property ShipperRIS As String
            Get
                Return Convert.ToString(GetValue("ShipperRIS"))
            End Get
            Set(ByVal Value As String)
                SetValue("ShipperRIS", Value.Trim.ToUpper())
            End Set
        End Property
        Public Property ReceiverRIS As String
            Get
                Return Convert.ToString(GetValue("ReceiverRIS"))
            End Get
            Set(ByVal Value As String)
                SetValue("ReceiverRIS", Value.Trim.ToUpper())
            End Set
        End Property
        Public Property TransferNumber As String
            Get
                Return Convert.ToString(GetValue("TransferNumber"))
            End Get
            Set(ByVal Value As String)
                ' Values shorter than 8 characters after trimming are left-padded with zeros. For
                ' example, " 12ab " is stored as "000012AB". Longer values are only upper-cased,
                ' so "abc123456" is stored as "ABC123456".
                If Value.Trim.Length < 8 Then
                    SetValue("TransferNumber", Value.Trim.PadLeft(8, "0"c).ToUpper())
                Else
                    SetValue("TransferNumber", Value.Trim.ToUpper())
                End If
            End Set
        End Property
        Public Property CorrectionNumber As String
            Get
                Return Convert.ToString(GetValue("CorrectionNumber"))
            End Get
            Set(ByVal Value As String)
                SetValue("CorrectionNumber", Value.Trim.ToUpper())
            End Set
        End Property
        Public Property ActionCode As String
            Get
                Return Convert.ToString(GetValue("ActionCode"))
            End Get
            Set(ByVal Value As String)
                SetValue("ActionCode", Value.Trim.ToUpper())
            End Set
        End Property
        Public Property ActivityDate() As Date
            Get
                Return GalnoNix.Utility.EvalDateForNull(GetValue("ActivityDate"))
            End Get
            Set(ByVal Value As Date)
                ' The period is computed by reading ActivityDate back through the getter, so it
                ' reflects the value as stored rather than the raw argument.
                SetValue("ActivityDate", GalnoNix.Utility.TranslateToNull(Value))
                ' Period is year times 100 plus month. Year 2000 and month 3 give 200003, so
                ' periods compare correctly as plain integers.
                Dim iProcessPeriod As Integer = ActivityDate.Year * 100 + ActivityDate.Month

                ' Clamps the period so it is never earlier than the collection's
                ' CurrentProcessPeriod. This needs MyParent and its ProcessData to be set, or it
                ' throws NullReferenceException.
                If iProcessPeriod < MyParent.ProcessData.CurrentProcessPeriod Then
                    ProcessPeriod = MyParent.ProcessData.CurrentProcessPeriod
                Else
                    ProcessPeriod = iProcessPeriod
                End If
            End Set
        End Property
        Public Property ProcessPeriod As Integer
            Get
                ' A null column returns Nothing, which converts to 0 for an Integer, so callers
                ' see 0 for an unset period.
                If GetValue("ProcessPeriod") Is DBNull.Value Then
                    Return Nothing
                Else
                    Return Convert.ToInt32(GetValue("ProcessPeriod"))
                End If
            End Get
            Set(ByVal Value As Integer)
                SetValue("ProcessPeriod", Value)
            End Set
        End Property

        ''' <summary>
        ''' On first access, the child collection is given this header's Errors and ProcessData and
        ''' the parent collection's data set. This header becomes its ParentObject, so the child's
        ''' ParentCriteria filters on this header's HeaderId and VersionID. The Filter call is
        ''' skipped when ProcessData.ImportedData is True. Because the collection is cached, later
        ''' changes to HeaderId or VersionID do not filter it again.
        ''' </summary>
        Public ReadOnly Property ComLink741Materials As ComLink741Material.Collection
            Get
                If mvarComLink741Material Is Nothing Then
                    mvarComLink741Material = New ComLink741Material.Collection()
                    With mvarComLink741Material
                        .Errors = MyParent.Errors
                        .ProcessData = MyParent.ProcessData
                        .ParentObject = Me
                        .AssignDataSet(MyParent.Data)
                        If Not .ProcessData.ImportedData Then
                            .Filter()
                        End If
                    End With
                End If

                Return mvarComLink741Material
            End Get
        End Property
        ''' <summary>
        ''' Built the same way as ComLink741Materials, over the same data set and ProcessData, with
        ''' this header as its parent.
        ''' </summary>
        Public ReadOnly Property ComLink741Obligations As ComLink741Obligation.Collection
            Get
                If mvarComLink741Obligation Is Nothing Then
                    mvarComLink741Obligation = New ComLink741Obligation.Collection()
                    With mvarComLink741Obligation
                        .Errors = MyParent.Errors
                        .ProcessData = MyParent.ProcessData
                        .ParentObject = Me
                        .AssignDataSet(MyParent.Data)
                        If Not .ProcessData.ImportedData Then
                            .Filter()
                        End If
                    End With
                End If

                Return mvarComLink741Obligation
            End Get
        End Property

        Public ReadOnly Property MyParent As Collection
            Get
                Return CType(Parent, Collection)
            End Get
        End Property

        Public Property Close() As Boolean
            Get
                Return mvarClose
            End Get
            Set(ByVal Value As Boolean)
                mvarClose = Value
            End Set
        End Property
        ''' <summary>
        ''' This returns the editable flag, which is True until SetNonEditable is called.
        ''' </summary>
        Public Overrides ReadOnly Property Editable() As Boolean
            Get
                Return mvarSetEditable
            End Get
        End Property

        ''' <summary>
        ''' RISList, ShipperRISList and ReceiverRISList all return the same RISes collection from
        ''' the shared lookup.
        ''' </summary>
        Public ReadOnly Property RISList As RalraLor.RIS.Collection
            Get
                Return MyParent.ReferenceLookup.RISes
            End Get
        End Property
        Public ReadOnly Property ShipperRISList() As RalraLor.RIS.Collection
            Get
                Return MyParent.ReferenceLookup.RISes
            End Get
        End Property
        Public ReadOnly Property ReceiverRISList() As RalraLor.RIS.Collection
            Get
                Return MyParent.ReferenceLookup.RISes
            End Get
        End Property
        ''' <summary>
        ''' Static data is fetched by the key "ACTION CODES" from the lookup reached through
        ''' MyParent.
        ''' </summary>
        Public ReadOnly Property ActionCodeList As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("ACTION CODES")
            End Get
        End Property

        ''' <summary>
        ''' The base delete runs first, then each child collection is handled. Every child row is
        ''' made non-editable before its collection is deleted. Reading the child properties here
        ''' creates them if they were never opened.
        ''' </summary>
        Public Overrides Sub Delete()
            MyBase.Delete()

            For Each Material As ComLink741Material.Obj In ComLink741Materials
                Material.SetNonEditable()
            Next
            ComLink741Materials.Delete()

            For Each Obligation As ComLink741Obligation.Obj In ComLink741Obligations
                Obligation.SetNonEditable()
            Next
            ComLink741Obligations.Delete()
        End Sub

        ''' <summary>
        ''' Reverses Delete in the same order: each child row is made editable again before its
        ''' collection is restored.
        ''' </summary>
        Public Overrides Sub UnDelete()
            MyBase.UnDelete()

            For Each Material As ComLink741Material.Obj In ComLink741Materials
                Material.SetEditable()
            Next
            ComLink741Materials.UnDelete()

            For Each Obligation As ComLink741Obligation.Obj In ComLink741Obligations
                Obligation.SetEditable()
            Next
            ComLink741Obligations.UnDelete()
        End Sub

        Public Sub LogError(ByVal ErrorID As Integer, ByVal LineNumber As Integer, ByVal MaterialID As Integer, ByVal lErrorCode As String)

        End Sub

        Friend Sub SetEditable()
            mvarSetEditable = True
        End Sub
        Friend Sub SetNonEditable()
            mvarSetEditable = False
        End Sub
#End Region

    End Class


End Namespace
