Namespace TransferSeries
    ''' <summary>
    ''' Audit rows of transfer series, loaded by FindData from the audit tables. Each series row
    ''' owns its audited headers and their lines, which share this collection's Data.
    ''' </summary>
    Public Class Collection
        Inherits NS_Base.NSBase.NSBaseCollection

        ''' <summary>
        ''' The parameterless constructor leaves the table setup to the base class; FindData then
        ''' fills the collection.
        ''' </summary>
        Public Sub New()
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                ' Add wraps every row in a TransferSeries Obj, so this cast holds for the entries
                ' the collection fills itself.
                Return CType(BaseItem(index), Obj)
            End Get
        End Property

        ''' <summary>
        ''' A new lookup on each read, reporting into this collection's Errors.
        ''' </summary>
        Public ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
            Get
                ' ShipperRISList and ReceiverRISList each read this property, so every call of
                ' either one builds a separate lookup.
                Dim lookup As New RalraLor.ReferenceLookup
                lookup.Errors = Errors
                Return lookup
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "TransferSeries"
            End Get
        End Property

        Public Overrides ReadOnly Property TableNames() As String
            Get
                ' TransferSeries comes first, followed by the header table and its line tables.
                ' TransactionHeaders hands this collection's Data to each series' header
                ' collection.
                Return "TransferSeries, TransactionHeader, TransactionMaterial, TransactionElement, TransactionIsotope, TransactionConciseNotes, TransactionObligationMaterial, TransactionObligationElement, TransactionObligationIsotope"
            End Get
        End Property

        Protected Overrides Sub Add(ByVal row As DataRow)
            ' Collection.Add wraps each row in a TransferSeries Obj through the row constructor.
            MyBase.Add(New Obj(row))
        End Sub

        Protected Overrides Sub InitPropertyMappings()
            ' The base mappings are set up first; each of these names then maps to a column of the
            ' same name.
            MyBase.InitPropertyMappings()
            With PropertyMappings
                For Each name As String In New String() {"SeriesID", "ShipperRIS", "ReceiverRIS", "TransferNumber", "FiscalYear",
                        "AuditID", "ChangedByUserID", "SystemDate", "ModType", "ParentID"}
                    .Add(name, name)
                Next
            End With
        End Sub

        ''' <summary>
        ''' Replaces the collection's data with the audit rows the criteria select (the same
        ''' arguments, in the same order, as the transaction search). Always returns True.
        ''' </summary>
        Public Function FindData(ByVal TableName As String, ByVal DateLastUpdated As Date, ByVal ServerName As String, ByVal DatabaseName As String, ByVal ShipperRis As String, ByVal ReceiverRis As String, ByVal StartDate As Date, ByVal EndDate As Date, ByVal RunNumber As Integer, ByVal GeneratedData As String, ByVal ExcludeClosedTransactionData As String, ByVal MaterialType As String, ByVal GenericMaterialType As String, ByVal TransferNumber As String, ByVal FiscalYear As Integer, ByVal ProcessPeriod As Integer, ByVal UserName As String, ByVal ReturnNoRows As String) As Boolean
            ' The ExcludeClosedTransactionData argument fills the criteria's
            ' ExcludeHistoricalTransactionData.
            Dim Criteria As New NS_Interface.AuditTransactionSelectionCriteria With {
                .TableName = TableName, .DateLastUpdated = DateLastUpdated, .ServerName = ServerName, .DatabaseName = DatabaseName,
                .ShipperRis = ShipperRis, .ReceiverRis = ReceiverRis, .StartDate = StartDate, .EndDate = EndDate, .RunNumber = RunNumber,
                .GeneratedData = GeneratedData, .ExcludeHistoricalTransactionData = ExcludeClosedTransactionData, .MaterialType = MaterialType,
                .GenericMaterialType = GenericMaterialType, .TransferNumber = TransferNumber, .FiscalYear = FiscalYear,
                .ProcessPeriod = ProcessPeriod, .UserName = UserName, .ReturnNoRows = ReturnNoRows}
            ' The data set that FindAuditTransaction returns is assigned as this collection's
            ' data.
            AssignDataSet(MyBusinessService.FindAuditTransaction(Criteria))
            Return True
        End Function

        Public Overrides Sub Refresh()
            ' The parameterless Refresh calls the base overload with False.
            Refresh(False)
        End Sub

    End Class

    ''' <summary>
    ''' Read-only view of one audited transfer series row. Its header collection is built on first
    ''' access from the parent collection's Data and cached.
    ''' </summary>
    Public Class Obj
        Inherits NS_Base.NSBase.NSBaseObject

        ''' <summary>
        ''' This cache is filled on the first read of TransactionHeaders, and nothing in this class
        ''' clears it. Later reads therefore return the same collection.
        ''' </summary>
        Private mvarHeaders As Header.Collection

        ''' <summary>
        ''' Collection.Add uses this constructor for each row the collection loads.
        ''' </summary>
        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        ''' <summary>
        ''' An object made without a row keeps its values in memory rather than in a DataRow.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property SeriesID() As Integer
            Get
                ' Convert.ToInt32 throws InvalidCastException on a DBNull column. The other
                ' Integer properties here behave the same way.
                Return Convert.ToInt32(GetValue("SeriesID"))
            End Get
        End Property

        Public ReadOnly Property ShipperRIS() As String
            Get
                ' Convert.ToString turns a DBNull column into an empty string, so the String
                ' properties never throw on a null column.
                Return Convert.ToString(GetValue("ShipperRIS"))
            End Get
        End Property

        Public ReadOnly Property ReceiverRIS() As String
            Get
                Return Convert.ToString(GetValue("ReceiverRIS"))
            End Get
        End Property

        Public ReadOnly Property TransferNumber() As String
            Get
                Return Convert.ToString(GetValue("TransferNumber"))
            End Get
        End Property

        Public ReadOnly Property FiscalYear() As Integer
            Get
                Return Convert.ToInt32(GetValue("FiscalYear"))
            End Get
        End Property

        Public ReadOnly Property AuditID() As Integer
            Get
                Return Convert.ToInt32(GetValue("AuditID"))
            End Get
        End Property

        Public ReadOnly Property ChangedByUserID() As String
            Get
                Return Convert.ToString(GetValue("ChangedByUserID"))
            End Get
        End Property

        Public ReadOnly Property SystemDate() As Date
            Get
                ' CDate throws on a DBNull SystemDate.
                Return CDate(GetValue("SystemDate"))
            End Get
        End Property

        ''' <summary>
        ''' A, U and D become ADD, UPDATE and DELETE; anything else gives "".
        ''' </summary>
        Public ReadOnly Property ModType() As String
            Get
                ' For example, "U" gives "UPDATE", and a code such as "X" falls through to "".
                Select Case GetValue("ModType").ToString
                    Case "A" : Return "ADD"
                    Case "U" : Return "UPDATE"
                    Case "D" : Return "DELETE"
                End Select
                Return ""
            End Get
        End Property

        Public ReadOnly Property ParentID() As Integer
            Get
                Return Convert.ToInt32(GetValue("ParentID"))
            End Get
        End Property

        Public ReadOnly Property TransactionHeaders() As Header.Collection
            Get
                ' The first read builds the header collection. The order of the steps matters:
                ' ParentObject must be set before the data is assigned and filtered, because
                ' ParentCriteria reads the series through it.
                If mvarHeaders Is Nothing Then
                    mvarHeaders = New Header.Collection
                    With mvarHeaders
                        ' Sharing the series collection's Errors and ProcessData puts header
                        ' problems in the same place as series problems.
                        .Errors = MyParent.Errors
                        .ProcessData = MyParent.ProcessData
                        ' With this object as parent, ParentCriteria selects this series' SeriesID
                        ' and AuditID.
                        .ParentObject = Me
                        ' The headers get the parent collection's whole data set, not just the
                        ' rows of this series.
                        .AssignDataSet(MyParent.Data)
                        ' When ProcessData.ImportedData is set, Filter is not called. The
                        ' collection is then left as AssignDataSet leaves it.
                        If Not .ProcessData.ImportedData Then .Filter()
                    End With
                End If
                Return mvarHeaders
            End Get
        End Property

        Public ReadOnly Property MyParent() As Collection
            Get
                ' This is Nothing for an object that is in no collection. TransactionHeaders and
                ' both RIS lists would then throw NullReferenceException.
                Return CType(Parent, Collection)
            End Get
        End Property

        Public ReadOnly Property ShipperRISList() As RalraLor.RIS.Collection
            Get
                ' Both RIS lists return the RISes of a separate lookup that is newly built on each
                ' call.
                Return MyParent.ReferenceLookup.RISes
            End Get
        End Property

        Public ReadOnly Property ReceiverRISList() As RalraLor.RIS.Collection
            Get
                ' This list is the same RIS list as ShipperRISList; nothing narrows it to
                ' receivers.
                Return MyParent.ReferenceLookup.RISes
            End Get
        End Property

    End Class
End Namespace
