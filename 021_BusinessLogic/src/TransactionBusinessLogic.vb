Imports DataLogic
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Server
''' <summary>
''' Follows the same flow, keyed by SeriesID and VersionID, but a new header depends on VersionID
''' alone. Headers also carry the reported and obligated line counts.
''' </summary>
Public Class TransactionBusinessLogic

    Public TransactionProcessTable As DataTable
    Public TransactionProcessDetailTable As DataTable
    ''' <summary>
    ''' Zero means the next ProcessID has not yet been read from the database.
    ''' </summary>
    Private MaxProcessID As Int32
    Private SeriesID As Int32
    Private VersionID As Int32
    Private ProcessID As Int32 = 0
    Private RIS As String
    Private RunNumber As Int32
    Private WorkDate As DateTime
    Private ErrorID As Int32
    Private LineNumber As Int32
    Private SequenceNumber As Int32
    Private ConnectionString As String
    Private CurrentRunNumber As Int32 'The property that will be set
    Private CurrentWorkDate As Date 'The Work Date that will be used for this data to be processed
    ''' <summary>
    ''' Last VersionID seen by NewProcess. It starts at 0.
    ''' </summary>
    Private mvarVersionID As Int32
    Private dl As DataLogic.DataLogic
    Private ProcessAdded As Boolean
    ''' <summary>
    ''' Line counts from the most recent row, written into the next header.
    ''' </summary>
    Private ReportedLines As Int32
    Private ObligatedLines As Int32

    Public Property MyConnectionString() As String

        Get
            Return ConnectionString
        End Get
        Set(ByVal value As String)
            ConnectionString = value
        End Set
    End Property

    Public Property MyRunNumber() As Int32
        Get
            Return CurrentRunNumber
        End Get
        Set(ByVal value As Integer)
            CurrentRunNumber = value
        End Set
    End Property

    Public Property MyWorkdate() As Date
        Get
            Return CurrentWorkDate
        End Get
        Set(ByVal value As Date)
            CurrentWorkDate = value
        End Set
    End Property

    ''' <summary>
    ''' The database is read only while the cache is 0. Later calls add 1 in memory, so a table
    ''' maximum of 41 gives 42 and then 43. After a failed Fill, the error is raised and the next call
    ''' retries.
    ''' </summary>
    Private ReadOnly Property getMaxProcessID()
        Get
            If MaxProcessID = 0 Then
                Dim Results As New DataSet
                Dim cmd As New SqlCommand("Select IsNull(Max(ProcessID), 0) + 1 from TransactionProcess")

                cmd.Connection = New SqlConnection(MyConnectionString)

                Dim da As New SqlDataAdapter(cmd)
                Try
                    da.Fill(Results)
                Catch ex As Exception
                    SqlContext.Pipe.Send(ex.Message)
                    Throw

                Finally
                    da.Dispose()
                End Try
                Dim dt As DataTable
                For Each dt In Results.Tables
                    For Each dr As DataRow In dt.Rows
                        MaxProcessID = CInt(dr(0))

                    Next
                Next
            Else
                MaxProcessID = MaxProcessID + 1
            End If
            Return MaxProcessID
        End Get
    End Property

    Public Sub New()

        ' No connection string is given to dl here. SaveTransactionErrors passes ConnectionString
        ' on each call.
        dl = New DataLogic.DataLogic()

        SetupTransactionProcessTable()
        SetupTransactionProcessDetailTable()

        ProcessAdded = False
    End Sub

    ''' <summary>
    ''' The row must also carry NumberofReportedLines and NumberofObligatedLines. SequenceNumber is
    ''' not read. On error, the message goes to the client and later fields keep the previous row's
    ''' values.
    ''' </summary>
    Private Sub SetTransactionValues(ByVal row As DataRow)
        Try
            ' If the series and version match the previous row, the generated ProcessID stays once
            ' a header has been added. ProcessAdded is never reset in this class.
            If SeriesID = CInt(row("SeriesID")) And VersionID = CInt(row("VersionID")) Then
                If Not ProcessAdded Then
                    ProcessID = CInt(row("ProcessID"))
                End If
            Else
                ProcessID = CInt(row("ProcessID"))
            End If

            SeriesID = CInt(row("SeriesID"))
            VersionID = CInt(row("VersionID"))
            ErrorID = CInt(row("ErrorID"))
            RIS = CStr(row("RIS"))
            RunNumber = CInt(row("RunNumber"))
            WorkDate = CDate(row("WorkDate"))
            LineNumber = CInt(row("LineNumber"))
            ReportedLines = CInt(row("NumberofReportedLines"))
            ObligatedLines = CInt(row("NumberofObligatedLines"))
        Catch ex As Exception

            SqlContext.Pipe.Send("EXCEPTION " & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' ProcessID is a String column, so the Int32 is converted when the row is added. Column order
    ''' is the positional order used by AddTransactionProcessRecord.
    ''' </summary>
    Private Sub SetupTransactionProcessTable()

        TransactionProcessTable = New DataTable("TransactionProcess")
        With TransactionProcessTable
            .Columns.Add("ProcessCode", Type.GetType("System.String"))
            .Columns.Add("NumberOfReportedLines", Type.GetType("System.Int32"))
            .Columns.Add("NumberOfObligatedLines", Type.GetType("System.Int32"))
            .Columns.Add("merrors", Type.GetType("System.String"))
            .Columns.Add("Status", Type.GetType("System.String"))
            .Columns.Add("RunNumber", Type.GetType("System.Int32"))
            .Columns.Add("RIS", Type.GetType("System.String"))
            .Columns.Add("WorkDate", Type.GetType("System.DateTime"))
            .Columns.Add("mmisc", Type.GetType("System.String"))
            .Columns.Add("ProcessID", Type.GetType("System.String"))
            .Columns.Add("VersionID", Type.GetType("System.Int32"))

        End With

    End Sub

    Private Sub SetupTransactionProcessDetailTable()

        TransactionProcessDetailTable = New DataTable("TransactionProcessDetail")
        With TransactionProcessDetailTable
            ' Detail rows put 0 here.
            .Columns.Add("DetailID", Type.GetType("System.Int32"))
            .Columns.Add("ProcessID", Type.GetType("System.Int32"))
            .Columns.Add("ErrorID", Type.GetType("System.Int32"))
            .Columns.Add("LineNumber", Type.GetType("System.Int32"))
            .Columns.Add("ExcludeError", Type.GetType("System.String"))
            .Columns.Add("ExcludeComments", Type.GetType("System.String"))


        End With

    End Sub

    ''' <summary>
    ''' Reading this has a side effect. It returns True only the first time a VersionID differs from
    ''' the last one seen, and then records it. A first VersionID of 0 does not count as new.
    ''' </summary>
    Private ReadOnly Property NewProcess() As Boolean
        Get
            If Not mvarVersionID = VersionID Then
                mvarVersionID = VersionID
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' A header is added only when the run number or work date differs from the current run and the
    ''' version is new. And does not short-circuit, so NewProcess records the version even when run
    ''' and date match.
    ''' </summary>
    Public Sub LogTransactionError(ByVal row As DataRow)

        SetTransactionValues(row)
        'SeriesID, VersionID, ErrorID, RIS, RunNumber, 
        'WorkDate, LineNumber, Fields...


        'insert material balance process header if it doesn't exist
        'insert detail row into material balance process detail
        If (Not MyRunNumber = RunNumber Or Not MyWorkdate.ToShortDateString = WorkDate.ToShortDateString) And NewProcess Then
            ProcessAdded = True
            AddTransactionProcessRecord()
        End If
        AddTransactionProcessDetailRecord()
    End Sub

    ''' <summary>
    ''' The new ProcessID replaces the row's, so later details point to this header. Line counts
    ''' come from the row that triggered the header. There is no sequence number here. A failed
    ''' ProcessID query reaches the caller. If the row cannot be added, the message carries the
    ''' current ProcessID.
    ''' </summary>
    Private Sub AddTransactionProcessRecord()

        ProcessID = CInt(getMaxProcessID)
        Try
            TransactionProcessTable.Rows.Add(New Object() {"C", ReportedLines, ObligatedLines, "", "", CurrentRunNumber, RIS, CurrentWorkDate, "", ProcessID, VersionID})

        Catch ex As Exception
            SqlContext.Pipe.Send(ProcessID.ToString & ", " & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' A header is added only when the run number or work date differs from the current run and the
    ''' version is new. No detail row is written.
    ''' </summary>
    Public Sub ClearTransactionError(ByRef row As DataRow)

        SetTransactionValues(row)

        If (Not MyRunNumber = RunNumber Or Not MyWorkdate.ToShortDateString = WorkDate.ToShortDateString) And NewProcess Then

            AddTransactionProcessRecord()

        End If
        'dont add a detail row since this error has been corrected

    End Sub

    Private Sub AddTransactionProcessDetailRecord()

        TransactionProcessDetailTable.Rows.Add(New Object() {0, ProcessID, ErrorID, LineNumber, "F", ""})

    End Sub

    ''' <summary>
    ''' Headers are saved before details. MyConnectionString must be set first.
    ''' </summary>
    Public Sub SaveTransactionErrors()

        dl.SaveDataTable(TransactionProcessTable, ConnectionString)

        dl.SaveDataTable(TransactionProcessDetailTable, ConnectionString)

    End Sub

End Class
