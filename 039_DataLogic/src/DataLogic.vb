Imports System.Data.SqlClient

''' <summary>
''' Saves the process tables built by BusinessLogic (021) for the set-based SQL CLR procedures.
''' </summary>
Public Class DataLogic

    Private mvarConnectionString As String

    Public Property ConnectionString() As String
        Get
            Return mvarConnectionString
        End Get
        Set(ByVal value As String)
            mvarConnectionString = value
        End Set
    End Property

    ''' <summary>
    ''' Writes the table's added, changed and deleted rows to the database table of the same name, all
    ''' in one transaction: on any error nothing is written and the exception goes to the caller.
    ''' </summary>
    Public Sub SaveDataTable(ByVal table As DataTable, ByVal connectionString As String)
        Using conn As New SqlConnection(connectionString)
            conn.Open()
            Dim trans As SqlTransaction = conn.BeginTransaction()
            Dim da As New SqlDataAdapter()
            ' The table's own columns; "Where 1 = 2" returns no rows, only the schema SqlCommandBuilder
            ' needs to build the commands for them.
            Dim columns = table.Columns.Cast(Of DataColumn)().Select(Function(c) "[" & c.ColumnName & "]")
            da.SelectCommand = New SqlCommand("Select " & String.Join(", ", columns) & " From " & table.TableName & " Where 1 = 2", conn, trans)
            Dim cb As New SqlCommandBuilder(da)
            ' New rows keep the IDs the callers gave them (ProcessID from Max + 1, which their detail
            ' rows point to), so every column is inserted, also those the database numbers itself.
            da.InsertCommand = New SqlCommand("Insert Into " & table.TableName & " (" & String.Join(", ", columns) & ") Values (" & _
                String.Join(", ", table.Columns.Cast(Of DataColumn)().Select(Function(c) "@p" & c.Ordinal)) & ")", conn, trans)
            For Each column As DataColumn In table.Columns
                da.InsertCommand.Parameters.Add(New SqlParameter() With {.ParameterName = "@p" & column.Ordinal, .SourceColumn = column.ColumnName})
            Next
            Try
                da.Update(table)
                trans.Commit()
            Catch
                trans.Rollback()
                Throw
            End Try
        End Using
    End Sub

End Class
