' Stand-in for the System.Data.SqlClient classes the SQL CLR parts (032, 003) use inside SQL Server:
' SqlConnection, SqlCommand, SqlDataAdapter, SqlCommandBuilder and SqlTransaction. Each hands its work
' to the real SqlClient provider, obtained through DbProviderFactories; the one difference is that
' "context connection=true" opens the host's connection given to SqlContext.Attach (Mono's SqlClient
' refuses that keyword). SqlParameterCollection, SqlParameter and SqlException are the real ones.
Imports System.Data.Common
Imports Microsoft.SqlServer.Server

Namespace Global.System.Data.SqlClient

    ''' <summary>
    ''' Unlike the real SqlConnection, this class doesn't derive from DbConnection and has no
    ''' Dispose, so it can't be used where a DbConnection is expected or in a Using block.
    ''' </summary>
    Public NotInheritable Class SqlConnection
        Friend Shared ReadOnly Factory As DbProviderFactory = DbProviderFactories.GetFactory("System.Data.SqlClient")
        Friend ReadOnly Inner As DbConnection

        Public Sub New(ByVal connectionString As String)
            Dim settings As New DbConnectionStringBuilder() With {.ConnectionString = connectionString}
            Dim context As Object = Nothing
            If settings.TryGetValue("context connection", context) AndAlso CBool(context) Then
                If SqlContext.ContextConnectionString Is Nothing Then
                    Throw New InvalidOperationException("The context connection can only be used by code running inside SQL Server.")
                End If
                connectionString = SqlContext.ContextConnectionString
            End If
            Inner = Factory.CreateConnection()
            Inner.ConnectionString = connectionString
        End Sub

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        ''' <summary>
        ''' Only the overload taking an isolation level is offered; the real class also has
        ''' BeginTransaction() with no arguments.
        ''' </summary>
        Public Function BeginTransaction(ByVal iso As IsolationLevel) As SqlTransaction
            Return New SqlTransaction(Inner.BeginTransaction(iso))
        End Function
    End Class

    Public NotInheritable Class SqlTransaction
        Inherits DbTransaction
        Friend ReadOnly Inner As DbTransaction

        Friend Sub New(ByVal inner As DbTransaction)
            Me.Inner = inner
        End Sub

        ''' <summary>
        ''' The real SqlTransaction.Connection gives the SqlConnection, but here it gives the
        ''' provider's inner connection, not this file's wrapper.
        ''' </summary>
        Protected Overrides ReadOnly Property DbConnection() As DbConnection
            Get
                Return Inner.Connection
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel() As IsolationLevel
            Get
                Return Inner.IsolationLevel
            End Get
        End Property

        Public Overrides Sub Commit()
            Inner.Commit()
        End Sub

        Public Overrides Sub Rollback()
            Inner.Rollback()
        End Sub
    End Class

    Public NotInheritable Class SqlCommand
        Inherits DbCommand
        Friend ReadOnly Inner As DbCommand
        Private mConnection As SqlConnection
        Private mTransaction As DbTransaction

        Public Sub New()
            Inner = SqlConnection.Factory.CreateCommand()
        End Sub

        Public Sub New(ByVal cmdText As String)
            Me.New()
            Inner.CommandText = cmdText
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As SqlConnection)
            Me.New(cmdText)
            Me.Connection = connection
        End Sub

        Friend Sub New(ByVal inner As DbCommand, ByVal connection As SqlConnection)
            Me.Inner = inner
            mConnection = connection
        End Sub

        Public Shadows Property Connection() As SqlConnection
            Get
                Return mConnection
            End Get
            Set(ByVal value As SqlConnection)
                mConnection = value
                Inner.Connection = If(value Is Nothing, Nothing, value.Inner)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters() As SqlParameterCollection
            Get
                Return DirectCast(Inner.Parameters, SqlParameterCollection)
            End Get
        End Property

        Public Overrides Property CommandText() As String
            Get
                Return Inner.CommandText
            End Get
            Set(ByVal value As String)
                Inner.CommandText = value
            End Set
        End Property

        Public Overrides Property CommandTimeout() As Integer
            Get
                Return Inner.CommandTimeout
            End Get
            Set(ByVal value As Integer)
                Inner.CommandTimeout = value
            End Set
        End Property

        Public Overrides Property CommandType() As CommandType
            Get
                Return Inner.CommandType
            End Get
            Set(ByVal value As CommandType)
                Inner.CommandType = value
            End Set
        End Property

        Public Overrides Property UpdatedRowSource() As UpdateRowSource
            Get
                Return Inner.UpdatedRowSource
            End Get
            Set(ByVal value As UpdateRowSource)
                Inner.UpdatedRowSource = value
            End Set
        End Property

        Public Overrides Property DesignTimeVisible() As Boolean
            Get
                Return Inner.DesignTimeVisible
            End Get
            Set(ByVal value As Boolean)
                Inner.DesignTimeVisible = value
            End Set
        End Property

        Protected Overrides Property DbConnection() As DbConnection
            Get
                Return Inner.Connection
            End Get
            Set(ByVal value As DbConnection)
                Inner.Connection = value
            End Set
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection() As DbParameterCollection
            Get
                Return Inner.Parameters
            End Get
        End Property

        Protected Overrides Property DbTransaction() As DbTransaction
            Get
                Return mTransaction
            End Get
            Set(ByVal value As DbTransaction)
                mTransaction = value
                Inner.Transaction = If(TypeOf value Is SqlTransaction, DirectCast(value, SqlTransaction).Inner, value)
            End Set
        End Property

        Public Overrides Sub Cancel()
            Inner.Cancel()
        End Sub

        Public Overrides Sub Prepare()
            Inner.Prepare()
        End Sub

        Public Overrides Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Return Inner.ExecuteScalar()
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return Inner.ExecuteReader(behavior)
        End Function

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return Inner.CreateParameter()
        End Function
    End Class

    Public NotInheritable Class SqlDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommand As SqlCommand)
            Me.SelectCommand = selectCommand
        End Sub
    End Class

    ''' <summary>Generates the adapter's insert, update and delete commands with the real provider's builder.</summary>
    Public NotInheritable Class SqlCommandBuilder
        Private ReadOnly mSelect As SqlCommand
        Private ReadOnly mBuilder As DbCommandBuilder

        ''' <summary>
        ''' The real builder hooks the adapter it is given, so Update builds any missing insert,
        ''' update or delete command by itself. This one attaches the provider's builder to a
        ''' separate inner adapter, so the given adapter gets commands only when they are fetched
        ''' through the Get methods and assigned.
        ''' </summary>
        Public Sub New(ByVal adapter As SqlDataAdapter)
            mSelect = DirectCast(adapter.SelectCommand, SqlCommand)
            Dim innerAdapter As DbDataAdapter = SqlConnection.Factory.CreateDataAdapter()
            innerAdapter.SelectCommand = mSelect.Inner
            mBuilder = SqlConnection.Factory.CreateCommandBuilder()
            mBuilder.DataAdapter = innerAdapter
        End Sub

        Public Function GetInsertCommand() As SqlCommand
            Return New SqlCommand(mBuilder.GetInsertCommand(), mSelect.Connection)
        End Function

        Public Function GetUpdateCommand() As SqlCommand
            Return New SqlCommand(mBuilder.GetUpdateCommand(), mSelect.Connection)
        End Function

        Public Function GetDeleteCommand() As SqlCommand
            Return New SqlCommand(mBuilder.GetDeleteCommand(), mSelect.Connection)
        End Function
    End Class

End Namespace
