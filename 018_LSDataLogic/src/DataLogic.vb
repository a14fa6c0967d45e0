' --- Local Usings ---

Imports LSInterface
Imports GalnoNix

' --- System Usings ---

Imports System.Data.Common
Imports System.Collections.Generic
Imports System.Diagnostics.CodeAnalysis
Imports System.Linq

' --- LANMAS Usings ---

Imports LSInterface.ReportRequest

''' <summary>
''' Data access class that reads its connection definition from a UDL file and serves a database
''' that is either SQL Server or Oracle, picking SQL text, procedure names and temp-table names by
''' ServerType. Stored-procedure, report and save calls run inside RepeatableRead transactions on
''' one shared connection. Before the database work they write the caller's user name into
''' UserTable, and they drop that table before committing. Lookup tables are cached in DataCache and
''' returned as copies. Inheriting MarshalByRefObject lets callers in another application domain use
''' an instance by reference rather than by copy.
''' </summary>
Public Class DataLogic
	Inherits MarshalByRefObject
	Implements IDataLogic

#Region "Constants"

	''' <summary>
	''' Splits connection-string segments when ExtractFromConnectionString cuts a value out of the
	''' string.
	''' </summary>
	Private Const CONNECTIONSTRINGDELIMITER As Char = ";"c
	''' <summary>
	''' Each key includes the "=" so the match ends right before the value. With "Data
	''' Source=S;Initial Catalog=D", this key yields "D".
	''' </summary>
	Private Const DBNAMESTRING As String = "Initial Catalog="
	Private Const PROVIDERSTRING As String = "Provider="
	Private Const SERVERNAMESTRING As String = "Data Source="

#End Region

#Region "Declarations"

	''' <summary>
	''' The one connection every method shares. ParseConnectionStringFromUDL creates it,
	''' MyConnection opens it on demand, and RefreshConnection disposes and replaces it.
	''' </summary>
	Private WithEvents mvarConnection As DbConnection
	''' <summary>
	''' Zero means "not loaded yet". The CommandTimeout property then fills it from
	''' GlobalParameters.
	''' </summary>
	Private mvarCommandTimeout As Integer
	''' <summary>
	''' Nothing means "not extracted yet". The value is filled by DatabaseName or
	''' ParseConnectionStringFromUDL, and RefreshConnection resets it to Nothing.
	''' </summary>
	Private mvarDataBaseName As String
	''' <summary>
	''' DataSet that GetTableFromDatabase adds loaded lookup tables to. It is created lazily by
	''' DataCache and discarded by RefreshConnection.
	''' </summary>
	Private mvarDataCache As DataSet
	Private mvarServerName As String
	''' <summary>
	''' Unknown (0) means undetermined. ParseConnectionStringFromUDL normally sets it directly from
	''' the provider it detects.
	''' </summary>
	Private mvarServerType As DataServerTypes
	''' <summary>
	''' Name of the per-session table that holds the current user name. It is resolved lazily
	''' through DetermineUserTable.
	''' </summary>
	Private mvarUserTable As String
	''' <summary>
	''' Provider invariant name, either System.Data.SqlClient or System.Data.OleDb.
	''' CreateDbConnection and the factory lookup both use it.
	''' </summary>
	Private mvarProvider As String
	''' <summary>
	''' Connection string as rebuilt by ParseConnectionStringFromUDL from the UDL line.
	''' CreateDbConnection returns Nothing while this is Nothing.
	''' </summary>
	Private mvarConnectionString As String
	''' <summary>
	''' Provider factory that every command, adapter, parameter and command builder in this class
	''' comes from. Commands from it therefore match the connection's provider.
	''' </summary>
	Private mvarFactory As DbProviderFactory

#End Region

#Region "Constructors"

	''' <summary>
	''' Parsing the UDL file here means construction fails with an exception when the file cannot be
	''' read or no connection can be made. ParseConnectionStringFromUDL also opens the connection
	''' while reading the server and database names.
	''' </summary>
	<SuppressMessage("Microsoft.Performance", "CA1810:InitializeReferenceTypeStaticFieldsInline")>
	Public Sub New()
		ParseConnectionStringFromUDL()
	End Sub

#End Region

#Region "Properties"

	''' <summary>
	''' Normally set by the constructor. When it is Nothing, the whole UDL parse runs again, which
	''' also replaces the connection.
	''' </summary>
	Private ReadOnly Property DBFactory As DbProviderFactory
		Get
			If mvarFactory Is Nothing Then
				ParseConnectionStringFromUDL()
			End If

			Return mvarFactory
		End Get

	End Property
	''' <summary>
	''' The result is cached after the first read. A missing "Initial Catalog=" key gives
	''' String.Empty, which is cached too because only Nothing triggers another lookup.
	''' </summary>
	Public ReadOnly Property DatabaseName As String Implements IDataLogic.DatabaseName
		Get
			If Not Me.mvarDataBaseName Is Nothing Then
				Return mvarDataBaseName
			End If

			Me.mvarDataBaseName = Me.ExtractFromConnectionString(DBNAMESTRING)

			Return Me.mvarDataBaseName
		End Get
	End Property
	''' <summary>
	''' Created on first use so RefreshConnection can drop the cache simply by setting the field to
	''' Nothing.
	''' </summary>
	Private ReadOnly Property DataCache As DataSet
		Get
			If (mvarDataCache Is Nothing) Then
				mvarDataCache = New DataSet
			End If

			Return mvarDataCache
		End Get
	End Property
	''' <summary>
	''' Each access opens the connection if it is not open. Callers that only read ConnectionString
	''' or build a command therefore still get an open connection. A Nothing connection triggers a
	''' fresh UDL parse, which throws if no connection can be created. Subclasses can override this
	''' to supply another connection.
	''' </summary>
	Protected Overridable ReadOnly Property MyConnection As DbConnection
		Get
			'If the connection is nothing, go read from the default UDL file
			If (mvarConnection Is Nothing) Then
				ParseConnectionStringFromUDL()
			End If

			'This is if the connection exists and is not open, OPEN IT!
			If Not mvarConnection.State = ConnectionState.Open Then
				mvarConnection.Open()
			End If

			Return mvarConnection
		End Get
	End Property
	''' <summary>
	''' Cached like DatabaseName. It returns String.Empty when the connection string has no "Data
	''' Source=" segment.
	''' </summary>
	Public ReadOnly Property ServerName As String Implements IDataLogic.ServerName
		Get
			If (Not Me.mvarServerName Is Nothing) Then
				Return mvarServerName
			End If

			Me.mvarServerName = Me.ExtractFromConnectionString(SERVERNAMESTRING)

			Return Me.mvarServerName
		End Get
	End Property

	''' <summary>
	''' Falls back to DetermineServerType, which reads the Provider= segment, only when the field is
	''' Unknown. An Unknown result is not remembered, so the lookup runs again on the next access.
	''' </summary>
	Protected ReadOnly Property ServerType As DataServerTypes
		Get
			If (Me.mvarServerType = DataServerTypes.Unknown) Then
				Me.mvarServerType = Me.DetermineServerType()
			End If

			Return Me.mvarServerType
		End Get
	End Property
	''' <summary>
	''' Loaded once. GetCommandTimeout never returns 0, so after the first read the query is not
	''' repeated. The first read runs a command without a transaction, so it must happen before any
	''' transaction is started on the connection.
	''' </summary>
	Protected ReadOnly Property CommandTimeout As Integer
		Get
			If Me.mvarCommandTimeout = 0 Then
				Me.mvarCommandTimeout = Me.GetCommandTimeout()
			End If

			Return Me.mvarCommandTimeout
		End Get
	End Property

	''' <summary>
	''' Path of the UDL file read by ParseConnectionStringFromUDL. It is overridable so a subclass
	''' can point at another file.
	''' </summary>
	Protected Overridable ReadOnly Property UDLFile As String
		Get
			Return Utility.LANMASUDL
		End Get
	End Property
	''' <summary>
	''' Resolves to "#TrueUser" on SQL Server, "tt_TrueUser" on Oracle and "TrueUser" otherwise.
	''' RefreshConnection resets it.
	''' </summary>
	Protected ReadOnly Property UserTable As String
		Get
			If (Me.mvarUserTable Is Nothing) Then
				Me.mvarUserTable = Me.DetermineUserTable()
			End If

			Return Me.mvarUserTable
		End Get
	End Property

#End Region

#Region "Methods"

	''' <summary>
	''' Returns True when the connection opens and False on any exception, then closes it. The open
	''' can also come from the MyConnection getter itself. After the close, the next MyConnection
	''' access reopens the connection. On SQL Server, "#" tables created in the earlier session do
	''' not survive the close.
	''' </summary>
	Public Function TestConnection() As Boolean Implements IDataLogic.TestConnection
		Try
			If Not Me.MyConnection.State = ConnectionState.Open Then
				Me.MyConnection.Open()
			End If
			Return True

		Catch ex As Exception
			Return False

		Finally
			If (Me.MyConnection.State = ConnectionState.Open) Then
				Me.MyConnection.Close()
			End If
		End Try
	End Function
	''' <summary>
	''' Clears the shared LSInterface cache only. This instance's DataCache DataSet is left as it
	''' is.
	''' </summary>
	Public Sub ClearDataCache() Implements IDataLogic.ClearDataCache
		LSInterface.DataCache.ClearDataCache()
	End Sub

	''' <summary>
	''' The temp table is named after table.TableName. Create and fill share one transaction. A
	''' failed insert is recorded as a RowError on the table's first row rather than thrown, so the
	''' commit still runs. On SQL Server the "#" table outlives the commit for as long as the
	''' session stays open.
	''' </summary>
	Public Overridable Sub SaveDataTableToTemp(ByRef table As DataTable, ByVal userName As String, ByVal tempTableName As String) Implements IDataLogic.SaveDataTableToTemp
		Dim xac As DbTransaction = Me.MyConnection.BeginTransaction(IsolationLevel.RepeatableRead)

		Me.CreateTemporaryTable(table, xac)
		Me.FillTemporaryTable(table, xac)
		xac.Commit()
	End Sub

	''' <summary>
	''' Copies every table of the DataSet into a temp table of the same name and runs the named
	''' procedure against them. When no errors were recorded, each DataSet table is replaced by the
	''' temp table's contents. Everything happens in one transaction. On Oracle no table is created
	''' here, so the "tt_" tables must already exist.
	''' </summary>
	Public Overridable Sub ExecuteExternal(ByRef data As DataSet, ByVal userName As String, ByVal storedProcedureName As String) Implements IDataLogic.ExecuteExternal
		'This function is an override of the RunStoreProcedure because otherwise secondary ids would be 
		'overwritten in the RunStoreProcedure because the DataAdapter.Update would need to AssignIDs()
		Dim xac As DbTransaction
		Dim table As DataTable

		' Reading CommandTimeout here loads it before BeginTransaction. Once a local transaction
		' is pending, a command without that transaction, such as the one in GetCommandTimeout, is
		' rejected by the provider.
		Me.mvarCommandTimeout = Me.CommandTimeout
		xac = Me.MyConnection.BeginTransaction(IsolationLevel.RepeatableRead)

		' Copies the rows of each table into its temp table. A failed insert marks the first row
		' of that DataSet table with a RowError instead of stopping the loop.
		For Each table In data.Tables
			Me.CreateTemporaryTable(table, xac)
			Me.FillTemporaryTable(table, xac)
		Next

		' Writes and drops the user table around the call. An OleDbException from the procedure
		' becomes a RowError on the first row of the first table.
		Me.CallStoredProcedure(data, userName, storedProcedureName, xac)

		' Takes a snapshot of the tables into an array first, because
		' ReplaceDataTableWithTemporaryTable removes and re-adds tables. Enumerating data.Tables
		' directly while that happens would fail.
		Dim tables As DataTable() = data.Tables.Cast(Of DataTable)().ToArray()
		For i As Integer = 0 To tables.Length - 1
			table = tables(i)

			' Any RowError, from filling or from the procedure, keeps every original table as it
			' was. The temp tables are still dropped and the transaction still commits.
			If Not data.HasErrors Then
				Me.ReplaceDataTableWithTemporaryTable(data, table.TableName, xac)
			End If

			Me.DropTemporaryTable(table.TableName, xac)
		Next

		xac.Commit()
	End Sub

	''' <summary>
	''' Searches through the Get_DataSelectItem procedure. The 26 criteria values are sent as
	''' parameters through the AssignParameterValue overloads, so empty strings, zero integers and
	''' EMPTYDATE arrive as DBNull. The user name is written to UserTable in the same transaction
	''' before the fill, and the user table is dropped before the commit.
	''' </summary>
	Public Function FindMatches(ByVal dataSelectCriteria As DataSelectCriteria) As DataSet Implements IDataLogic.FindMatches
		Dim cmd As DbCommand = Me.DBFactory.CreateCommand

		With cmd
			.Connection = Me.MyConnection
			' Read before BeginTransaction further down, so a first-time timeout lookup runs while
			' no transaction is pending.
			.CommandTimeout = Me.CommandTimeout
			.CommandType = CommandType.StoredProcedure

			' On Oracle the procedure is addressed inside a package, with ".GetReport" appended to
			' the name. SQL Server calls it directly.
			If Me.ServerType = DataServerTypes.Oracle Then
				.CommandText = "Get_DataSelectItem.GetReport"
			Else
				.CommandText = "Get_DataSelectItem"
			End If

			' The overload that runs is chosen at compile time by the declared type of each
			' criteria property. That type decides which value counts as empty.
			Me.AssignParameterValue(.Parameters, "RIS", dataSelectCriteria.RIS)
			Me.AssignParameterValue(.Parameters, "ActivityDate", dataSelectCriteria.ActivityDate)
			Me.AssignParameterValue(.Parameters, "OperationName", dataSelectCriteria.OperationName)
			Me.AssignParameterValue(.Parameters, "AcctPeriodID", dataSelectCriteria.AccountPeriodID)
			Me.AssignParameterValue(.Parameters, "ContainerMaterialBoth", dataSelectCriteria.ContainerMaterialBoth)
			Me.AssignParameterValue(.Parameters, "CanSelectItemInCon", dataSelectCriteria.CanSelectItemInContainer)
			Me.AssignParameterValue(.Parameters, "CanSelectItemOnShip", dataSelectCriteria.CanSelectItemOnShipment)
			Me.AssignParameterValue(.Parameters, "BatchName", dataSelectCriteria.BatchName)
			Me.AssignParameterValue(.Parameters, "ItemName", dataSelectCriteria.ItemName)
			Me.AssignParameterValue(.Parameters, "SerialNumber", dataSelectCriteria.SerialNumber)
			Me.AssignParameterValue(.Parameters, "PartNumber", dataSelectCriteria.PartNumber)
			Me.AssignParameterValue(.Parameters, "Suffix", dataSelectCriteria.Suffix)
			Me.AssignParameterValue(.Parameters, "ItemComment", dataSelectCriteria.Comment)
			Me.AssignParameterValue(.Parameters, "TIDName", dataSelectCriteria.TIDName)
			Me.AssignParameterValue(.Parameters, "XacID", dataSelectCriteria.XacID)
			Me.AssignParameterValue(.Parameters, "FullPath", dataSelectCriteria.LocationFullPath)
			Me.AssignParameterValue(.Parameters, "SubMBA", dataSelectCriteria.SubMBA)
			Me.AssignParameterValue(.Parameters, "MBA", dataSelectCriteria.MBA)
			Me.AssignParameterValue(.Parameters, "SMT", dataSelectCriteria.SMT)
			Me.AssignParameterValue(.Parameters, "DMT", dataSelectCriteria.DMT)
			Me.AssignParameterValue(.Parameters, "Project", dataSelectCriteria.Project)
			Me.AssignParameterValue(.Parameters, "IDCID", dataSelectCriteria.IDCID)
			Me.AssignParameterValue(.Parameters, "ContainerTypeID", dataSelectCriteria.ContainerTypeID)
			Me.AssignParameterValue(.Parameters, "LocalOwnerCode", dataSelectCriteria.LocalOwner)
			Me.AssignParameterValue(.Parameters, "SelectableItemsOnly", dataSelectCriteria.SelectableOnly)
			Me.AssignParameterValue(.Parameters, "ResultTableName", dataSelectCriteria.ResultTableName)
		End With

		Dim adapter As DbDataAdapter = Me.DBFactory.CreateDataAdapter
		adapter.SelectCommand = cmd

		Dim results As New DataSet
		Dim xac As DbTransaction = Me.MyConnection.BeginTransaction(IsolationLevel.RepeatableRead)
		' The command must carry the transaction, because the connection has a pending local
		' transaction from this point on.
		cmd.Transaction = xac

		' Written before the fill so the procedure can read the current user name from UserTable
		' in the same session and transaction.
		Me.WriteUserTable(dataSelectCriteria.UserName, xac)

		Try
			adapter.Fill(results)

		Catch ex As Exception
			' The rollback also undoes the creation of the SQL Server user table, so the next
			' WriteUserTable can create it again. The original exception is rethrown unchanged.
			xac.Rollback()
			Throw

		End Try

		Me.DropUserTable(xac)
		xac.Commit()

		Return results
	End Function
	''' <summary>
	''' Lists the database's logins. Oracle returns All_Users with IsNTGroup fixed at 0. SQL Server
	''' returns SysUsers rows that have database access. For each SQL Server row flagged as a
	''' Windows group, the group's login name is looked up and xp_logininfo is called with the
	''' "members" option, and the member list is filled into the same results DataSet.
	''' </summary>
	Public Function GetLogins() As DataSet Implements IDataLogic.GetLogins
		Dim cmd As DbCommand = Me.MyConnection.CreateCommand
		Dim adapter As DbDataAdapter
		Dim results As DataSet = New DataSet

		If Me.ServerType = DataServerTypes.Oracle Then
			With cmd
				.CommandType = CommandType.Text
				.CommandText = "Select UserName As Name, 0 As IsNTGroup From All_Users"
			End With

			adapter = Me.DBFactory.CreateDataAdapter
			adapter.SelectCommand = cmd
			adapter.Fill(results)
		Else
			With cmd
				.CommandType = CommandType.Text
				.CommandText = "Select Name, UID, IsNTGroup From SysUsers Where HasDBAccess = 1"
			End With

			adapter = Me.DBFactory.CreateDataAdapter
			adapter.SelectCommand = cmd
			adapter.Fill(results)

			' Select returns an array taken before the loop starts, so rows added to results by
			' later fills are not visited.
			For Each row As DataRow In results.Tables.Item(0).Select("IsNTGroup <> 0")
				cmd.CommandType = CommandType.Text
				' The same command object is reused for each group, so the two parameters added in
				' the previous iteration must be cleared first.
				cmd.Parameters.Clear()
				' Maps the database user's UID to its server login through the shared SID. The UID
				' comes straight from the SysUsers row being visited.
				cmd.CommandText = "Select l.LoginName From Master..SysLogins l, SysUsers u Where l.SID = u.SID and u.UID = " & row("UID").ToString
				Dim acctName As String = cmd.ExecuteScalar.ToString
				Dim acctNameParameter As DbParameter = Me.DBFactory.CreateParameter
				Dim membersParameter As DbParameter = Me.DBFactory.CreateParameter

				With acctNameParameter
					.ParameterName = "acctname"
					.Value = acctName
				End With

				With membersParameter
					.ParameterName = "option"
					.Value = "members"
				End With

				With cmd
					.CommandType = CommandType.StoredProcedure
					.CommandText = "master..xp_logininfo"
					.Parameters.Add(acctNameParameter)
					.Parameters.Add(membersParameter)
				End With

				adapter = Me.DBFactory.CreateDataAdapter
				adapter.SelectCommand = cmd
				adapter.Fill(results)
			Next
		End If

		Return results
	End Function
	''' <summary>
	''' Runs any procedure named in the request, with the request's parameters. Output values are
	''' copied back into the request after the commit. The run goes through the same write-user,
	''' fill, drop-user and commit steps as FindMatches, and it rolls back and rethrows when the
	''' fill fails.
	''' </summary>
	Public Overridable Function GetReport(ByVal reportRequest As ReportRequest) As DataSet Implements IDataLogic.GetReport
		Dim cmd As DbCommand = Me.MyConnection.CreateCommand
		Dim parameter As DbParameter

		' On Oracle every procedure except Get_NewPassword lives in a package and is called as
		' "<name>.GetReport". The name is changed on the caller's request object itself.
		If Me.ServerType = DataServerTypes.Oracle Then
			With reportRequest
				If (Not .ProcedureName = "Get_NewPassword") Then
					.ProcedureName = .ProcedureName & ".GetReport"
				End If
			End With

		End If

		With cmd
			.CommandTimeout = Me.CommandTimeout
			.CommandType = CommandType.StoredProcedure
			.CommandText = reportRequest.ProcedureName

			Dim lanmasParameter As LSInterface.Parameter.Obj
			For Each lanmasParameter In reportRequest.Parameters
				parameter = Me.DBFactory.CreateParameter

				With .Parameters
					With parameter
						.ParameterName = lanmasParameter.Name
						.Value = lanmasParameter.Value
					End With

					.Add(parameter)

					' The just-added parameter is the last item in the collection. The rest of its
					' settings are made through the collection entry.
					With .Item(.Count - 1)
						.Direction = lanmasParameter.Direction

						' Fixed default sizes for two named parameters: 46 for "Encrypted" and 8
						' for "Password". A non-zero Size on the request parameter overrides them
						' on the next line.
						Select Case lanmasParameter.Name
							Case "Encrypted"
								.Size = 46
							Case "Password"
								.Size = 8
						End Select

						If lanmasParameter.Size <> 0 Then .Size = lanmasParameter.Size

						' TypeName gives the VB name of the value's runtime type. Empty strings,
						' EMPTYDATE and a Byte of 0 are sent as DBNull. A Byte is sent with DbType
						' String. Values of any other type, including Nothing, keep the type the
						' provider infers.
						Select Case TypeName(lanmasParameter.Value)
							Case "Integer"
								.DbType = DbType.Int32
							Case "String"
								.DbType = DbType.String
								If Convert.ToString(lanmasParameter.Value).Length = 0 Then
									.Value = System.DBNull.Value
								End If
							Case "Date"
								.DbType = DbType.Date
								If Convert.ToDateTime(lanmasParameter.Value) = Utility.EMPTYDATE Then
									.Value = System.DBNull.Value
								End If

							Case "Byte"
								.DbType = DbType.String
								If Convert.ToByte(lanmasParameter.Value) = Byte.MinValue Then
									.Value = System.DBNull.Value
								End If
						End Select
					End With
				End With
			Next

		End With

		Dim adapter As DbDataAdapter = Me.DBFactory.CreateDataAdapter
		Dim results As New DataSet
		Dim xac As DbTransaction = Me.MyConnection.BeginTransaction(IsolationLevel.RepeatableRead)

		adapter.SelectCommand = cmd
		cmd.Transaction = xac

		Me.WriteUserTable(reportRequest.UserName, xac)

		Try
			adapter.Fill(results)

		Catch ex As Exception
			xac.Rollback()
			Throw

		End Try

		Me.DropUserTable(xac)
		xac.Commit()

		' Runs after the commit and copies every parameter back, not only outputs. An input that
		' was converted to DBNull above therefore comes back to the caller as DBNull.
		For Each reportParameter As LSInterface.Parameter.Obj In reportRequest.Parameters
			reportParameter.Value = cmd.Parameters.Item(reportParameter.Name).Value
		Next

		Return results
	End Function
	''' <summary>
	''' Looks first in the shared cache, passing this instance's DataSet. On a miss the table is
	''' loaded from the database, which also caches it and writes it to disk. A copy is returned so
	''' changes the caller makes never reach the cached table.
	''' </summary>
	Public Function GetTable(ByVal tableName As String) As DataTable Implements IDataLogic.GetTable
		Dim table As DataTable = LSInterface.DataCache.GetTable(tableName, Me.DataCache, Nothing)

		If table Is Nothing Then
			table = Me.GetTableFromDatabase(tableName)
		End If

		Return table.Copy
	End Function
	''' <summary>
	''' Returns freshly loaded data. After the first GetTable call, the table is removed from this
	''' instance's cache and loaded again from the database, which puts the new version in the cache
	''' and on disk.
	''' </summary>
	Public Function GetTable(ByVal tableName As String, ByVal dataSignature As String) As DataTable Implements IDataLogic.GetTable
		Dim table As DataTable = Me.GetTable(tableName)

		Me.DataCache.Tables.Remove(tableName)
		table = Me.GetTableFromDatabase(tableName)

		Return table.Copy
	End Function

	''' <summary>
	''' Passing True means the check covers every row, including rows with a non-zero
	''' InvalidatingXacID.
	''' </summary>
	Public Function KeyFieldExistsInElement(ByVal fieldName As String, value As String) As Boolean Implements IDataLogic.KeyFieldExistsInElement
		Return KeyFieldExistsInElement(fieldName, value, True)
	End Function
	''' <summary>
	''' Builds an EXISTS query against Element. The query returns one row when a match exists and
	''' none otherwise, and the row count from Fill decides the result. Oracle needs "From Dual" for
	''' a SELECT with no table, so it gets its own text.
	''' </summary>
	Public Function KeyFieldExistsInElement(ByVal fieldName As String, value As String, ByVal checkHistory As Boolean) As Boolean Implements IDataLogic.KeyFieldExistsInElement
		Dim result As DataSet = New DataSet
		Dim commandText As String
		Dim whereText As String

		If Me.ServerType = DataServerTypes.Oracle Then
			commandText = "Select 'Found' From Dual Where Exists (Select '' From Element Where $where$)"
		Else
			commandText = "Select 'Found' Where Exists (Select '' From Element Where $where$)"
		End If

		' ResolveColumnName throws ArgumentException for an unknown column, so only a real column
		' name reaches the SQL. Quotes in the value are doubled, so O'Neil becomes 'O''Neil'.
		whereText = Me.ResolveColumnName("Element", fieldName) & " = '" & Replace(value, "'", "''") & "'"

		' With checkHistory False, only rows whose InvalidatingXacID is 0 count as a match.
		If Not checkHistory Then
			whereText = whereText & " And InvalidatingXacID = 0"
		End If

		commandText = commandText.Replace("$where$", whereText)

		Dim cmd As DbCommand = Me.DBFactory.CreateCommand

		cmd.CommandText = commandText
		cmd.Connection = Me.MyConnection

		Dim adapter As DbDataAdapter = Me.DBFactory.CreateDataAdapter
		adapter.SelectCommand = cmd

		' Fill returns the number of rows loaded, which here is 1 when the EXISTS holds and 0
		' otherwise.
		If adapter.Fill(result) = 0 Then
			Return False
		Else
			Return True
		End If
	End Function
	Public Function KeyFieldExistsInIsotope(ByVal fieldName As String, value As String) As Boolean Implements IDataLogic.KeyFieldExistsInIsotope
		Return KeyFieldExistsInIsotope(fieldName, value, True)
	End Function
	''' <summary>
	''' Same EXISTS query as KeyFieldExistsInElement, run against the Isotope table.
	''' </summary>
	Public Function KeyFieldExistsInIsotope(ByVal fieldName As String, value As String, ByVal checkHistory As Boolean) As Boolean Implements IDataLogic.KeyFieldExistsInIsotope
		Dim result As DataSet = New DataSet
		Dim commandText As String
		Dim whereText As String

		If Me.ServerType = DataServerTypes.Oracle Then
			commandText = "Select 'Found' From Dual Where Exists (Select '' From Isotope Where $where$)"
		Else
			commandText = "Select 'Found' Where Exists (Select '' From Isotope Where $where$)"
		End If

		whereText = Me.ResolveColumnName("Isotope", fieldName) & " = '" & Replace(value, "'", "''") & "'"

		If Not checkHistory Then
			whereText = whereText & " And InvalidatingXacID = 0"
		End If

		commandText = commandText.Replace("$where$", whereText)

		Dim cmd As DbCommand = Me.DBFactory.CreateCommand

		cmd.CommandText = commandText
		cmd.Connection = Me.MyConnection

		Dim adapter As DbDataAdapter = Me.DBFactory.CreateDataAdapter
		adapter.SelectCommand = cmd

		If adapter.Fill(result) = 0 Then
			Return False
		Else
			Return True
		End If
	End Function
	Public Function KeyFieldExistsInItem(ByVal fieldName As String, value As String) As Boolean Implements IDataLogic.KeyFieldExistsInItem
		Return KeyFieldExistsInItem(fieldName, value, True)
	End Function
	''' <summary>
	''' Same EXISTS query as KeyFieldExistsInElement, run against the Item table.
	''' </summary>
	Public Function KeyFieldExistsInItem(ByVal fieldName As String, value As String, ByVal checkHistory As Boolean) As Boolean Implements IDataLogic.KeyFieldExistsInItem
		Dim result As DataSet = New DataSet
		Dim commandText As String
		Dim whereText As String

		If Me.ServerType = DataServerTypes.Oracle Then
			commandText = "Select 'Found' From Dual Where Exists (Select '' From Item Where $where$)"
		Else
			commandText = "Select 'Found' Where Exists (Select '' From Item Where $where$)"
		End If

		whereText = Me.ResolveColumnName("Item", fieldName) & " = '" & Replace(value, "'", "''") & "'"

		If Not checkHistory Then
			whereText = whereText & " And InvalidatingXacID = 0"
		End If

		commandText = commandText.Replace("$where$", whereText)

		Dim cmd As DbCommand = Me.DBFactory.CreateCommand
		cmd.CommandText = commandText
		cmd.Connection = Me.MyConnection

		Dim adapter As DbDataAdapter = Me.DBFactory.CreateDataAdapter
		adapter.SelectCommand = cmd

		If adapter.Fill(result) = 0 Then
			Return False
		Else
			Return True
		End If
	End Function
	Public Function KeyFieldExistsInObjectTree(ByVal fieldName As String, value As String) As Boolean Implements IDataLogic.KeyFieldExistsInObjectTree
		Return KeyFieldExistsInObjectTree(fieldName, value, True)
	End Function
	''' <summary>
	''' Same EXISTS query as KeyFieldExistsInElement, run against the ObjectTree table.
	''' </summary>
	Public Function KeyFieldExistsInObjectTree(ByVal fieldName As String, value As String, ByVal checkHistory As Boolean) As Boolean Implements IDataLogic.KeyFieldExistsInObjectTree
		Dim result As DataSet = New DataSet
		Dim commandText As String
		Dim whereText As String

		If Me.ServerType = DataServerTypes.Oracle Then
			commandText = "Select 'Found' From Dual Where Exists (Select '' From ObjectTree Where $where$)"
		Else
			commandText = "Select 'Found' Where Exists (Select '' From ObjectTree Where $where$)"
		End If

		whereText = Me.ResolveColumnName("ObjectTree", fieldName) & " = '" & Replace(value, "'", "''") & "'"

		If Not checkHistory Then
			whereText = whereText & " And InvalidatingXacID = 0"
		End If

		commandText = commandText.Replace("$where$", whereText)

		Dim cmd As DbCommand = Me.DBFactory.CreateCommand

		cmd.CommandText = commandText
		cmd.Connection = Me.MyConnection

		Dim adapter As DbDataAdapter = Me.DBFactory.CreateDataAdapter
		adapter.SelectCommand = cmd

		If adapter.Fill(result) = 0 Then
			Return False
		Else
			Return True
		End If
	End Function
	Public Function KeyFieldExistsInObligation(ByVal fieldName As String, value As String) As Boolean Implements IDataLogic.KeyFieldExistsInObligation
		Return KeyFieldExistsInObligation(fieldName, value, True)
	End Function
	''' <summary>
	''' Same EXISTS query as KeyFieldExistsInElement, run against the Obligation table.
	''' </summary>
	Public Function KeyFieldExistsInObligation(ByVal fieldName As String, value As String, ByVal checkHistory As Boolean) As Boolean Implements IDataLogic.KeyFieldExistsInObligation
		Dim result As DataSet = New DataSet
		Dim commandText As String
		Dim whereText As String

		If Me.ServerType = DataServerTypes.Oracle Then
			commandText = "Select 'Found' From Dual Where Exists (Select '' From Obligation Where $where$)"
		Else
			commandText = "Select 'Found' Where Exists (Select '' From Obligation Where $where$)"
		End If

		whereText = Me.ResolveColumnName("Obligation", fieldName) & " = '" & Replace(value, "'", "''") & "'"

		If Not checkHistory Then
			whereText = whereText & " And InvalidatingXacID = 0"
		End If

		commandText = commandText.Replace("$where$", whereText)

		Dim cmd As DbCommand = Me.DBFactory.CreateCommand

		cmd.CommandText = commandText
		cmd.Connection = Me.MyConnection

		Dim adapter As DbDataAdapter = Me.DBFactory.CreateDataAdapter
		adapter.SelectCommand = cmd

		If adapter.Fill(result) = 0 Then
			Return False
		Else
			Return True
		End If
	End Function
	Public Function KeyFieldExistsInTID(ByVal fieldName As String, value As String) As Boolean Implements IDataLogic.KeyFieldExistsInTID
		Return KeyFieldExistsInTID(fieldName, value, True)
	End Function
	''' <summary>
	''' Same EXISTS query as KeyFieldExistsInElement, run against the TID table.
	''' </summary>
	Public Function KeyFieldExistsInTID(ByVal fieldName As String, value As String, ByVal checkHistory As Boolean) As Boolean Implements IDataLogic.KeyFieldExistsInTID
		Dim result As DataSet = New DataSet
		Dim commandText As String
		Dim whereText As String

		If Me.ServerType = DataServerTypes.Oracle Then
			commandText = "Select 'Found' From Dual Where Exists (Select '' From TID Where $where$)"
		Else
			commandText = "Select 'Found' Where Exists (Select '' From TID Where $where$)"
		End If

		whereText = Me.ResolveColumnName("TID", fieldName) & " = '" & Replace(value, "'", "''") & "'"

		If Not checkHistory Then
			whereText = whereText & " And InvalidatingXacID = 0"
		End If

		commandText = commandText.Replace("$where$", whereText)

		Dim cmd As DbCommand = Me.DBFactory.CreateCommand
		cmd.CommandText = commandText
		cmd.Connection = Me.MyConnection

		Dim adapter As DbDataAdapter = Me.DBFactory.CreateDataAdapter
		adapter.SelectCommand = cmd

		If adapter.Fill(result) = 0 Then
			Return False
		Else
			Return True
		End If
	End Function
	Public Function KeyFieldExistsInTIDApplied(ByVal fieldName As String, value As String, ByVal objectType As String) As Boolean Implements IDataLogic.KeyFieldExistsInTIDApplied
		Return KeyFieldExistsInTIDApplied(fieldName, value, objectType, True)
	End Function
	''' <summary>
	''' Same EXISTS query as KeyFieldExistsInElement, run against TIDApplied, with an optional
	''' ObjectType filter.
	''' </summary>
	Public Function KeyFieldExistsInTIDApplied(ByVal fieldName As String, value As String, ByVal objectType As String, ByVal checkHistory As Boolean) As Boolean Implements IDataLogic.KeyFieldExistsInTIDApplied
		Dim result As DataSet = New DataSet
		Dim commandText As String
		Dim whereText As String

		If Me.ServerType = DataServerTypes.Oracle Then
			commandText = "Select 'Found' From Dual Where Exists (Select '' From TIDApplied Where $where$)"
		Else
			commandText = "Select 'Found' Where Exists (Select '' From TIDApplied Where $where$)"
		End If

		whereText = Me.ResolveColumnName("TIDApplied", fieldName) & " = '" & Replace(value, "'", "''") & "'"

		If Not checkHistory Then
			whereText = whereText & " And InvalidatingXacID = 0"
		End If

		' An empty objectType skips the ObjectType filter. Its Length is read, so objectType must
		' not be Nothing.
		If objectType.Length > 0 Then
			whereText = whereText & " And ObjectType = '" & Replace(objectType, "'", "''") & "'"
		End If

		commandText = commandText.Replace("$where$", whereText)

		Dim cmd As DbCommand = Me.DBFactory.CreateCommand
		cmd.CommandText = commandText
		cmd.Connection = Me.MyConnection

		Dim adapter As DbDataAdapter = Me.DBFactory.CreateDataAdapter
		adapter.SelectCommand = cmd

		If adapter.Fill(result) = 0 Then
			Return False
		Else
			Return True
		End If
	End Function
	Public Function KeyFieldExistsInWtMeasure(ByVal fieldName As String, value As String) As Boolean Implements IDataLogic.KeyFieldExistsInWtMeasure
		Return KeyFieldExistsInWtMeasure(fieldName, value, True)
	End Function
	''' <summary>
	''' Same EXISTS query as KeyFieldExistsInElement, run against the WtMeasure table.
	''' </summary>
	Public Function KeyFieldExistsInWtMeasure(ByVal fieldName As String, value As String, ByVal checkHistory As Boolean) As Boolean Implements IDataLogic.KeyFieldExistsInWtMeasure
		Dim result As DataSet = New DataSet
		Dim commandText As String
		Dim whereText As String

		If Me.ServerType = DataServerTypes.Oracle Then
			commandText = "Select 'Found' From Dual Where Exists (Select '' From WtMeasure Where $where$)"
		Else
			commandText = "Select 'Found' Where Exists (Select '' From WtMeasure Where $where$)"
		End If

		whereText = Me.ResolveColumnName("WtMeasure", fieldName) & " = '" & Replace(value, "'", "''") & "'"

		If Not checkHistory Then
			whereText = whereText & " And InvalidatingXacID = 0"
		End If

		commandText = commandText.Replace("$where$", whereText)

		Dim cmd As DbCommand = Me.DBFactory.CreateCommand

		cmd.CommandText = commandText
		cmd.Connection = Me.MyConnection

		Dim adapter As DbDataAdapter = Me.DBFactory.CreateDataAdapter
		adapter.SelectCommand = cmd

		If adapter.Fill(result) = 0 Then
			Return False
		Else
			Return True
		End If
	End Function

	''' <summary>
	''' Checks the cached copy of the table rather than the database, using a DataTable.Select
	''' filter. The field name goes in unquoted and the value in quotes with its quotes doubled. The
	''' first call for a table may still load it from the database through GetTable.
	''' </summary>
	Public Function KeyFieldExistsInTable(ByVal tableName As String, ByVal fieldName As String, value As String) As Boolean Implements IDataLogic.KeyFieldExistsInTable
		Dim table As DataTable = Me.GetTable(tableName)
		Dim rows As DataRow() = table.Select(fieldName & " = '" & Replace(value, "'", "''") & "'")

		If rows.Length = 0 Then
			Return False
		Else
			Return True
		End If
	End Function
	Public Function KeyFieldExistsInTable(ByVal tableName As String, ByVal field1Name As String, value1 As String, ByVal field2Name As String, value2 As String) As Boolean Implements IDataLogic.KeyFieldExistsInTable
		Dim table As DataTable = Me.GetTable(tableName)
		' Both conditions must match on the same row. For example, fieldA = 'x' And fieldB = 'y'
		' finds only rows that have both values.
		Dim rows As DataRow() = table.Select(field1Name & " = '" & Replace(value1, "'", "''") & "' And " & field2Name & " = '" & Replace(value2, "'", "''") & "'")
		If rows.Length = 0 Then
			Return False
		Else
			Return True
		End If
	End Function

	''' <summary>
	''' Discards the connection and every cached value derived from it: names, server type, user
	''' table and DataCache. It then lets MyConnection parse the UDL file again and open a new
	''' connection. The command timeout and the factory are kept. The result has the form
	''' "server:database". For example, "Data Source=S;Initial Catalog=D" gives "S:D".
	''' </summary>
	Public Function RefreshConnection() As String Implements IDataLogic.RefreshConnection
		' re-initialize local variables
		If Not Me.mvarConnection Is Nothing Then
			Me.mvarConnection.Dispose()
		End If
		Me.mvarConnection = Nothing
		Me.mvarDataBaseName = Nothing
		Me.mvarDataCache = Nothing
		Me.mvarServerName = Nothing
		Me.mvarServerType = DataServerTypes.Unknown
		Me.mvarUserTable = Nothing

		' re-establish connection
		With Me.MyConnection
			If (Not .State = ConnectionState.Open) Then
				.Open()
			End If
		End With

		Return Me.ServerName & ":" & Me.DatabaseName
	End Function
	''' <summary>
	''' Writes every non-empty table back to the table of the same name, in DataSet order, in one
	''' transaction. Deletes run first, then updates, then inserts after new IDs are assigned. Row
	''' failures do not throw, because ContinueUpdateOnError is set. Instead they leave RowErrors,
	''' which make the result False and roll back everything, as does a DbException. A DataSet that
	''' already has errors returns False before any database work.
	''' </summary>
	Public Overridable Function SaveData(ByVal data As DataSet, ByVal userName As String) As Boolean Implements IDataLogic.SaveData
		Dim result As Boolean = True
		Dim adapter As DbDataAdapter = Nothing
		Dim commandBuilder As DbCommandBuilder
		Dim xac As DbTransaction
		Dim table As DataTable

		If data.HasErrors Then
			Return False
		End If

		xac = Me.MyConnection.BeginTransaction(IsolationLevel.RepeatableRead)
		Me.WriteUserTable(userName.Trim, xac)

		For Each table In data.Tables
			If table.Rows.Count > 0 Then
				adapter = Me.DBFactory.CreateDataAdapter
				Dim command As DbCommand = Me.DBFactory.CreateCommand
				' "Where 1 = 2" returns no rows but gives the command builder the column schema it
				' needs to generate the insert, update and delete statements.
				command.CommandText = "Select * From " & table.TableName & " Where 1 = 2"
				command.Connection = Me.MyConnection
				command.Transaction = xac
				adapter.SelectCommand = command

				' Pass the SelectCommand into the CommandBuilder, 
				' which will generate the Insert, Update, and Delete SQL statements.
				commandBuilder = Me.DBFactory.CreateCommandBuilder
				commandBuilder.DataAdapter = adapter
				With adapter
					.DeleteCommand = commandBuilder.GetDeleteCommand
					.UpdateCommand = commandBuilder.GetUpdateCommand
					.InsertCommand = commandBuilder.GetInsertCommand
					.ContinueUpdateOnError = True
				End With

				' Runs before the Transaction properties are set below, because for SecurityUser
				' it replaces the update and insert commands. The new commands must receive the
				' transaction too.
				Me.ModifyCommands(adapter, table.TableName)

				Try
					With adapter
						' Execute an update or insert 'If you had secondary element ID (ComponentID)that needs to be updated 
						'Here is where you would assign the value'

						.DeleteCommand.Transaction = xac
						' Deleted rows are sent first. They use the builder's delete command,
						' which ModifyCommands never replaces.
						.Update(table.Select(Nothing, Nothing, DataViewRowState.Deleted))

						.UpdateCommand.Transaction = xac

						Dim doItAgain As Boolean
						' Repeats the update pass while it makes progress and rows are still
						' pending. A row that failed only because another row in the same table
						' had not been updated yet gets another try. For example, 5 modified rows
						' where 3 succeed leave 2. Those are retried, and the loop stops once a
						' pass leaves the count unchanged, such as 2 again, or reaches 0.
						Do
							Dim originalCount As Integer = table.Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent).Length
							.Update(table.Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent))
							Dim newCount As Integer = table.Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent).Length
							doItAgain = (newCount > 0 AndAlso originalCount > newCount)
						Loop While doItAgain

						.InsertCommand.Transaction = xac
						' Negative placeholder IDs must be replaced before the insert. References
						' to them in other tables of the DataSet are rewritten at the same time.
						Me.AssignIDs(table, xac, data)
						.Update(table.Select(Nothing, Nothing, DataViewRowState.Added))
					End With

					' A row that failed under ContinueUpdateOnError carries a RowError. Any such
					' error ends the loop, and the whole transaction is rolled back.
					If table.HasErrors Then
						result = False
						Exit For
					End If

				Catch exc As DbException
					result = False
					Exit For
				End Try
			End If
		Next

		' Dropped before the commit or rollback, so the session is free to create the user table
		' again on the next call.
		Me.DropUserTable(xac)

		If result Then
			xac.Commit()
		Else
			xac.Rollback()
		End If

		If Not adapter Is Nothing Then
			adapter.Dispose()
		End If

		Return result
	End Function

	''' <summary>
	''' New rows carry negative IDs. For tables that DetermineIdentityColumn knows, each negative ID
	''' is replaced by the next number above the table's current maximum, read inside the
	''' transaction. Tables it does not know keep their values.
	''' </summary>
	Protected Overridable Sub AssignIDs(ByVal table As DataTable, ByVal xac As DbTransaction, ByVal data As DataSet)
		'This is used for new auto-increment fields which have a temporary negative ID when the record is added (ex. TIDID)
		'This method gets the largest ID in the table and bumps it by one for the first new record
		'secondarily, any record in the temp data cache also needs to have the new id value set where it references itself
		Dim rows As DataRow() = table.Select(Nothing, Nothing, DataViewRowState.Added)

		If rows.Length > 0 Then
			Dim identityColumnName As String = Me.DetermineIdentityColumn(table.TableName)

			If Not identityColumnName Is Nothing Then
				Dim command As DbCommand = Me.DBFactory.CreateCommand
				Dim highestID As Integer

				With command
					' Coalesce makes an empty table report 0, so its first new row gets 1. With a
					' current maximum of 40, rows holding -1 and -2 become 41 and 42.
					.CommandText = "Select Coalesce(Max(" & identityColumnName & "), 0) From " & table.TableName
					.Connection = Me.MyConnection
					.Transaction = xac
				End With

				highestID = CType(command.ExecuteScalar, Integer)

				Dim index As Integer
				For Each row As DataRow In rows
					' Only negative IDs are renumbered. A new row that already has a real ID keeps
					' it and does not advance the counter.
					If CType(row.Item(identityColumnName), Integer) < 0 Then
						index += 1
						' Called before the row's own value changes, so references to the old
						' negative ID can still be matched in the related tables.
						Me.CheckSecondaryIDs(table.TableName, identityColumnName, Convert.ToInt32(row.Item(identityColumnName)), highestID + index, data)
						row(identityColumnName) = highestID + index
					End If
				Next

			End If
		End If
	End Sub
	''' <summary>
	''' Booleans are sent as strings built by Utility.ConvertBooleanToString. Unlike the other
	''' overloads, no value is turned into DBNull.
	''' </summary>
	Protected Overridable Sub AssignParameterValue(ByVal parameters As DbParameterCollection, ByVal parameterName As String, ByVal value As Boolean)
		With parameters
			Dim parameter As DbParameter = Me.DBFactory.CreateParameter

			With parameter
				.ParameterName = parameterName
				.Value = Utility.ConvertBooleanToString(value)
			End With

			.Add(parameter)

			With .Item(.Count - 1)
				.DbType = DbType.String
			End With
		End With
	End Sub
	''' <summary>
	''' Sent as DbType Date, with Utility.EMPTYDATE standing for "no value" and sent as DBNull.
	''' </summary>
	Protected Overridable Sub AssignParameterValue(ByVal parameters As DbParameterCollection, ByVal parameterName As String, ByVal value As Date)
		With parameters
			Dim parameter As DbParameter = Me.DBFactory.CreateParameter

			With parameter
				.ParameterName = parameterName
				.Value = value
			End With

			.Add(parameter)

			With .Item(.Count - 1)
				.DbType = DbType.Date

				If value = Utility.EMPTYDATE Then
					.Value = System.DBNull.Value
				End If
			End With
		End With
	End Sub
	''' <summary>
	''' Zero is sent as DBNull, so this overload cannot pass a real 0 to the database.
	''' </summary>
	Protected Overridable Sub AssignParameterValue(ByVal parameters As DbParameterCollection, ByVal parameterName As String, ByVal value As Integer)
		With parameters
			Dim parameter As DbParameter = Me.DBFactory.CreateParameter

			With parameter
				.ParameterName = parameterName
				.Value = value
			End With

			.Add(parameter)

			With .Item(.Count - 1)
				.DbType = DbType.Int32

				If value = 0 Then
					.Value = System.DBNull.Value
				End If
			End With
		End With
	End Sub
	''' <summary>
	''' An empty string is sent as DBNull. The value's Length is read, so value must not be Nothing.
	''' </summary>
	Protected Overridable Sub AssignParameterValue(ByVal parameters As DbParameterCollection, ByVal parameterName As String, ByVal value As String)
		With parameters
			Dim parameter As DbParameter = Me.DBFactory.CreateParameter

			With parameter
				.ParameterName = parameterName
				.Value = value
			End With

			.Add(parameter)

			With .Item(.Count - 1)
				.DbType = DbType.String

				If (value.Length = 0) Then
					.Value = System.DBNull.Value
				End If

			End With
		End With
	End Sub
	''' <summary>
	''' Rewrites references to a renumbered ID in other Added or Modified rows of the same DataSet.
	''' It handles three cases: IDCID in IDCASC, parent locations in Location, and SecurityGroup
	''' rows for SecurityUser. The related table must be present in the DataSet, and the columns
	''' compared must not hold DBNull, since they go through Convert.ToInt32.
	''' </summary>
	Protected Overridable Sub CheckSecondaryIDs(ByVal primaryTable As String,
																							ByVal columnName As String,
																							ByVal oldValue As Integer,
																							ByVal newValue As Integer,
																							ByVal data As DataSet)
		Select Case primaryTable.ToUpper
			Case "ITEMDESCRCODE"
				If columnName.ToUpper = "IDCID" Then
					For Each row As DataRow In data.Tables.Item("IDCASC").Rows
						If row.RowState = DataRowState.Added OrElse row.RowState = DataRowState.Modified Then
							If Convert.ToInt32(row("IDCID")) = oldValue Then
								row("IDCID") = newValue
							End If
						End If
					Next
				End If

			' Location refers to itself, so a new parent's ID is carried into the ParentLocationID
			' of child rows added in the same save.
			Case "LOCATION"
				If columnName.ToUpper = "LOCATIONID" Then
					For Each row As DataRow In data.Tables.Item("Location").Rows
						If row.RowState = DataRowState.Added OrElse row.RowState = DataRowState.Modified Then
							If Convert.ToInt32(row("ParentLocationID")) = oldValue Then
								row("ParentLocationID") = newValue
							End If
						End If
					Next
				End If

			' Both ID columns of SecurityGroup are compared against the old SecurityUser ID, and
			' each one that matches is updated.
			Case "SECURITYUSER"
				If columnName.ToUpper = "SECURITYUSERID" Then
					For Each row As DataRow In data.Tables.Item("SecurityGroup").Rows
						If row.RowState = DataRowState.Added OrElse row.RowState = DataRowState.Modified Then
							If Convert.ToInt32(row("SecurityGroupID")) = oldValue Then
								row("SecurityGroupID") = newValue
							End If

							If Convert.ToInt32(row("SecurityUserID")) = oldValue Then
								row("SecurityUserID") = newValue
							End If
						End If
					Next
				End If

		End Select
	End Sub
	''' <summary>
	''' Runs the procedure with ExecuteNonQuery inside the caller's transaction, with the user table
	''' written before the call and dropped after it. Only an OleDbException is caught, and its
	''' message becomes the RowError of the first row of the first table, so that table must have a
	''' row. Other exception types propagate to the caller.
	''' </summary>
	Private Sub CallStoredProcedure(ByRef data As DataSet,
																	 ByVal userName As String,
																	 ByVal storedProcedureName As String,
																	 ByVal xac As DbTransaction)
		Dim cmd As DbCommand = Me.MyConnection.CreateCommand

		With cmd
			.CommandTimeout = Me.CommandTimeout
			.CommandType = CommandType.StoredProcedure
			.CommandText = storedProcedureName
			.Transaction = xac
		End With

		Dim adapter As DbDataAdapter = Me.DBFactory.CreateDataAdapter
		adapter.SelectCommand = cmd

		Me.WriteUserTable(userName, xac)

		Try
			cmd.ExecuteNonQuery()

		Catch exc As OleDb.OleDbException
			data.Tables.Item(0).Rows.Item(0).RowError = exc.Message

		End Try

		Me.DropUserTable(xac)
	End Sub
	''' <summary>
	''' Builds an unopened connection from mvarProvider and mvarConnectionString. It returns Nothing
	''' when there is no connection string, or when the factory lookup or the connection-string
	''' assignment fails, in which case the failure's message is shown in a message box first.
	''' </summary>
	<SuppressMessage("Microsoft.Usage", "CA2202")>
	Private Function CreateDbConnection() As DbConnection
		Dim connection As DbConnection = Nothing
		If mvarConnectionString IsNot Nothing Then
			Try
				Dim factory As DbProviderFactory = DbProviderFactories.GetFactory(mvarProvider)
				connection = factory.CreateConnection()
				connection.ConnectionString = mvarConnectionString
			Catch exc As Exception
				If connection IsNot Nothing Then
					connection = Nothing
				End If
				MsgBox(exc.Message)
			End Try
		End If

		Return connection
	End Function
	''' <summary>
	''' Chooses a column type for the SQL Server temp table from the .NET type name. DateTime
	''' becomes DATETIME, Double becomes NUMERIC(19,7), String becomes VARCHAR(255) and Int32
	''' becomes INT. Every other type, such as Boolean or Int64, becomes VARCHAR(511).
	''' </summary>
	Private Function ConvertVBTypeToSQLType(ByVal column As DataColumn) As String
		Select Case column.DataType.Name.ToUpper
			Case "DATETIME"
				Return "DATETIME"

			Case "DOUBLE"
				Return "NUMERIC(19,7)"

			Case "STRING"
				Return "VARCHAR(255)"

			Case "INT32"
				Return "INT"

			Case Else
				Return "VARCHAR(511)"
		End Select
	End Function
	''' <summary>
	''' Builds and runs a CREATE TABLE for a "#" table shaped like the DataTable, on SQL Server
	''' only. For example, columns ID (Int32) and Name (String) of table Item give "Create Table
	''' #Item ([ID] INT, [Name] VARCHAR(255))".
	''' </summary>
	Private Sub CreateTemporaryTable(ByVal table As DataTable, ByVal xac As DbTransaction)
		If Me.ServerType = DataServerTypes.SQLServer Then
			Dim commandText As String = "Create Table #" & table.TableName & " ("

			For Each column As DataColumn In table.Columns
				commandText = commandText & "[" & column.ColumnName & "] " & Me.ConvertVBTypeToSQLType(column) & ", "
			Next

			' Strips the trailing ", " left by the loop. The table therefore needs at least one
			' column, since two characters are always removed.
			commandText = commandText.Substring(0, commandText.Length - 2) & ")"

			Dim command As DbCommand = Me.DBFactory.CreateCommand

			With command
				.CommandText = commandText
				.Connection = Me.MyConnection
				.Transaction = xac
				.ExecuteNonQuery()
			End With
		End If
	End Sub
	''' <summary>
	''' On SQL Server this creates the session-local user table. The name cannot be created twice in
	''' one session, so each create must be matched by DropUserTable before the next one. Other
	''' servers create nothing here and rely on an existing table.
	''' </summary>
	Private Sub CreateUserTable(ByRef xac As DbTransaction)
		If Me.ServerType = DataServerTypes.SQLServer Then
			Dim command As DbCommand = Me.DBFactory.CreateCommand

			command.CommandText = "Create Table " & Me.UserTable & " (UserName VarChar(255))"
			command.Connection = Me.MyConnection

			If Not xac Is Nothing Then
				command.Transaction = xac
			End If

			command.ExecuteNonQuery()
		End If
	End Sub
	''' <summary>
	''' Maps a table name, compared case-insensitively, to the column AssignIDs renumbers. Nothing
	''' means the table gets no ID reassignment.
	''' </summary>
	<SuppressMessage("Microsoft.Design", "CA1055")>
	Protected Overridable Function DetermineIdentityColumn(ByVal tableName As String) As String
		Select Case tableName.ToUpper
			Case "ANSISCRAPCODE"
				Return "ASCID"

			Case "ACCOUNT"
				Return "AccountID"

			Case "ACCTPERIOD"
				Return "AcctPeriodID"

			Case "ASSAYMETHOD"
				Return "AssayMethodID"

			Case "INSTRUMENT"
				Return "InstrumentID"

			Case "ISOTOPETYPE"
				Return "IsotopeTypeID"

			Case "ITEMDESCRCODE"
				Return "IDCID"

			Case "LOCATION"
				Return "LocationID"

			Case "PACKINGMATERIAL"
				Return "PackingID"

			Case "SECURITYOPERATION"
				Return "OperationID"

			Case "SECURITYUSER"
				Return "SecurityUserID"

			Case "TIDTYPE"
				Return "TIDTypeID"

			Case "TIDUSER"
				Return "TIDUserID"

			Case "TIDROLE"
				Return "TIDRoleID"

			Case "TID"
				Return "TIDID"

			Case "UNIT"
				Return "UnitID"

			Case "WTMEASURETYPE"
				Return "WtMeasureTypeID"

			Case Else
				Return Nothing
		End Select
	End Function
	''' <summary>
	''' Reads the Provider= segment. "SQLOLEDB.1" maps to SQLServer, and "MSDAORA.1" or
	''' "OraOLEDB.Oracle.1" map to Oracle. Anything else, including a missing segment, leaves
	''' Nothing, which converts to Unknown (0).
	''' </summary>
	Protected Function DetermineServerType() As DataServerTypes
		Dim determinedType As DataServerTypes = Nothing
		Dim provider As String = Me.ExtractFromConnectionString(PROVIDERSTRING)

		Select Case provider
			Case "SQLOLEDB.1"
				determinedType = DataServerTypes.SQLServer

			Case "MSDAORA.1", "OraOLEDB.Oracle.1"
				determinedType = DataServerTypes.Oracle

			Case Else

		End Select

		Return determinedType
	End Function
	''' <summary>
	''' Gives the temp-table name for the current server. For table Item, that is "#Item" on SQL
	''' Server, "tt_Item" on Oracle, and "Item" otherwise.
	''' </summary>
	Protected Function DetermineTempTableName(ByVal tableName As String) As String
		Select Case Me.ServerType
			Case DataServerTypes.SQLServer
				Return "#" & tableName

			Case DataServerTypes.Oracle
				Return "tt_" & tableName

			Case Else
				Return tableName
		End Select
	End Function
	Private Function DetermineUserTable() As String
		Return Me.DetermineTempTableName("TrueUser")
	End Function
	''' <summary>
	''' Public entry point that wraps the drop in its own transaction and commits it.
	''' </summary>
	Public Overridable Sub DropTemporaryTable(ByVal tableName As String) Implements IDataLogic.DropTemporaryTable
		Dim xac As DbTransaction = Me.MyConnection.BeginTransaction(IsolationLevel.RepeatableRead)

		Me.DropTemporaryTable(tableName, xac)
		xac.Commit()
	End Sub
	''' <summary>
	''' Drops "#&lt;tableName&gt;" on SQL Server only, which matches DetermineTempTableName there.
	''' Errors are not caught, so dropping a table that does not exist throws.
	''' </summary>
	Protected Overridable Sub DropTemporaryTable(ByVal tableName As String, ByVal xac As DbTransaction)
		If Me.ServerType = DataServerTypes.SQLServer Then
			Dim command As DbCommand = Me.DBFactory.CreateCommand
			With command
				.CommandText = "Drop Table #" & tableName
				.Connection = Me.MyConnection
				If Not xac Is Nothing Then
					.Transaction = xac
				End If

				.ExecuteNonQuery()
			End With
		End If
	End Sub
	''' <summary>
	''' Unlike DropTemporaryTable, an OleDbException from the drop is ignored. Exceptions of other
	''' provider types still propagate.
	''' </summary>
	Protected Sub DropUserTable(ByRef xac As DbTransaction)
		If Me.ServerType = DataServerTypes.SQLServer Then
			Dim command As DbCommand = Me.DBFactory.CreateCommand
			With command
				.CommandText = "Drop Table " & Me.UserTable
				.Connection = Me.MyConnection

				If Not xac Is Nothing Then
					.Transaction = xac
				End If

				Try
					command.ExecuteNonQuery()
				Catch exc As OleDb.OleDbException
				End Try
			End With
		End If
	End Sub
	''' <summary>
	''' Returns the trimmed text between the first occurrence of keyField and the next ";", or the
	''' rest of the string when no ";" follows. Matching is case-sensitive, and a missing key gives
	''' String.Empty. The string comes through MyConnection, so the call also opens the connection.
	''' </summary>
	Private Function ExtractFromConnectionString(ByVal keyField As String) As String
		Dim connectionString As String = Me.MyConnection.ConnectionString
		Dim keyFieldPosition As Integer = connectionString.IndexOf(keyField)

		If (keyFieldPosition < 0) Then
			Return String.Empty
		End If

		Dim subString As String = connectionString.Substring(keyFieldPosition + keyField.Length)
		Dim delimiterPosition As Integer = subString.IndexOf(CONNECTIONSTRINGDELIMITER)

		If (delimiterPosition < 0) Then
			Return subString.Trim
		End If

		Return subString.Substring(0, delimiterPosition).Trim
	End Function
	''' <summary>
	''' Inserts a copy of each row into the temp table. Clone gives an empty table with the same
	''' schema, and NewRow plus ItemArray makes every copied row Added, so the adapter inserts them
	''' whatever their original state was. An empty table is skipped. The first failed insert stops
	''' the update, and its message becomes the RowError of the original table's first row. Rows
	''' already inserted stay in the temp table.
	''' </summary>
	Private Sub FillTemporaryTable(ByVal table As DataTable, ByVal xac As DbTransaction)
		Dim adapter As DbDataAdapter
		Dim command As DbCommand
		Dim commandBuilder As DbCommandBuilder
		Dim tempTable As DataTable

		If table.Rows.Count > 0 Then
			adapter = Me.DBFactory.CreateDataAdapter
			command = Me.DBFactory.CreateCommand

			With command
				' The schema-only select gives the command builder the temp table's columns for
				' its generated INSERT.
				.CommandText = "Select * From " & Me.DetermineTempTableName(table.TableName) & " Where 1 = 2"
				.Connection = Me.MyConnection
				.Transaction = xac
			End With

			adapter.SelectCommand = command
			commandBuilder = Me.DBFactory.CreateCommandBuilder
			commandBuilder.DataAdapter = adapter
			tempTable = table.Clone

			For Each row As DataRow In table.Rows
				With tempTable.Rows
					.Add(tempTable.NewRow)
					.Item(.Count - 1).ItemArray = row.ItemArray
				End With
			Next

			Try
				With adapter
					.InsertCommand = commandBuilder.GetInsertCommand
					.ContinueUpdateOnError = False
					.Update(tempTable)
				End With

			Catch exc As DbException
				table.Rows.Item(0).RowError = exc.Message

			End Try
		End If
	End Sub
	''' <summary>
	''' Builds the cache signature "&lt;last update date&gt;?&lt;server&gt;?&lt;database&gt;" from
	''' DBTableLastUpdated, using the upper-cased table name. The signature changes when the table's
	''' recorded update date changes or when the connection points at another server or database.
	''' The date is formatted with the current culture.
	''' </summary>
	Private Function GenerateDataSignature(ByVal tableName As String) As String
		Dim cmd As DbCommand = Me.DBFactory.CreateCommand
		Dim lastUpdateDate As Date

		With cmd
			.CommandText = "Select DateLastUpdated From DBTableLastUpdated Where TableName = '" & tableName.ToUpper & "'"
			.Connection = Me.MyConnection
		End With

		lastUpdateDate = CType(cmd.ExecuteScalar(), Date)

		Return lastUpdateDate.ToString & "?" & Me.ServerName & "?" & Me.DatabaseName
	End Function
	''' <summary>
	''' Reads the 'CommandTimeout' global parameter. A missing row gives Nothing, which CType turns
	''' into 0. Both 0 and that case fall back to Utility.DEFAULTCOMMANDTIMEOUT, so the result is
	''' never 0. The command has no transaction, so it must run before one is started.
	''' </summary>
	Protected Overridable Function GetCommandTimeout() As Integer
		Dim cmd As DbCommand = Me.DBFactory.CreateCommand
		Dim timeout As Integer

		With cmd
			.CommandText = "Select GblParamValue From GlobalParameters Where GblParamKeyField = 'CommandTimeout'"
			.Connection = Me.MyConnection
		End With

		timeout = CType(cmd.ExecuteScalar, Integer)

		If timeout = 0 Then
			timeout = Utility.DEFAULTCOMMANDTIMEOUT
		End If

		Return timeout
	End Function
	''' <summary>
	''' Loads each name in a comma-separated list into its own table with an added TableIndex
	''' column, which is String-typed because no type is given. preFilter and preSort apply to the
	''' first table only. TableIndex holds each row's position after that filter and sort, so kept
	''' rows are numbered 0, 1, 2 even when others were skipped.
	''' </summary>
	Private Function GetDataFromDatabase(ByVal tableName As String, ByVal preFilter As String, ByVal preSort As String) As DataSet
		Dim adapter As DbDataAdapter = Me.DBFactory.CreateDataAdapter
		Dim sourceRows As DataRow()
		Dim table As DataTable
		Dim tableIndex As Integer
		Dim results As New DataSet
		Dim result As DataSet
		Dim parts() As String = tableName.Split(","c)
		Dim cmd As DbCommand = Me.DBFactory.CreateCommand

		For Each name As String In parts
			name = name.Trim
			cmd.CommandText = "Select * From " & name
			cmd.Connection = Me.MyConnection
			adapter.SelectCommand = cmd

			result = New DataSet

			With adapter
				.Fill(result)
				result.Tables.Item(0).TableName = name
				.Dispose()
			End With

			Dim sourceTable As DataTable = result.Tables.Item(0)

			table = sourceTable.Clone()

			' Add a TableIndex-Column to each table. 
			table.Columns.Add("TableIndex")

			' Set the value of the TableIndex column for each row.
			If tableIndex = 0 Then
				sourceRows = sourceTable.Select(preFilter, preSort)
			Else
				sourceRows = sourceTable.Select()
			End If

			For Each row As DataRow In sourceRows
				table.ImportRow(row)

				With table.Rows
					.Item(.Count - 1).Item("TableIndex") = .Count - 1
				End With
			Next

			' Add extended property to each table.
			table.ExtendedProperties.Add(Utility.DATASIGNATURE, Me.GenerateDataSignature(tableName))
			table.AcceptChanges()

			' Add the new DataTable object to the ObjectDataSet.
			results.Tables.Add(table)
			tableIndex = tableIndex + 1
		Next

		Return results
	End Function
	''' <summary>
	''' Loads a whole table and numbers its rows 0, 1, 2 in an Int32 TableIndex column. It then
	''' stamps the data signature, marks all rows unchanged, adds the table to this instance's cache
	''' and writes the cache to disk. A table of the same name must not already be in DataCache, or
	''' the Add fails.
	''' </summary>
	Private Function GetTableFromDatabase(ByVal tableName As String) As DataTable
		Dim adapter As DbDataAdapter = Me.DBFactory.CreateDataAdapter
		Dim table As DataTable
		Dim row As DataRow
		Dim rows As DataRow()
		Dim rowIndex As Integer

		Dim command As DbCommand = Me.DBFactory.CreateCommand
		Dim result As New DataSet

		command.CommandText = "Select * From " & tableName
		command.Connection = Me.MyConnection
		adapter.SelectCommand = command

		With adapter
			.Fill(result)
			.Dispose()
		End With

		result.Tables.Item(0).TableName = tableName

		table = result.Tables.Item(tableName)
		' A DataTable can belong to only one DataSet, so it is detached from the temporary result
		' before being added to DataCache.
		result.Tables.Remove(table)

		With table
			.Columns.Add("TableIndex", Type.GetType("System.Int32"))
			rows = table.Select()
			rowIndex = 0

			For Each row In rows
				row.Item("TableIndex") = rowIndex
				rowIndex += 1
			Next

			.ExtendedProperties.Add(Utility.DATASIGNATURE, Me.GenerateDataSignature(tableName))
			' Accepting changes clears the Modified state that setting TableIndex left on every
			' row, so the cached table starts clean.
			.AcceptChanges()
		End With

		Me.DataCache.Tables.Add(table)

		LSInterface.DataCache.WriteTableToDisk(tableName, Me.DataCache)

		Return table
	End Function
	<SuppressMessage("Microsoft.Design", "CA1061")>
	Private Sub ModifyCommands(ByRef adapter As DbDataAdapter, ByVal tablename As String)
		Select Case tablename.ToUpper
			Case "SECURITYUSER"
				If Me.ServerType = DataServerTypes.SQLServer Then
					Dim updateCommand As DbCommand = Me.DBFactory.CreateCommand
					updateCommand.CommandText = "Update SecurityUser " &
																			"Set " &
																			"  SecurityUserID = @NewSecurityUserID, " &
																			"     SecurityUserType = @SecurityUserType, " &
																			"     SecurityUserName = @SecurityUserName, " &
																			"     SecurityUserDescr = @SecurityUserDescr, " &
																			"     AllowFrozenAccount = @AllowFrozenAccount, " &
																			"     AllowFrozenLocation = @AllowFrozenLocation, " &
																			"     AllowLockedAcctPeriod = @AllowLockedAcctPeriod, " &
																			"     VerificationPassword = pwdencrypt(@PasswordText), " &
																			"     StartDate = @StartDate, " &
																			"     EndDate = @EndDate, " &
																			"     Active = @Active " &
																			"Where SecurityUserID = @SecurityUserID"

					updateCommand.Connection = Me.MyConnection

					adapter.UpdateCommand = updateCommand

					Dim parameters As DbParameterCollection = adapter.UpdateCommand.Parameters

					With parameters

						Dim parameter As DbParameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@NewSecurityUserID"
							.SourceColumn = "SecurityUserID"
							.DbType = DbType.Int32
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@SecurityUserType"
							.SourceColumn = "SecurityUserType"
							.DbType = DbType.String
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@SecurityUserName"
							.SourceColumn = "SecurityUserName"
							.DbType = DbType.String
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@SecurityUserDescr"
							.SourceColumn = "SecurityUserDescr"
							.DbType = DbType.String
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@AllowFrozenAccount"
							.SourceColumn = "AllowFrozenAccount"
							.DbType = DbType.String
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@AllowFrozenLocation"
							.SourceColumn = "AllowFrozenLocation"
							.DbType = DbType.String
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@AllowLockedAcctPeriod"
							.SourceColumn = "AllowLockedAcctPeriod"
							.DbType = DbType.String
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@PasswordText"
							.SourceColumn = "PasswordText"
							.DbType = DbType.String
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@StartDate"
							.SourceColumn = "StartDate"
							.DbType = DbType.Date
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@EndDate"
							.SourceColumn = "EndDate"
							.DbType = DbType.Date
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@Active"
							.SourceColumn = "Active"
							.DbType = DbType.String
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@SecurityUserID"
							.SourceColumn = "SecurityUserID"
							.DbType = DbType.Int32
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

					End With

					Dim insertCommand As DbCommand = Me.DBFactory.CreateCommand
					insertCommand.CommandText = "Insert SecurityUser(" &
																				"  SecurityUserID," &
																				"  SecurityUserType," &
																				"  SecurityUserName," &
																				"  SecurityUserDescr," &
																				"  AllowFrozenAccount," &
																				"  AllowFrozenLocation," &
																				"  AllowLockedAcctPeriod," &
																				"  VerificationPassword," &
																				"  StartDate," &
																				"  EndDate," &
																				"  Active)" &
																				" Values(@SecurityUserID, @SecurityUserType, @SecurityUserName, @SecurityUserDescr, @AllowFrozenAccount, @AllowFrozenLocation, @AllowLockedAcctPeriod, pwdencrypt(@PasswordText), @StartDate, @EndDate, @Active)"
					insertCommand.Connection = Me.MyConnection
					adapter.InsertCommand = insertCommand
					Dim parameters2 As DbParameterCollection = adapter.InsertCommand.Parameters

					With parameters2

						Dim parameter As DbParameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@SecurityUserID"
							.SourceColumn = "SecurityUserID"
							.DbType = DbType.Int32
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@SecurityUserType"
							.SourceColumn = "SecurityUserType"
							.DbType = DbType.String
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@SecurityUserName"
							.SourceColumn = "SecurityUserName"
							.DbType = DbType.String
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@SecurityUserDescr"
							.SourceColumn = "SecurityUserDescr"
							.DbType = DbType.String
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@AllowFrozenAccount"
							.SourceColumn = "AllowFrozenAccount"
							.DbType = DbType.String
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@AllowFrozenLocation"
							.SourceColumn = "AllowFrozenLocation"
							.DbType = DbType.String
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@AllowLockedAcctPeriod"
							.SourceColumn = "AllowLockedAcctPeriod"
							.DbType = DbType.String
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@PasswordText"
							.SourceColumn = "PasswordText"
							.DbType = DbType.String
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@StartDate"
							.SourceColumn = "StartDate"
							.DbType = DbType.Date
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@EndDate"
							.SourceColumn = "EndDate"
							.DbType = DbType.Date
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

						parameter = Me.DBFactory.CreateParameter

						With parameter
							.ParameterName = "@Active"
							.SourceColumn = "Active"
							.DbType = DbType.String
							.SourceVersion = DataRowVersion.Current
						End With

						.Add(parameter)

					End With

				End If

		End Select
	End Sub
	''' <summary>
	''' Takes the connection string from the third line of the UDL file, skipping the two header
	''' lines of the file layout. It then picks the provider, server type and final connection
	''' string from the provider the line names. Text with no recognised provider is treated as SQL
	''' Server with integrated security. Finally it creates the connection and reads the server and
	''' database names. That read opens the connection, so a database that cannot be reached makes
	''' this call throw.
	''' </summary>
	Protected Sub ParseConnectionStringFromUDL()
		Dim MyStreamRead As New IO.StreamReader(Me.UDLFile)
		Dim LineText As String = ""

		For Count As Byte = 0 To 1
			LineText = MyStreamRead.ReadLine
		Next

		LineText = MyStreamRead.ReadLine
		MyStreamRead.Close()

		If (LineText.IndexOf("Microsoft.Jet.OLEDB.4.0") > -1) Then
		End If

		If (LineText.IndexOf("SQLReplication.OLEDB.1") > -1) Then
		End If

		If (LineText.IndexOf("SQLNCLI.1") > -1) Then
			mvarServerType = DataLogic.DataServerTypes.SQLServer
			Dim index As Integer = LineText.IndexOf("Provider=SQLNCLI.1;")
			If Not index = -1 Then
				' 19 is the length of "Provider=SQLNCLI.1;", so SqlClient receives the string
				' without the OLE DB provider segment. For example, "Provider=SQLNCLI.1;Data
				' Source=S" becomes "Data Source=S".
				LineText = LineText.Substring(index + 19)
			End If

			mvarConnectionString = LineText
			mvarProvider = "System.Data.SqlClient"
			mvarConnection = CreateDbConnection()
		End If

		If (LineText.IndexOf("SQLOLEDB.1") > -1) Then
			mvarServerType = DataLogic.DataServerTypes.SQLServer
			Dim index As Integer = LineText.IndexOf("Provider=SQLOLEDB.1;")
			If Not index = -1 Then
				LineText = LineText.Substring(index + 19)
			End If

			mvarConnectionString = LineText
			mvarProvider = "System.Data.SqlClient"
			mvarConnection = CreateDbConnection()
		End If

		If (LineText.IndexOf("MSDAORA.1") > -1) Then
			mvarServerType = DataLogic.DataServerTypes.Oracle
			' Oracle stays on OleDb, which needs the Provider segment, so the string is kept whole
			' and the two OLE DB options are appended.
			LineText = LineText & ";OLEDB.NET=true;PLSQLRSet=true"
			mvarConnectionString = LineText
			mvarProvider = "System.Data.OleDb"
			mvarConnection = CreateDbConnection()
		End If

		If (LineText.IndexOf("OraOLEDB.Oracle.1") > -1) Then
			mvarServerType = DataLogic.DataServerTypes.Oracle
			LineText = LineText & ";OLEDB.NET=true;PLSQLRSet=true"
			mvarConnectionString = LineText

			mvarProvider = "System.Data.OleDb"
		End If

		' No known provider was found. Everything up to and including "Integrated Security=SSPI;"
		' is cut off and that marker is put back in front. For example, "Provider=X;Integrated
		' Security=SSPI;Data Source=S" becomes "Integrated Security=SSPI;Data Source=S". Without
		' the marker, the whole line is kept with the marker prefixed.
		If mvarProvider Is Nothing Then
			'Try assuming it is SQL Server with Integrated Security
			mvarServerType = DataLogic.DataServerTypes.SQLServer
			Dim Val As String = "Integrated Security=SSPI;"
			Dim n As Integer = LineText.IndexOf(Val)
			If n = -1 Then
			Else
				LineText = LineText.Substring(n + Len(Val))
			End If

			LineText = "Integrated Security=SSPI;" & LineText
			mvarConnectionString = LineText
			mvarProvider = "System.Data.SqlClient"
			mvarConnection = CreateDbConnection()
		End If

		' The factory and the connection in use are built here from the final provider and string,
		' replacing any connection created above.
		mvarFactory = DbProviderFactories.GetFactory(mvarProvider)
		mvarConnection = CreateDbConnection()

		If Not mvarConnection Is Nothing Then
			' mvarConnection is already set at this point, so the MyConnection call inside
			' ExtractFromConnectionString opens it instead of starting a new parse.
			mvarServerName = ExtractFromConnectionString(SERVERNAMESTRING)
			mvarDataBaseName = ExtractFromConnectionString(DBNAMESTRING)
		Else
			Throw New Exception("Unable to connect to database")
		End If
	End Sub
	''' <summary>
	''' Replaces a DataSet table with the current contents of its temp table under the same name,
	''' read inside the caller's transaction. The new table takes its schema from the database and
	''' its filled rows start unchanged.
	''' </summary>
	Private Sub ReplaceDataTableWithTemporaryTable(ByRef data As DataSet,
																								ByVal tableName As String,
																								ByVal xac As DbTransaction)
		' get rid of original in dataset
		data.Tables.Remove(data.Tables.Item(tableName))

		Dim cmd As DbCommand = Me.DBFactory.CreateCommand
		Dim adapter As DbDataAdapter = Me.DBFactory.CreateDataAdapter

		cmd.CommandText = "Select * From " & Me.DetermineTempTableName(tableName)
		cmd.Connection = Me.MyConnection
		cmd.Transaction = xac
		adapter.SelectCommand = cmd

		With adapter
			.Fill(data, tableName)
			.Dispose()
		End With
	End Sub
	''' <summary>
	''' Checks fieldName against the table's real columns with a schema-only query. The match
	''' ignores case, and the result uses the database's spelling, so "itemname" becomes "ItemName".
	''' A Nothing or unknown name throws ArgumentException before any query uses it.
	''' </summary>
	Private Function ResolveColumnName(ByVal tableName As String, ByVal fieldName As String) As String
		Dim cmd As DbCommand = Me.DBFactory.CreateCommand
		cmd.CommandText = "Select * From " & tableName & " Where 1 = 2"
		cmd.Connection = Me.MyConnection

		Dim adapter As DbDataAdapter = Me.DBFactory.CreateDataAdapter
		adapter.SelectCommand = cmd

		Dim schema As New DataTable
		adapter.Fill(schema)
		adapter.Dispose()

		If fieldName Is Nothing OrElse Not schema.Columns.Contains(fieldName) Then
			Throw New ArgumentException("Unknown column: " & fieldName, "fieldName")
		End If

		Return schema.Columns.Item(fieldName).ColumnName
	End Function
	''' <summary>
	''' Creates the user table on SQL Server and inserts the name with its quotes doubled. Callers
	''' pair it with DropUserTable on the same connection. Other sessions cannot see a "#" table,
	''' and a second create in the same session fails.
	''' </summary>
	Protected Sub WriteUserTable(ByVal userName As String, ByRef xac As DbTransaction)
		Me.CreateUserTable(xac)

		Dim command As DbCommand = Me.DBFactory.CreateCommand

		With command
			.CommandText = "Insert Into " & Me.UserTable & " Values ('" & Replace(userName, "'", "''") & "')"
			.Connection = Me.MyConnection

			If (Not xac Is Nothing) Then
				.Transaction = xac
			End If

			.ExecuteNonQuery()
		End With
	End Sub

#End Region

#Region "Nested Classes"

	''' <summary>
	''' Byte-backed server kind. Unknown is 0, so a field that was never assigned or was reset reads
	''' as undetermined.
	''' </summary>
	Protected Enum DataServerTypes As Byte
		Unknown = 0
		SQLServer = 1
		Oracle = 2
	End Enum

#End Region

End Class
