' Loads, validates and edits transfer series, each of which owns a set of transaction headers. The
' Collection fetches all related tables through the business service's FindTransaction by building
' TransactionSelectionCriteria. Its validation methods hand a DataSet to the service and fold the
' result back in with MergeErrors. Each Obj wraps one TransferSeries row and builds its header and
' SAMS collections on first access from the parent collection's DataSet, Errors and ProcessData,
' so an Obj must belong to a Collection before they are read. RIS changes, editability and
' deletion pass from the series down to its headers.
Imports NS_Base.NSBase

Namespace Transaction.TransferSeries


    Public Class Collection
        Inherits NSBaseCollection


        Public Event CurrentTransferSeries(ByVal message As String)
        Private Shared mvarBusinessService As NS_Interface.INSBusinessLogic
        Private mvarProcessData As NS_Utility.ProcessData
        Private mvarReferenceLookup As RalraLor.ReferenceLookup

        Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Item = CType(BaseItem(index), Obj)
            End Get
        End Property
        ''' <summary>
        ''' No lookup is cached: each read builds a new ReferenceLookup that reports into this
        ''' collection's Errors. The RIS list properties of Obj go through here on every call.
        ''' </summary>
        Public ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
            Get
                ReferenceLookup = New RalraLor.ReferenceLookup
                ReferenceLookup.Errors = Errors
            End Get
        End Property
        Public Overrides ReadOnly Property TableName() As String
            Get
                TableName = "TransferSeries"
            End Get
        End Property
        ''' <summary>
        ''' The series table comes first, then the header table and the header's child tables, in
        ''' the same order the header collection returns them.
        ''' </summary>
        Public Overrides ReadOnly Property TableNames() As String
            Get
                TableNames = "TransferSeries, TransactionHeader, TransactionMaterial, TransactionElement, TransactionIsotope, TransactionConciseNotes, TransactionObligationMaterial, TransactionObligationElement, TransactionObligationIsotope"
            End Get
        End Property

        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New Obj(row))
        End Sub
        ''' <summary>
        ''' Item(Count - 1) is the series that MyBase.AddDefault just appended. It gets the shared
        ''' MaxID as SeriesID, a zero transfer number eight characters wide (the same width the
        ''' TransferNumber setter pads to) and a fixed fiscal year.
        ''' </summary>
        Public Overrides Sub AddDefault()
            'BaseCollection.AddDefault initializes a new collection object
            'setting the version and validate properties  
            MyBase.AddDefault()
            'set the reference properties to the current 
            'reference object
            With Item(Count - 1)
                .SeriesID = ObvoTix.Base.BaseCollection.MaxID
                .TransferNumber = "00000000"
                .FiscalYear = 1977
            End With
        End Sub
        ''' <summary>
        ''' After the base null-entry handling, a series built with the parameterless constructor is
        ''' appended, so the collection gains one more object.
        ''' </summary>
        Public Overrides Sub AddNullEntry()
            MyBase.AddNullEntry()
            MyBase.Add(New Obj)
        End Sub
        ''' <summary>
        ''' Each series column maps to the property of the same name; these are added after the base
        ''' mappings.
        ''' </summary>
        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                .Add("SeriesID", "SeriesID")
                .Add("ShipperRIS", "ShipperRIS")
                .Add("ReceiverRIS", "ReceiverRIS")
                .Add("TransferNumber", "TransferNumber")
                .Add("FiscalYear", "FiscalYear")
            End With
        End Sub
        ''' <summary>
        ''' Casts whatever GenericLookup returns for the where clause to a series object.
        ''' </summary>
        Protected Function Lookup(ByVal whereClause As String) As Obj
            Lookup = CType(Me.GenericLookup(whereClause), Obj)
        End Function
        ''' <summary>
        ''' The FindData overloads differ only in the criteria they build. Each replaces the
        ''' collection's data with what FindTransaction returns and reports True whether or not rows
        ''' came back; only an exception from the service stops that.
        ''' </summary>
        Public Overloads Function FindData(ByVal RunNumber As Integer, ByVal StartDate As Date) As Boolean
            Dim Criteria As New NS_Interface.TransactionSelectionCriteria(RunNumber, StartDate)
            AssignDataSet(MyBusinessService.FindTransaction(Criteria))
            FindData = True
        End Function
        ''' <summary>
        ''' The full set of search filters goes to the criteria constructor by position, so argument
        ''' order must match that constructor.
        ''' </summary>
        Public Overloads Function FindData(ByVal TableName As String, ByVal DateLastUpdated As Date, ByVal ServerName As String, ByVal DatabaseName As String, ByVal ShipperRis As String, ByVal ReceiverRis As String, ByVal StartDate As Date, ByVal EndDate As Date, ByVal RunNumber As Integer, ByVal GeneratedData As String, ByVal ExcludeClosedTransactionData As String, ByVal MaterialType As String, ByVal GenericMaterialType As String, ByVal TransferNumber As String, ByVal FiscalYear As Integer, ByVal ProcessPeriod As Integer, ByVal UserName As String, ByVal ReturnNoRows As String) As Boolean
            Dim Criteria As NS_Interface.TransactionSelectionCriteria
            Criteria = New NS_Interface.TransactionSelectionCriteria _
                (TableName, DateLastUpdated, ServerName, DatabaseName, ShipperRis, ReceiverRis, StartDate, EndDate, RunNumber, GeneratedData, ExcludeClosedTransactionData, MaterialType, GenericMaterialType, TransferNumber, FiscalYear, ProcessPeriod, UserName, ReturnNoRows)
            AssignDataSet(MyBusinessService.FindTransaction(Criteria))
            FindData = True
        End Function
        ' Added to Allow the backreference number to be searched by 
        Public Overloads Function FindData(ByVal TableName As String, _
              ByVal DateLastUpdated As Date, _
              ByVal ServerName As String, _
              ByVal DatabaseName As String, _
              ByVal ShipperRis As String, _
              ByVal ReceiverRis As String, _
              ByVal StartDate As Date, _
              ByVal EndDate As Date, _
              ByVal RunNumber As Integer, _
              ByVal GeneratedData As String, _
              ByVal ExcludeClosedTransactionData As String, _
              ByVal MaterialType As String, ByVal GenericMaterialType As String, _
              ByVal TransferNumber As String, _
              ByVal FiscalYear As Integer, _
              ByVal ProcessPeriod As Integer, _
              ByVal UserName As String, _
              ByVal ReturnNoRows As String, _
              ByVal BackReference As String) As Boolean
            ' This matches the previous overload except that BackReference is added as the last
            ' criteria argument.
            Dim Criteria As NS_Interface.TransactionSelectionCriteria
            Criteria =
                 New NS_Interface.TransactionSelectionCriteria( _
                 TableName, DateLastUpdated, ServerName, _
                 DatabaseName, ShipperRis, ReceiverRis, _
                 StartDate, EndDate, RunNumber, GeneratedData, ExcludeClosedTransactionData, MaterialType, GenericMaterialType, _
                 TransferNumber, FiscalYear, ProcessPeriod, UserName, ReturnNoRows, BackReference)
            AssignDataSet(MyBusinessService.FindTransaction(Criteria))
            FindData = True
        End Function
        Public Overrides Sub Refresh()
            'Call Refresh and request processing of comments
            'Do not release editing lock
            Refresh(False)
        End Sub
        ''' <summary>
        ''' The WorkDate default literal is midnight of Date.MinValue and RunNumber defaults to 0.
        ''' Both go straight to the DataSet overload together with the collection's own Data.
        ''' </summary>
        Public Overrides Sub Validate(Optional ByVal RunNumber As Integer = 0, Optional ByVal WorkDate As Date = #12:00:00 AM#)
            Validate(Data, RunNumber, WorkDate)
        End Sub
        Public Overrides Sub Validate(ByRef tempData As DataSet, Optional ByVal RunNumber As Integer = 0, Optional ByVal WorkDate As Date = #12:00:00 AM#)
            ' Validation runs only when edits are requested or the validate button drove the call;
            ' otherwise tempData is left alone and no errors are merged. Or does not
            ' short-circuit, so both flags are read.
            If ProcessData.RunEdits Or ProcessData.ValidateButton Then
                If Not tempData Is Nothing Then
                    Try
                        BusinessService.Validate(tempData, RunNumber, WorkDate)
                    Catch e As System.Net.Sockets.SocketException
                        WriteConnectionFailure("Validate")
                    End Try
                    MergeErrors(tempData)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Unlike Validate, this check and the two below run whatever the ProcessData flags are.
        ''' Each needs only a non-null DataSet and follows the same pattern: catch a socket failure,
        ''' then merge errors.
        ''' </summary>
        Public Sub ValidateCompatability(ByRef tempData As DataSet, ByVal ProcessPeriod As Integer, ByVal RunNumber As Integer, ByVal WorkDate As Date, ByVal IsActualClosing As Boolean)
            If Not tempData Is Nothing Then
                Try
                    MyBusinessService.ValidateCompatability(tempData, ProcessPeriod, RunNumber, WorkDate, IsActualClosing)
                Catch e As System.Net.Sockets.SocketException
                    WriteConnectionFailure("ValidateCompatability")
                End Try
                MergeErrors(tempData)
            End If
        End Sub

        Public Sub ValidateBackReference(ByRef tempData As DataSet)
            If Not tempData Is Nothing Then
                Try
                    MyBusinessService.ValidateBackReference(tempData)
                Catch e As System.Net.Sockets.SocketException
                    WriteConnectionFailure("ValidateBackReference")
                End Try
                MergeErrors(tempData)
            End If
        End Sub

        Public Sub ValidateTRED(ByRef tempData As DataSet)
            If Not tempData Is Nothing Then
                Try
                    MyBusinessService.ValidateTRED(tempData, "TRED")
                Catch e As System.Net.Sockets.SocketException
                    WriteConnectionFailure("ValidateTRED")
                End Try
                MergeErrors(tempData)
            End If
        End Sub


    End Class

End Namespace


Namespace Transaction.TransferSeries


    ''' <summary>
    ''' Wraps one transfer series row. mvarHeaders and mvarSAMSHeaders stay Nothing until first read
    ''' and are then reused for the life of the object.
    ''' </summary>
    Public Class Obj
        Inherits NS_Base.NSBase.NSBaseObject

        Private mvarHeaders As Header.Collection
        Private mvarClose As Boolean
        Private mvarSAMSHeaders As NS_Transaction.Transaction.SAMSTransaction741.Collection

        'Constructor calls MyBase.New to initialize the base class
        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        'Parameterless constructor required for CloneObject 
        Public Sub New()
            MyBase.New()
        End Sub


        Public Property SeriesID() As Integer
            Get
                Return Convert.ToInt32(GetValue("SeriesID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("SeriesID", Value)
            End Set
        End Property

        Public Property ShipperRIS() As String
            Get
                Return Convert.ToString(GetValue("ShipperRIS"))
            End Get
            Set(ByVal Value As String)
                ' The value is stored trimmed and upper-cased, so " ab12 " becomes "AB12". The
                ' setter then updates every header through SetProcessRis, which builds
                ' TransactionHeaders if needed, so the object needs a parent collection first. A
                ' Nothing value fails at Trim.
                SetValue("ShipperRIS", Value.Trim.ToUpper)
                Call SetProcessRis()
            End Set
        End Property

        Public Property ReceiverRIS() As String
            Get
                Return Convert.ToString(GetValue("ReceiverRIS"))
            End Get
            Set(ByVal Value As String)
                ' Gets the same normalisation and the same header update as ShipperRIS.
                SetValue("ReceiverRIS", Value.Trim.ToUpper)
                Call SetProcessRis()
            End Set
        End Property

        Public Property TransferNumber() As String
            Get
                Return Convert.ToString(GetValue("TransferNumber"))
            End Get
            Set(ByVal Value As String)
                ' Values shorter than eight characters after trimming are left-padded with zeros,
                ' so "42" becomes "00000042" and "a7" becomes "000000A7". Longer values are only
                ' upper-cased, never cut, so "abc123456" is stored as "ABC123456".
                If Value.Trim.Length < 8 Then
                    SetValue("TransferNumber", Value.Trim.PadLeft(8, "0"c).ToUpper)
                Else
                    SetValue("TransferNumber", Value.Trim.ToUpper)
                End If
            End Set
        End Property

        Public Property FiscalYear() As Integer
            Get
                Return Convert.ToInt32(GetValue("FiscalYear"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("FiscalYear", Value)
            End Set
        End Property

        Public ReadOnly Property TransactionHeaders() As Header.Collection
            Get
                ' The collection is built once. It shares the parent's Errors and ProcessData
                ' objects, takes this series as ParentObject so that its ParentCriteria names this
                ' SeriesID, and receives the whole parent DataSet before any filtering.
                If mvarHeaders Is Nothing Then
                    'Only pass selected columns to collection's AssignDataSet
                    mvarHeaders = New Header.Collection
                    With mvarHeaders
                        .Errors = MyParent.Errors
                        .ProcessData = MyParent.ProcessData
                        'initialize Material's ParentObject to this object
                        .ParentObject = Me
                        'initialize Material's data tables with same structure as Lot's
                        .AssignDataSet(MyParent.Data)
                        'Call AssignDataSet with data for a single object
                        'filter Material data set (fill OrginalVersion and CurentVersion tables)
                        'Do not filter for imported data
                        If Not .ProcessData.ImportedData Then
                            .Filter()
                        End If
                    End With
                End If
                Return mvarHeaders
            End Get
        End Property

        Public ReadOnly Property SAMSHeaders() As NS_Transaction.Transaction.SAMSTransaction741.Collection
            Get
                ' This is built the same way as TransactionHeaders, with the same sharing and the
                ' same ImportedData exception, but as a separate SAMSTransaction741 collection.
                If mvarSAMSHeaders Is Nothing Then
                    'Only pass selected columns to collection's AssignDataSet
                    mvarSAMSHeaders = New NS_Transaction.Transaction.SAMSTransaction741.Collection
                    With mvarSAMSHeaders
                        .Errors = MyParent.Errors
                        .ProcessData = MyParent.ProcessData
                        'initialize Material's ParentObject to this object
                        .ParentObject = Me
                        'initialize Material's data tables with same structure as Lot's
                        .AssignDataSet(MyParent.Data)
                        'Call AssignDataSet with data for a single object
                        'filter Material data set (fill OrginalVersion and CurentVersion tables)
                        'Do not filter for imported data
                        If Not .ProcessData.ImportedData Then
                            .Filter()
                        End If
                    End With
                End If
                Return mvarSAMSHeaders
            End Get
        End Property

        ''' <summary>
        ''' The series is editable only if no header with blank GeneratedData is locked and
        ''' IsSeriesEditable returns True. Example: one generated, locked header plus one
        ''' user-entered, editable header, with a procedure count of 0, gives True. Lock the
        ''' user-entered header and the result is False without querying the database. And does not
        ''' short-circuit, so both header checks are evaluated.
        ''' </summary>
        Public Overrides ReadOnly Property Editable() As Boolean
            Get

                Dim i As Integer

                For i = 0 To TransactionHeaders.Count - 1
                    If TransactionHeaders(i).GeneratedData.Trim = "" And _
                      Not TransactionHeaders(i).Editable Then
                        Editable = False
                        Exit Property
                    End If

                Next

                If IsSeriesEditable(SeriesID) Then
                    Editable = True
                Else
                    Editable = False
                End If

            End Get

        End Property

        ''' <summary>
        ''' Runs the Get_TransactionHistorical procedure through a report request, with SeriesID as
        ''' input and Count as an output parameter. The local Count only supplies the output
        ''' parameter's starting value and is overwritten from the request afterwards. A count of
        ''' zero means editable; any other value means not editable.
        ''' </summary>
        Protected Function IsSeriesEditable(ByVal SeriesID As Integer) As Boolean
            Dim Request As New LSInterface.ReportRequest("Get_TransactionHistorical")
            Dim Count As Integer
            Dim reportBase As New NS_Presentation.Base
            Dim reportData As DataSet

            With Request
                .ProcedureName = "Get_TransactionHistorical"
                .Parameters.Add("SeriesID", SeriesID, ParameterDirection.Input)
                .Parameters.Add("Count", Count, ParameterDirection.Output)
            End With

            reportData = reportBase.GetReport(Request)

            Count = Convert.ToInt32(Request.Parameters("Count").Value)

            If Count = 0 Then
                IsSeriesEditable = True
            Else
                IsSeriesEditable = False
            End If

        End Function

        ''' <summary>
        ''' Casts the base Parent. TransactionHeaders, SAMSHeaders and the RIS lists all go through
        ''' it, so they need the object to sit in a TransferSeries collection.
        ''' </summary>
        Public ReadOnly Property MyParent() As Collection
            Get
                Return CType(Parent, Collection)
            End Get
        End Property


        ''' <summary>
        ''' Both overloads forward to every header in order, and reading TransactionHeaders builds
        ''' it on first use.
        ''' </summary>
        Public Sub SetProcessRis()
            Dim i As Integer
            For i = 0 To TransactionHeaders.Count - 1
                TransactionHeaders(i).SetProcessRis()
            Next
        End Sub
        Public Sub SetProcessRis(ByVal Index As Integer)
            Dim i As Integer
            For i = 0 To TransactionHeaders.Count - 1
                TransactionHeaders(i).SetProcessRis(Index)
            Next
        End Sub
        ''' <summary>
        ''' All three RIS lists read MyParent.ReferenceLookup, so each call goes through a newly
        ''' built lookup.
        ''' </summary>
        Public ReadOnly Property RISList() As RalraLor.RIS.Collection
            'returns the RIS reference collection var
            Get
                RISList = MyParent.ReferenceLookup.RISes
            End Get
        End Property
        Public ReadOnly Property ShipperRISList() As RalraLor.RIS.Collection
            'returns the RIS reference collection var
            Get
                ShipperRISList = MyParent.ReferenceLookup.RISes
            End Get
        End Property
        Public ReadOnly Property ReceiverRISList() As RalraLor.RIS.Collection
            'returns the RIS reference collection var
            Get
                ReceiverRISList = MyParent.ReferenceLookup.RISes
            End Get
        End Property
        ''' <summary>
        ''' Order matters: headers are marked editable while still live, then the whole header
        ''' collection is deleted. Headers flagged Historical keep their current editability.
        ''' </summary>
        Public Overrides Sub Delete()
            MyBase.Delete()

            'Prior to V1.3.1, Transfer Series Close status was stored once for all processors at Transfer Series level
            'In V1.3.1, it is stored separately for each processor

            'For backwards compatiblity, to enable processors to close transfer 
            ' series marked closed prior to V1.3.1
            'When the Transfer Series is deleted, make all transactions in the series editable for processors who
            ' have not already closed the transaciton.
            'Set the transaction transaction closed flag to 0 - False

            For Each Header As Header.Obj In TransactionHeaders
                If Header.Historical = False Then
                    Call Header.SetEditable()
                End If
            Next

            'End of backwards compatibility code

            TransactionHeaders.Delete()
        End Sub
        ''' <summary>
        ''' This reverses Delete, but marks every header non-editable, Historical or not, before the
        ''' header collection is restored.
        ''' </summary>
        Public Overrides Sub UnDelete()
            MyBase.UnDelete()

            'Prior to V1.3.1, Transfer Series Close status was stored once for all processors at Transfer Series level
            'In V1.3.1, it is stored separately for each processor

            'For backwards compatiblity, to enable processors to close transfer 
            ' series marked closed prior to V1.3.1
            'When the Transfer Series is restored, make all transactions in the series non-editable.

            For Each Header As Header.Obj In TransactionHeaders
                Call Header.SetNonEditable()
            Next

            'End of backwards compatibility code

            TransactionHeaders.UnDelete()
        End Sub
    End Class

End Namespace
