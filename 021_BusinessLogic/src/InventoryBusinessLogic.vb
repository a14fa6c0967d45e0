Imports DataLogic
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Server
''' <summary>
''' Follows the same flow as MaterialBalanceBusinessLogic, keyed by InventoryPeriodID and
''' MaterialID. Failures while reading a row or adding a header are sent to the client instead of
''' thrown.
''' </summary>
Public Class InventoryBusinessLogic

    Public InventoryProcessTable As DataTable
    Public InventoryProcessDetailTable As DataTable
    ''' <summary>
    ''' Zero means the next ProcessID has not yet been read from the database.
    ''' </summary>
    Private MaxProcessID As Int32
    Private InventoryPeriodID As Int32
    Private MaterialID As Int32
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
    Private mvarMaterialID As Int32
    Private dl As DataLogic.DataLogic
    ''' <summary>
    ''' Set on the first header and never reset in this class. After that, a row with the same
    ''' period and material as the previous row keeps the current ProcessID.
    ''' </summary>
    Private ProcessAdded As Boolean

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
    ''' maximum of 41 gives 42 and then 43. After a failed Fill, the error is rethrown and the next
    ''' call retries.
    ''' </summary>
    Private ReadOnly Property getMaxProcessID()
        Get
            If MaxProcessID = 0 Then
                Dim Results As New DataSet
                Dim cmd As New SqlCommand("Select IsNull(Max(ProcessID), 0) + 1 from InventoryProcess")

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

        ' No connection string is given to dl here. SaveInventoryErrors passes ConnectionString on
        ' each call.
        dl = New DataLogic.DataLogic()

        SetupInventoryProcessTable()
        SetupInventoryProcessDetailTable()

        ProcessAdded = False
    End Sub

    ''' <summary>
    ''' On a missing column or a DBNull value, the message goes to the client. Fields not yet
    ''' assigned keep the previous row's values.
    ''' </summary>
    Private Sub SetInventoryValues(ByVal row As DataRow)
        Try
            ' If the period and material match the previous row, the generated ProcessID stays
            ' once a header has been added. Otherwise the row's ProcessID is used.
            If InventoryPeriodID = CInt(row("InventoryPeriodID")) And MaterialID = CInt(row("MaterialID")) Then
                If Not ProcessAdded Then
                    ProcessID = CInt(row("ProcessID"))
                End If
            Else
                ProcessID = CInt(row("ProcessID"))
            End If

            InventoryPeriodID = CInt(row("InventoryPeriodID"))
            MaterialID = CInt(row("MaterialID"))
            ErrorID = CInt(row("ErrorID"))
            RIS = CStr(row("RIS"))
            RunNumber = CInt(row("RunNumber"))
            WorkDate = CDate(row("WorkDate"))
            SequenceNumber = CInt(row("SequenceNumber"))
            LineNumber = CInt(row("LineNumber"))
        Catch ex As Exception

            SqlContext.Pipe.Send("EXCEPTION " & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Column order is the positional order used by AddInventoryProcessRecord.
    ''' </summary>
    Private Sub SetupInventoryProcessTable()

        InventoryProcessTable = New DataTable("InventoryProcess")
        With InventoryProcessTable
            .Columns.Add("InventoryPeriodID", Type.GetType("System.Int32"))
            .Columns.Add("MaterialID", Type.GetType("System.Int32"))
            .Columns.Add("ProcessID", Type.GetType("System.Int32"))
            .Columns.Add("SubmittedBy", Type.GetType("System.String"))
            .Columns.Add("ReportedByRIS", Type.GetType("System.String"))
            .Columns.Add("Status", Type.GetType("System.String"))
            .Columns.Add("RunNumber", Type.GetType("System.Int32"))
            .Columns.Add("RIS", Type.GetType("System.String"))
            .Columns.Add("WorkDate", Type.GetType("System.DateTime"))
            .Columns.Add("SequenceNumber", Type.GetType("System.Int32"))
            .Columns.Add("ProcessCode", Type.GetType("System.String"))

        End With

    End Sub

    Private Sub SetupInventoryProcessDetailTable()

        InventoryProcessDetailTable = New DataTable("InventoryProcessDetail")
        With InventoryProcessDetailTable
            .Columns.Add("ProcessID", Type.GetType("System.Int32"))
            .Columns.Add("ErrorID", Type.GetType("System.Int32"))
            .Columns.Add("LineNumber", Type.GetType("System.Int32"))
            .Columns.Add("ExcludeError", Type.GetType("System.String"))
            .Columns.Add("ExcludeComments", Type.GetType("System.String"))

        End With

    End Sub

    ''' <summary>
    ''' Reading this has a side effect. It returns True only the first time a MaterialID differs
    ''' from the last one seen, and then records it. A first MaterialID of 0 does not count as new.
    ''' </summary>
    Private ReadOnly Property NewProcess() As Boolean
        Get
            If Not mvarMaterialID = MaterialID Then
                mvarMaterialID = MaterialID
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' A header is added only when the run number or work date differs from the current run and the
    ''' material is new. And does not short-circuit, so NewProcess records the material even when
    ''' run and date match. Every call adds a detail row.
    ''' </summary>
    Public Sub LogInventoryError(ByVal row As DataRow)

        SetInventoryValues(row)

        'insert material product process header if it doesn't exist
        'insert detail row into material product process detail

        If (Not MyRunNumber = RunNumber Or Not MyWorkdate.ToShortDateString = WorkDate.ToShortDateString) And NewProcess Then
            ProcessAdded = True
            AddInventoryProcessRecord()
        End If
        AddInventoryProcessDetailRecord()
    End Sub

    ''' <summary>
    ''' The new ProcessID replaces the row's, so later details point to this header. Run and work
    ''' date come from the current run. The sequence number is the row's plus one, so 3 becomes 4.
    ''' A failed ProcessID query reaches the caller. If the row cannot be added, no header is added,
    ''' and the message carries the current ProcessID.
    ''' </summary>
    Private Sub AddInventoryProcessRecord()
        ProcessID = CInt(getMaxProcessID)
        Try
            InventoryProcessTable.Rows.Add(New Object() {InventoryPeriodID, MaterialID, ProcessID, "", "", "", MyRunNumber, RIS, MyWorkdate, SequenceNumber + 1, "C"})


        Catch ex As Exception
            SqlContext.Pipe.Send(ProcessID.ToString & ", " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same header test as LogInventoryError, but ProcessAdded is left unchanged and no
    ''' detail row is written.
    ''' </summary>
    Public Sub ClearInventoryError(ByRef row As DataRow)

        SetInventoryValues(row)

        If (Not MyRunNumber = RunNumber Or Not MyWorkdate.ToShortDateString = WorkDate.ToShortDateString) And NewProcess Then

            AddInventoryProcessRecord()

        End If
        'dont add a detail row since this error has been corrected

    End Sub

    Private Sub AddInventoryProcessDetailRecord()

        ' ExcludeError starts as "F" with empty comments.
        InventoryProcessDetailTable.Rows.Add(New Object() {ProcessID, ErrorID, LineNumber, "F", ""})

    End Sub

    ''' <summary>
    ''' Headers are saved before details. MyConnectionString must be set first.
    ''' </summary>
    Public Sub SaveInventoryErrors()

        dl.SaveDataTable(InventoryProcessTable, ConnectionString)

        dl.SaveDataTable(InventoryProcessDetailTable, ConnectionString)

    End Sub


End Class
