' Builds government notification records for one processing period inside SQL Server.
' GovernmentNotifications runs SSP_GovernmentNotifications on the context connection and passes
' its rows to CombineRowData, which folds them into one output row per run of equal VersionID
' values. SaveNotifications then writes those rows to the GovernmentNotification table in one
' transaction. The grouping state lives in shared fields that each row updates in turn, so rows
' with the same VersionID must arrive next to each other, and the state carries over from one call
' to the next.
Imports DataLogic
Imports Microsoft.SqlServer.Server
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports System.Text

Public Class StoredProcedures
    ''' <summary>
    ''' VersionID of the group being built. A different value on the next row closes that group.
    ''' CombineRowData resets it to 0 at the start of each call.
    ''' </summary>
    Private Shared VersionID As Integer = 0
    Private Shared MaterialID As Integer = 0
    Private Shared LineNumber As Integer = 0
    Private Shared Country As String
    Private Shared NotificationNumber As String
    Private Shared LicenseNumber As String
    Private Shared USReference As String
    Private Shared ESAReference As String
    Private Shared ActivityDate As Date
    Private Shared GovtBatchNumber As String
    Private Shared Strdate As String
    Private Shared ShipperRIS As String
    Private Shared ReceiverRIS As String
    Private Shared TransferNumber As String
    Private Shared CorrectionNumber As String
    Private Shared ActionCode As String
    Private Shared GeneratedData As String
    Private Shared ProcessPeriod As Integer
    ''' <summary>
    ''' Sequence number appended to NotificationNumber for the current group. A value of 0 means no
    ''' group is open yet, so the first row saves nothing.
    ''' </summary>
    Private Shared NotificationCounter As Integer = 0
    Private Shared MatCat As String
    Private Shared Mas As String
    Private Shared ChemForm As String
    Private Shared Third As String
    ''' <summary>
    ''' Distinct values of the current group's rows, joined with ", ". Each builder is replaced by
    ''' an empty one whenever a new VersionID starts, and 1330 is only the starting capacity.
    ''' </summary>
    Private Shared BatchNumber As New StringBuilder(1330)
    Private Shared MaterialCategory As New StringBuilder(1330)
    Private Shared Mass As New StringBuilder(1330)
    Private Shared ChemicalForm As New StringBuilder(1330)
    Private Shared ThirdPartyObligations As New StringBuilder(1330)
    Private Shared GovernmentNotification As String = ""
    Private Shared RowComplete As Boolean = False
    Private Shared mvarConnection As SqlConnection

    <Microsoft.SqlServer.Server.SqlProcedure()> _
    Public Shared Sub GovernmentNotifications(ByVal ProcessPeriod As Integer)
        Dim sqlp As SqlPipe = SqlContext.Pipe
        Dim dst As New DataSet
        Dim dtTemp As New DataTable
        Dim dtToSave As New DataTable

        ' The period is written into the batch text as its integer digits. Only the procedure's
        ' first result set is used below.
        Dim sqlc As New SqlCommand("Exec SSP_GovernmentNotifications " & ProcessPeriod.ToString)
        sqlc.Connection = New SqlConnection("context connection=true;")
        Dim sqlda As New SqlDataAdapter(sqlc)

        Try 'things you try to do...

            ' Fill opens the closed context connection itself and closes it again when it
            ' finishes.
            sqlda.Fill(dst)
            Dim sql As New DataLogic.DataLogic
            Dim dt As DataTable = dst.Tables(0)
            dtToSave.TableName = "GovernmentNotification"
            ' The column order set here is the order in which SaveRow supplies its values.
            AssignTableColumns(dtToSave)


            CombineRowData(dt, dtToSave)

            ' A failed save has already been rolled back, so this exception only reports it to the
            ' client through the handler below.
            If Not SaveNotifications(dtToSave) Then Throw New Exception("The government notifications were not saved: the save was rolled back.")

        Catch ex As Exception 'do this if things go wrong...
            ' Errors are sent to the client as a message and raised to the caller.
            sqlp.Send(ex.Message)
            Throw
        Finally 'do this always...put code to clean-up here
            sqlc.Connection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the table's pending changes on a second context connection inside one RepeatableRead
    ''' transaction: deletes first, then updates, then inserts. It returns False, after rolling
    ''' back, when any row failed or a SqlException occurred. Every row built by CombineRowData is
    ''' in the Added state, so only the insert step sends rows from this procedure.
    ''' </summary>
    Private Shared Function SaveNotifications(ByRef table As DataTable) As Boolean
        Dim saveSucceeded As Boolean = True
        Dim conn As New SqlConnection("context connection=true;")
        Dim da As New SqlDataAdapter

        ' The always-false filter returns no rows, only the schema that SqlCommandBuilder needs to
        ' derive its commands. Because delete and update commands are requested, the table must
        ' expose a key column, or the builder throws.
        da.SelectCommand = New SqlCommand("Select * From " & table.TableName & " Where 1 = 2", conn)
        conn.Open()
        Dim trans As SqlTransaction = conn.BeginTransaction(IsolationLevel.RepeatableRead)
        ' Commands on a connection with an open local transaction must carry that transaction,
        ' including the select the builder runs to read the schema.
        da.SelectCommand.Transaction = trans

        Dim cb As New SqlCommandBuilder(da)
        da.DeleteCommand = cb.GetDeleteCommand
        da.UpdateCommand = cb.GetUpdateCommand
        da.InsertCommand = cb.GetInsertCommand
        ' A failed row gets a RowError instead of raising an exception, so failures are caught
        ' later through HasErrors.
        da.ContinueUpdateOnError = True
        Try
            With da
                .DeleteCommand.Transaction = trans
                .Update(table.Select(Nothing, Nothing, DataViewRowState.Deleted))

                .UpdateCommand.Transaction = trans
                Dim rowCount As Integer
                Dim remainingCount As Integer
                'added loop to ensure all rows are updated because parent/child rows can 
                'cause unpredictable results with update batch; e.g. FK in child table with diff parent row
                Do
                    ' Rows that update successfully are accepted and leave the ModifiedCurrent
                    ' state, while failed rows stay in it. The loop retries as long as each pass
                    ' reduces the count. Example: of 5 modified rows, 3 succeed and 2 remain, so
                    ' it retries; if those 2 fail again, 2 is not below 2 and the loop ends.
                    rowCount = table.Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent).Length
                    .Update(table.Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent))
                    remainingCount = table.Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent).Length
                Loop While remainingCount > 0 AndAlso rowCount > remainingCount

                .InsertCommand.Transaction = trans
                .Update(table.Select(Nothing, Nothing, DataViewRowState.Added))
            End With
            ' Failures kept by ContinueUpdateOnError show up only here, and a single one rolls
            ' back the whole save.
            If table.HasErrors Then
                saveSucceeded = False
            End If
        Catch x As SqlException
            saveSucceeded = False
        End Try
        If saveSucceeded Then trans.Commit() Else trans.Rollback()
        Return saveSucceeded
    End Function

    ''' <summary>
    ''' Folds the result rows into dt_tosave through SetRowValues, one output row per run of equal
    ''' VersionID values.
    ''' </summary>
    Private Shared Sub CombineRowData(ByVal dt As DataTable, ByVal dt_tosave As DataTable)
        Dim sqlp As SqlPipe = SqlContext.Pipe
        ' The shared fields outlive the call: the previous call's last group, saved below, must
        ' not be saved again at this call's first row.
        VersionID = 0
        NotificationCounter = 0
        For Each Row As DataRow In dt.Rows
            SetRowValues(Row, dt_tosave)
        Next
        ' The last group has no following VersionID to close it.
        If dt.Rows.Count > 0 Then SaveRow(Nothing, dt_tosave)
    End Sub

    Private Shared Sub SaveRow(ByVal Row As DataRow, ByVal dt_toSave As DataTable)
        ' Values are placed by position, so their order must follow AssignTableColumns. They are
        ' the shared fields as the previous row left them, because SetRowValues calls this before
        ' SetValues reads the new row. The counter is padded to three digits: "N12 " with counter
        ' 7 becomes "N12007".
        dt_toSave.Rows.Add(GovernmentNotification, Country, NotificationNumber.Trim & NotificationCounter.ToString.PadLeft(3, "0"c).Trim, _
                    LicenseNumber, USReference, ESAReference, _
                    ActivityDate, BatchNumber.ToString, MaterialCategory.ToString, Mass.ToString, ChemicalForm.ToString, ThirdPartyObligations.ToString, _
                    Strdate, ShipperRIS, ReceiverRIS, TransferNumber, CorrectionNumber, ActionCode, GeneratedData, ProcessPeriod)

    End Sub

    ''' <summary>
    ''' Column names must match the GovernmentNotification table so that the builder's generated
    ''' commands map each column, and their order must match SaveRow's values.
    ''' </summary>
    Private Shared Sub AssignTableColumns(ByVal dt As DataTable)
        With dt.Columns
            .Add("GovernmentNotification", System.Type.GetType("System.String"))
            .Add("Country", System.Type.GetType("System.String"))
            .Add("NotificationNumber", System.Type.GetType("System.String"))
            .Add("LicenseNumber", System.Type.GetType("System.String"))
            .Add("USReference", System.Type.GetType("System.String"))
            .Add("ESAReference", System.Type.GetType("System.String"))
            .Add("ActivityDate", System.Type.GetType("System.DateTime"))
            .Add("GovtBatchNumber", System.Type.GetType("System.String"))
            .Add("MaterialCategory", System.Type.GetType("System.String"))
            .Add("Mass", System.Type.GetType("System.String"))
            .Add("ChemicalForm", System.Type.GetType("System.String"))
            .Add("ThirdfPartyObligations", System.Type.GetType("System.String"))
            .Add("CPROC_DATE", System.Type.GetType("System.String"))
            .Add("ShipperRIS", System.Type.GetType("System.String"))
            .Add("ReceiverRIS", System.Type.GetType("System.String"))
            .Add("TransferNumber", System.Type.GetType("System.String"))
            .Add("CorrectionNumber", System.Type.GetType("System.String"))
            .Add("ActionCode", System.Type.GetType("System.String"))
            .Add("GeneratedFlag", System.Type.GetType("System.String"))
            .Add("ProcessDate", System.Type.GetType("System.Int32"))

        End With
    End Sub

    ''' <summary>
    ''' Removing a name that the table does not have throws ArgumentException.
    ''' </summary>
    Private Shared Sub DropTableColumns(ByVal dt As DataTable)
        dt.Columns.Remove("VersionID")
        dt.Columns.Remove("MaterialID")
        dt.Columns.Remove("LineNumber")
    End Sub

    ''' <summary>
    ''' Handles one source row. On a new VersionID it saves the group built so far, advances the
    ''' counter and empties the builders. It then copies the row and merges its five list values.
    ''' Example: VersionIDs 4, 4, 5 save one row for group 4 when the 5 arrives, and CombineRowData
    ''' saves group 5 after the loop.
    ''' </summary>
    Private Shared Sub SetRowValues(ByVal row As DataRow, ByVal dt As DataTable)
        If VersionID <> CInt(row("VersionID")) Then
            If NotificationCounter > 0 Then
                SaveRow(row, dt)
            End If
            NotificationCounter += 1

            BatchNumber = New StringBuilder(1330)
            MaterialCategory = New StringBuilder(1330)
            Mass = New StringBuilder(1330)
            ChemicalForm = New StringBuilder(1330)
            ThirdPartyObligations = New StringBuilder(1330)
        End If
        ' Country and GovernmentNotification still hold the previous row's values here, so a
        ' change in either restarts numbering at 1, whether or not VersionID changed. Example:
        ' groups in US, US, then CA get counters 1, 2, 1.
        If Country <> row("Country").ToString OrElse GovernmentNotification <> row("GovernmentNotification").ToString Then
            NotificationCounter = 1


        End If

        ' The shared fields may take the new row's values only after the save and both counter
        ' checks, which still need the previous row's values.
        SetValues(row)

        ' The same merge is repeated for each of the five lists, following the rule described at
        ' the material category below.
        If BatchNumber.Length = 0 Then
            BatchNumber.Append(GovtBatchNumber)
        Else
            If Not Listed(BatchNumber, GovtBatchNumber) Then
                BatchNumber.Append(", " & GovtBatchNumber)
            End If
        End If

        If MaterialCategory.Length = 0 Then
            MaterialCategory.Append(MatCat)
        Else
            ' Values are joined with ", " and skipped when already one of the listed values (a
            ' value that is only part of a listed one, such as "B1" beside "B12", is added). An
            ' empty value is kept only while the list is empty.
            If Not Listed(MaterialCategory, MatCat) Then
                MaterialCategory.Append(", " & MatCat)
            End If
        End If

        If Mass.Length = 0 Then
            Mass.Append(Mas)
        Else
            If Not Listed(Mass, Mas) Then
                Mass.Append(", " & Mas)
            End If
        End If

        If ChemicalForm.Length = 0 Then
            ChemicalForm.Append(ChemForm)
        Else
            If Not Listed(ChemicalForm, ChemForm) Then
                ChemicalForm.Append(", " & ChemForm)
            End If
        End If

        If ThirdPartyObligations.Length = 0 Then
            ThirdPartyObligations.Append(Third)
        Else
            If Not Listed(ThirdPartyObligations, Third) Then
                ThirdPartyObligations.Append(", " & Third)
            End If
        End If

    End Sub

    ''' <summary>
    ''' True when the value is empty or is already one of the list's ", "-separated values.
    ''' </summary>
    Private Shared Function Listed(ByVal list As StringBuilder, ByVal value As String) As Boolean
        ' Wrapping both sides in ", " makes only whole entries match. Example: list "A, B" becomes
        ' ", A, B, ", which contains ", B, ", so "B" is not added again.
        Return value = "" OrElse (", " & list.ToString & ", ").Contains(", " & value & ", ")
    End Function

    ''' <summary>
    ''' Copies one source row into the shared fields. CInt and CDate throw InvalidCastException on a
    ''' DBNull value, while ToString turns one into an empty string. ProcessPeriod here is the
    ''' shared field, taken from the row's ProcessDate, not the procedure's parameter.
    ''' </summary>
    Private Shared Sub SetValues(ByVal row As DataRow)
        VersionID = CInt(row("VersionID"))
        MaterialID = CInt(row("MaterialID"))
        LineNumber = CInt(row("LineNumber"))
        GovernmentNotification = row("GovernmentNotification").ToString
        Country = row("Country").ToString
        NotificationNumber = row("NotificationNumber").ToString
        LicenseNumber = row("LicenseNumber").ToString
        USReference = row("USReference").ToString
        ESAReference = row("ESAReference").ToString
        ActivityDate = CDate(row("ActivityDate"))
        GovtBatchNumber = row("GovtBatchNumber").ToString
        MatCat = row("MaterialCategory").ToString
        Mas = row("Mass").ToString
        ChemForm = row("ChemicalForm").ToString
        Third = row("ThirdfPartyObligations").ToString
        Strdate = row("CPROC_DATE").ToString
        ShipperRIS = row("ShipperRIS").ToString
        ReceiverRIS = row("ReceiverRIS").ToString
        TransferNumber = row("TransferNumber").ToString
        CorrectionNumber = row("CorrectionNumber").ToString
        ActionCode = row("ActionCode").ToString
        GeneratedData = row("GeneratedFlag").ToString
        ProcessPeriod = CInt(row("ProcessDate"))
    End Sub

End Class
