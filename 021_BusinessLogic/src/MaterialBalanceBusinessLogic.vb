' Collects error records for material balance processing in two in-memory tables: header rows
' (MaterialBalanceProcessTable) and detail rows (MaterialBalanceProcessDetailTable). Callers set
' MyConnectionString, MyRunNumber and MyWorkdate first, then pass each error row to
' LogMaterialBalanceError or ClearMaterialBalanceError, and finally call SaveMaterialBalanceErrors
' to write both tables. Each row is copied into private fields by SetMaterialBalanceValues. A
' header is created only when the row's run or work date differs from the current run and the
' material differs from the previous row's. The header receives a fresh ProcessID from
' getMaxProcessID, which then stays in ProcessID so that later detail rows reference it.
Imports DataLogic
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Server
Public Class MaterialBalanceBusinessLogic

    Public MaterialBalanceProcessTable As DataTable
    Public MaterialBalanceProcessDetailTable As DataTable
    Private MaxProcessID As Int32 = 0
    Private MaterialBalancePeriodID As Int32
    Private MaterialID As Int32
    Private ProcessID As Int32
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
    ''' The database is queried only while the cache is 0. Later calls add 1 in memory. If the table
    ''' maximum is 41, the first call returns 42 and the next returns 43. If Fill fails, the message
    ''' goes to the client and the error is raised again.
    ''' </summary>
    Private ReadOnly Property getMaxProcessID()
        Get
            If MaxProcessID = 0 Then
                Dim Results As New DataSet
                ' When the table is empty, IsNull turns the missing maximum into 0, so the first
                ' id handed out is 1.
                Dim cmd As New SqlCommand("Select IsNull(Max(ProcessID), 0) + 1 from MaterialBalanceProcess")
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
                ' The query returns one row with one column, so this loop sets the cache exactly
                ' once.
                For Each dt In Results.Tables
                    Dim dr As DataRow
                    For Each dr In dt.Rows
                        MaxProcessID = dr(0)
                    Next
                Next
            Else
                MaxProcessID = MaxProcessID + 1
            End If
            Return MaxProcessID
        End Get
    End Property

    Public Sub New()

        dl = New DataLogic.DataLogic()
        dl.ConnectionString = MyConnectionString

        SetupMaterialBalanceProcessTable()
        SetupMaterialBalanceProcessDetailTable()

        ProcessAdded = False
    End Sub

    ''' <summary>
    ''' ProcessID is kept across rows only while the period and material stay the same and a header
    ''' was added. Example: row 1 has period 5, material 7 and ProcessID 10, and a header gets 42.
    ''' Row 2 has period 5, material 7 and ProcessID 10, so ProcessID stays 42. Row 3 has material
    ''' 8, which resets ProcessAdded and takes its ProcessID from the row. On the first call the
    ''' fields are still 0, so a row with period 0 and material 0 counts as unchanged.
    ''' </summary>
    Private Sub SetMaterialBalanceValues(ByVal row As DataRow)

        If MaterialBalancePeriodID = CInt(row("MaterialBalancePeriodID")) And MaterialID = CInt(row("MaterialID")) Then
            If Not ProcessAdded Then
                ProcessID = row("ProcessID")
            End If
        Else
            ProcessAdded = False
            ProcessID = row("ProcessID")
        End If
        ' These assignments convert implicitly from Object. A missing column, DBNull or an
        ' unconvertible value throws, and the exception reaches the caller with the fields only
        ' partly updated.
        MaterialBalancePeriodID = row("MaterialBalancePeriodID")
        MaterialID = row("MaterialID")
        ErrorID = row("ErrorID")
        RIS = row("RIS")
        RunNumber = row("RunNumber")
        WorkDate = row("WorkDate")
        LineNumber = row("LineNumber")
        SequenceNumber = row("SequenceNumber")
    End Sub

    ''' <summary>
    ''' Reading this property has a side effect: it records the current material. It compares only
    ''' against the previous read, so the material sequence 7, 8, 7 reports True three times.
    ''' Because mvarMaterialID starts at 0, the first nonzero material is always new.
    ''' </summary>
    Public ReadOnly Property NewProcess() As Boolean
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
    ''' The column order here must match the object array in AddMaterialBalanceProcessRecord,
    ''' because Rows.Add fills columns by position.
    ''' </summary>
    Private Sub SetupMaterialBalanceProcessTable()

        MaterialBalanceProcessTable = New DataTable("MaterialBalanceProcess")
        With MaterialBalanceProcessTable
            .Columns.Add("MaterialBalancePeriodID", Type.GetType("System.Int32"))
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

    Private Sub SetupMaterialBalanceProcessDetailTable()

        MaterialBalanceProcessDetailTable = New DataTable("MaterialBalanceProcessDetail")
        With MaterialBalanceProcessDetailTable
            .Columns.Add("ProcessID", Type.GetType("System.Int32"))
            .Columns.Add("ErrorID", Type.GetType("System.Int32"))
            .Columns.Add("LineNumber", Type.GetType("System.Int32"))
            .Columns.Add("ExcludeError", Type.GetType("System.String"))
            .Columns.Add("ExcludeComments", Type.GetType("System.String"))

        End With

    End Sub

    ''' <summary>
    ''' VB's And does not short-circuit, so NewProcess is read on every call even when the run and
    ''' date match. This keeps the recorded material in step with every row.
    ''' </summary>
    Public Sub LogMaterialBalanceError(ByVal row As DataRow)

        SetMaterialBalanceValues(row)

        'insert material balance process header if it doesn't exist
        'insert detail row into material balance process detail
        If (Not MyRunNumber = RunNumber Or Not MyWorkdate.ToShortDateString = WorkDate.ToShortDateString) And NewProcess Then
            ' Setting ProcessAdded before the header is built makes the following rows with the
            ' same period and material keep the new ProcessID instead of their own.
            ProcessAdded = True
            AddMaterialBalanceProcessRecord()
        End If
        AddMaterialBalanceProcessDetailRecord(row)
    End Sub

    ''' <summary>
    ''' A header is added only when the run number or work date differs from the current run and the
    ''' material is new.
    ''' </summary>
    Public Sub ClearMaterialBalanceError(ByRef row As DataRow)

        SetMaterialBalanceValues(row)

        'insert material balance process header if it doesn't exist
        'insert detail row into material balance process detail
        If (Not MyRunNumber = RunNumber Or Not MyWorkdate.ToShortDateString = WorkDate.ToShortDateString) And NewProcess Then
            ' ProcessAdded is not set on this path. The next row with the same period and material
            ' therefore takes its ProcessID from the row again.
            AddMaterialBalanceProcessRecord()

        End If
        'dont add a detail row since this error has been corrected

    End Sub

    Private Sub AddMaterialBalanceProcessRecord()

        With MaterialBalanceProcessTable
            ProcessID = getMaxProcessID

            ' The run and work date come from the current run, not the row. The sequence number is
            ' the row's plus one, so 3 becomes 4. ProcessCode is "C".
            .Rows.Add(New Object() {MaterialBalancePeriodID, MaterialID, ProcessID, "", "", "", MyRunNumber, RIS, MyWorkdate, SequenceNumber + 1, "C"})
        End With
    End Sub

    Private Sub AddMaterialBalanceProcessDetailRecord(ByVal row As DataRow)

        ' Sends a trace line to the calling client through the SQL Server CLR pipe before the
        ' detail row is added.
        SqlContext.Pipe.Send("ProcessID = " & ProcessID.ToString & ": ErrorID = " & ErrorID.ToString & ": LineNumber = " & LineNumber.ToString)

        With MaterialBalanceProcessDetailTable
            ' ExcludeError starts as "F" with empty comments. ProcessID is whatever
            ' SetMaterialBalanceValues or a just-added header left in the field.
            .Rows.Add(New Object() {ProcessID, ErrorID, LineNumber, "F", ""})
        End With
    End Sub

    Public Sub SaveMaterialBalanceErrors()

        ' Headers are saved before details, so the ProcessIDs referenced by detail rows already
        ' exist when the details are written.
        dl.SaveDataTable(MaterialBalanceProcessTable, ConnectionString)
        dl.SaveDataTable(MaterialBalanceProcessDetailTable, ConnectionString)

    End Sub

End Class
