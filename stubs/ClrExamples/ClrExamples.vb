' Does SQL Server's part for the SQL CLR procedures that nothing in the program calls: it hands the
' procedure its context (SqlContext.Attach: the context connection and the pipe, here the console)
' and calls the entry method with its parameters, as SQL Server does for EXEC. Needs the SQL Server
' stand-in (. stubs/start.sh). First it loads sample_data.sql, records that fail each procedure's
' check; afterwards it shows the rows the procedure wrote.
'
'   mono stubs/ClrExamples/bin/Debug/net48/ClrExamples.exe TransactionSetProcesses|MaterialBalanceSetProcesses|InventorySetProcesses [MELBERIA|SAMS]
Imports System.Data.Common
Imports Microsoft.SqlServer.Server

Module ClrExamples

    Private ConnectionString As String
    Private ReadOnly Provider As DbProviderFactory = DbProviderFactories.GetFactory("System.Data.SqlClient")

    Function Main(ByVal args() As String) As Integer
        If args.Length = 0 Then
            Console.WriteLine("Usage: ClrExamples TransactionSetProcesses|MaterialBalanceSetProcesses|InventorySetProcesses [MELBERIA|SAMS]")
            Return 2
        End If
        ConnectionString = "Data Source=127.0.0.1," & If(Environment.GetEnvironmentVariable("SQLSERVER_PORT"), "1433") & _
            ";Initial Catalog=" & If(args.Length > 1, args(1), "MELBERIA") & ";User ID=clr;Password=clr"
        Execute(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample_data.sql")))

        ' What SQL Server does before it runs a CLR procedure.
        SqlContext.Attach(ConnectionString, AddressOf Console.WriteLine)
        Dim workDate As New Date(2026, 1, 6)
        Select Case args(0)
            Case "TransactionSetProcesses"
                Console.WriteLine("Returned " & TransactoinSetBasedProcesses.TransactionSetBasedProcesses.TransactionsSetProcesses(ConnectionString, 2, workDate))
                Show("Select p.ProcessID, p.VersionID, p.ProcessCode, p.RunNumber, p.WorkDate, p.NumberOfReportedLines, d.ErrorID, d.LineNumber From TransactionProcess p Left Join TransactionProcessDetail d On d.ProcessID = p.ProcessID Where p.VersionID = 9001 Order By p.ProcessID")
            Case "MaterialBalanceSetProcesses"
                Console.WriteLine("Returned " & MaterialBalanceSetBasedProcesses.MaterialBalanceSetProcesses.CalculateMaterialBalance(ConnectionString, 2, workDate, "", ""))
                Show("Select p.ProcessID, p.MaterialID, p.ProcessCode, p.RunNumber, p.WorkDate, p.SequenceNumber, d.ErrorID, d.LineNumber From MaterialBalanceProcess p Left Join MaterialBalanceProcessDetail d On d.ProcessID = p.ProcessID Where p.MaterialID = 9001 Order By p.ProcessID")
            Case "InventorySetProcesses"
                InventorySetBasedProcesses.InventorySetProcesses.InventoriesSetProcesses(ConnectionString, 2, workDate, "", "")
                Show("Select p.ProcessID, p.MaterialID, p.ProcessCode, p.RunNumber, p.WorkDate, p.SequenceNumber, d.ErrorID, d.LineNumber From InventoryProcess p Left Join InventoryProcessDetail d On d.ProcessID = p.ProcessID Where p.MaterialID = 9001 Order By p.ProcessID")
            Case Else
                Console.WriteLine("Unknown example " & args(0))
                Return 2
        End Select
        Return 0
    End Function

    Private Sub Execute(ByVal sql As String)
        Using conn As DbConnection = Provider.CreateConnection()
            conn.ConnectionString = ConnectionString
            conn.Open()
            For Each statement As String In sql.Split(";"c)
                If statement.Trim() = "" Then Continue For
                Using cmd As DbCommand = conn.CreateCommand()
                    cmd.CommandText = statement
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Private Sub Show(ByVal sql As String)
        Dim da As DbDataAdapter = Provider.CreateDataAdapter()
        da.SelectCommand = Provider.CreateCommand()
        da.SelectCommand.CommandText = sql
        da.SelectCommand.Connection = Provider.CreateConnection()
        da.SelectCommand.Connection.ConnectionString = ConnectionString
        Dim table As New DataTable()
        da.Fill(table)
        Console.WriteLine(String.Join(" | ", table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
        For Each row As DataRow In table.Rows
            Console.WriteLine(String.Join(" | ", row.ItemArray.Select(Function(v) Convert.ToString(v))))
        Next
    End Sub

End Module
