' Provides the data-access layer for the application on top of LSDataLogic.DataLogic. Callers
' obtain one shared instance through GetNSDataLogic, and every command then runs over the single
' MyConnection. Reads go through GetReport or a Find routine, and each builds a stored-procedure
' command, opens a RepeatableRead transaction, writes and later drops the per-call user table,
' fills a DataSet and commits. Saves go through SaveDataSet, which first replaces temporary
' negative IDs in the client data (getIDs, AssignIDs, CheckSecondaryIDs). It then bulk-copies each
' changed table's rows into session temporary tables and has the server-side save procedure apply
' them. LogAction pairs taking or releasing a named process lock with an optional user-action log
' row, and the on/off switch for that logging is cached in p_LogUserActions.
Option Explicit On
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports NS_Interface
Imports NS_Utility
Imports LSDataLogic
Imports GalnoNix
Imports CyviLio
Imports LSInterface

''' <summary>
''' Every method shares the one connection MyConnection. SqlClient allows only one pending local
''' transaction per connection and rejects commands that are not enlisted in it, so calls into this
''' class must not overlap. A transaction left open by one method also makes the next untransacted
''' command in another method fail.
''' </summary>
Public Class NSDataLogic
  Inherits LSDataLogic.DataLogic
  Implements INSDataLogic

#Region " Member Variables "

  ''' <summary>
  ''' Holds the one instance that GetNSDataLogic hands out. It is created on the first request and
  ''' kept for the life of the process, so the cached logging flag and the fields below are shared
  ''' by every caller.
  ''' </summary>
  Private Shared mvarNSDataLogic As NSDataLogic
  Public SaveFormName As String = ""

  ''' <summary>
  ''' Cached text of the LogUserAction global parameter, where Nothing means it has not been read
  ''' yet. GetLogUserActions fills it on first use and ReloadLogUserAction overwrites it. Only "T",
  ''' in any case, turns logging on.
  ''' </summary>
  Private p_LogUserActions As String = Nothing

  ''' <summary>
  ''' Set to the SqlClient provider name by ReadConnectionStringFromUDL, but only when the UDL line
  ''' names one of the SQL Server OLE DB providers it recognises. Otherwise it stays Nothing.
  ''' </summary>
  Private mvarProvider As String = Nothing
  ''' <summary>
  ''' Set to SqlServer under the same condition as mvarProvider. Assigning Nothing to an enum gives
  ''' its zero value, so until then it holds whichever member is numbered 0.
  ''' </summary>
  Private mvarServerType As DataServerTypes = Nothing

#End Region

#Region " Constructor "

  ''' <summary>
  ''' Runs once, when GetNSDataLogic first builds the shared instance. It passes the current
  ''' NS_Utility.Utility.UserID to Com_UnLockAllProcesses so that server-side locks under that ID
  ''' can be cleared before LogAction takes new ones. The connection must already be usable at this
  ''' point, because GetReport is called from inside the constructor.
  ''' </summary>
  Private Sub New()

    Dim UserName As String = NS_Utility.Utility.UserID
    ' The name given to the ReportRequest constructor and ProcedureName are set to the same text.
    ' GetReport reads only ProcedureName to choose the procedure.
    Dim rptRequest As New ReportRequest("Com_UnLockAllProcesses")
    With rptRequest
      .ProcedureName = "Com_UnLockAllProcesses"
      .Parameters.Add("UserId", CObj(UserName), ParameterDirection.Input)

    End With

    ' GetReport opens and commits its own transaction, so the unlock is durable before
    ' construction finishes. The returned DataSet is not read, and the call is made only for its
    ' effect on the server.
    Dim ds As DataSet = GetReport(rptRequest)

  End Sub

#End Region


  Public Shared Function GetNSDataLogic() As NSDataLogic
    ' Shared factory method -- creates a new instance if needed.
    ' Calls a constructor which is declared Private, so this method
    ' is the only means of obtaining a NSDataLogic object.
    If mvarNSDataLogic Is Nothing Then
      ' If the constructor throws, for example because the unlock call fails, the exception leaves
      ' this method and the field stays Nothing. The next call then tries the whole construction
      ' again.
      mvarNSDataLogic = New NSDataLogic
    End If
    Return mvarNSDataLogic
  End Function


  ''' <summary>
  ''' Start actions try to take the named lock, and End actions, with or without errors, release it.
  ''' A log row is written only when logging is on and the lock step succeeded. The return value is
  ''' the lock result. The names the screens pass (AttemptingSave, Save, Start, BeginProcess, Close,
  ''' ...) are taken as the step they stand for.
  ''' </summary>
  Public Function LogAction(ByVal myLogActionType As NS_Utility.Utility.LogActionType, ByVal Form_ReportName As String, ByVal LockingProcessName As String) As Boolean Implements INSDataLogic.LogAction

    'Validar que no haya otro usuario currenatmente nisando o realizando esa accion. 

    Dim BolActionPermited As Boolean = False

    ' actionType is the label stored as FormName for form-type actions. It starts empty and is
    ' always replaced by the Select below.
    Dim actionType As String = ""

    ' Three fixed screen identifiers are swapped for readable labels, and the match uses the
    ' trimmed name. The Case Else keeps the name exactly as passed, untrimmed, so
    ' "Inventory.InventoryProcess " is logged with its trailing space. A Nothing Form_ReportName
    ' throws NullReferenceException at the Trim call before anything is locked or logged.
    Select Case Form_ReportName.Trim
      Case "Transaction.TransferSeriess"
        actionType = "Transaction Edit"
      Case "Inventory.InventoryCloses"
        actionType = "Inventory Close Form"


      Case "ProcessRun"
        actionType = "Data Receipt Log"

      Case Else
        actionType = Form_ReportName

    End Select
    Dim theDataSet As DataSet = Nothing

    ' The log row records the Windows account from Environment.UserName, while the lock calls use
    ' NS_Utility.Utility.UserID. The two identities can therefore differ for the same action.
    Dim UserName As String = Environment.UserName
    Dim logType As String = ""
    Dim logTime As DateTime = Now
    Dim formName As String = ""
    Dim reportName As String = ""
    Dim machineName As String = Environment.MachineName
    ' This overload never fills additionalInfo, so the empty string reaches GetReport, which sends
    ' it as NULL. The four-argument overload is the one that puts caller text here for load
    ' actions.
    Dim additionalInfo As String = ""

    ' Each case sets a fixed logType text and either formName or reportName. It then either tries
    ' to take the lock (the Started cases, through ProcessNotLocked) or releases it (the Ended and
    ' error cases, through UnlockedProcess). A LogActionType that no case lists leaves
    ' BolActionPermited False, so nothing is logged and False is returned even though no lock was
    ' attempted.
    Select Case myLogActionType
      Case NS_Utility.Utility.LogActionType.SaveOperationStarted, NS_Utility.Utility.LogActionType.AttemptingSave, NS_Utility.Utility.LogActionType.Save
        logType = "Save Operation Started"
        formName = actionType

        ' ProcessNotLocked returns True when the lock was granted or the name is empty. When
        ' another holder is reported it shows a blocking message box and returns False.
        BolActionPermited = ProcessNotLocked(LockingProcessName) 'If the process is locked and begin save

      Case NS_Utility.Utility.LogActionType.SaveOperationEnded, NS_Utility.Utility.LogActionType.SaveSuccessful
        logType = "Save Operation Ended"
        formName = actionType

        ' Successful and failed endings both release the lock, so an error path must still call
        ' LogAction with its error member or the lock stays held on the server.
        BolActionPermited = UnlockedProcess(LockingProcessName) 'Unblock the eventual process

      Case NS_Utility.Utility.LogActionType.SaveOperationEndedWithErrors, NS_Utility.Utility.LogActionType.SaveFailed
        logType = "Save Operation Ended With Errors"
        formName = actionType

        BolActionPermited = UnlockedProcess(LockingProcessName) 'Unblock the eventual process

      Case NS_Utility.Utility.LogActionType.LoadOperationStarted
        logType = "Load Operation Started"
        formName = actionType

        BolActionPermited = ProcessNotLocked(LockingProcessName) 'If the process is locked and begin save

      Case NS_Utility.Utility.LogActionType.LoadOperationEnded
        logType = "Load Operation Ended"
        formName = actionType

        BolActionPermited = UnlockedProcess(LockingProcessName) 'Unblock the eventual process

      Case NS_Utility.Utility.LogActionType.LoadOperationEndedWithErrors
        logType = "Load Operation Ended With Errors"
        formName = actionType

        BolActionPermited = UnlockedProcess(LockingProcessName) 'Unblock the eventual process

      Case NS_Utility.Utility.LogActionType.ReportStarted
        logType = "Report Started"
        ' Report actions store the raw Form_ReportName, not the mapped label, in ReportName and
        ' leave FormName empty, which GetReport then sends as NULL.
        reportName = Form_ReportName

        BolActionPermited = ProcessNotLocked(LockingProcessName) 'If the process is locked and begin save

      Case NS_Utility.Utility.LogActionType.ReportEnded
        logType = "Report Ended"
        reportName = Form_ReportName

        BolActionPermited = UnlockedProcess(LockingProcessName) 'Unblock the eventual process

      Case NS_Utility.Utility.LogActionType.ReportEndedWithErrors
        logType = "Report Ended With Errors"
        reportName = Form_ReportName

        BolActionPermited = UnlockedProcess(LockingProcessName) 'Unblock the eventual process

      ' Five enum members are treated as the same processing start, so screens that pass any of
      ' them take the same lock and write the same "Processing Operation Started" row.
      Case NS_Utility.Utility.LogActionType.ProcessingOperationStarted, NS_Utility.Utility.LogActionType.Start, NS_Utility.Utility.LogActionType.PROCESS, NS_Utility.Utility.LogActionType.BeginProcess, NS_Utility.Utility.LogActionType.FunctionExecution
        logType = "Processing Operation Started"
        formName = actionType

        BolActionPermited = ProcessNotLocked(LockingProcessName) 'If the process is locked and begin save
      Case NS_Utility.Utility.LogActionType.ProcessingOperationEnded, NS_Utility.Utility.LogActionType.Complete, NS_Utility.Utility.LogActionType.COMPLETED, NS_Utility.Utility.LogActionType.EndProcess, NS_Utility.Utility.LogActionType.FunctionCompletion
        logType = "Processing Operation Ended"
        formName = actionType

        BolActionPermited = UnlockedProcess(LockingProcessName) 'Unblock the eventual process

      Case NS_Utility.Utility.LogActionType.ProcessingOperationEndedWithErrors, NS_Utility.Utility.LogActionType.ErrorOccurred
        logType = "Processing Operation Ended With Errors"
        formName = actionType

        BolActionPermited = UnlockedProcess(LockingProcessName) 'Unblock the eventual process

      Case NS_Utility.Utility.LogActionType.ClosingOperationStarted, NS_Utility.Utility.LogActionType.Close, NS_Utility.Utility.LogActionType.Inventory_CloseInventory
        logType = "Closing Operation Started"
        formName = actionType

        BolActionPermited = ProcessNotLocked(LockingProcessName) 'If the process is locked and begin save

      ' Created and Inventory_CloseInventoryCompleted are handled as the end of a closing
      ' operation, so they release the lock exactly like ClosingOperationEnded.
      Case NS_Utility.Utility.LogActionType.ClosingOperationEnded, NS_Utility.Utility.LogActionType.Created, NS_Utility.Utility.LogActionType.Inventory_CloseInventoryCompleted
        logType = "Closing Operation Ended"
        formName = actionType

        BolActionPermited = UnlockedProcess(LockingProcessName) 'Unblock the eventual process

      Case NS_Utility.Utility.LogActionType.ClosingOperationEndedWithErrors
        logType = "Closing Operation Ended With Errors"
        formName = actionType

        BolActionPermited = UnlockedProcess(LockingProcessName) 'Unblock the eventual process

    End Select

    Try

      ' The operator is And, not AndAlso, so GetLogUserActions is called even when the lock step
      ' failed. On its first call it therefore still runs its settings query. A row is written
      ' only when both sides are True.
      If GetLogUserActions() = True And BolActionPermited = True Then

        ' Com_InsertUserAction receives six input values. Any of them that is an empty string (for
        ' example reportName for a form action) is turned into NULL by GetReport's String rule.
        Dim rptRequest As New ReportRequest("Com_InsertUserAction")
        With rptRequest
          .ProcedureName = "Com_InsertUserAction"
          .Parameters.Add("Username", CObj(UserName), ParameterDirection.Input)
          .Parameters.Add("LogType", CObj(logType), ParameterDirection.Input)
          .Parameters.Add("FormName", CObj(formName), ParameterDirection.Input)
          .Parameters.Add("ReportName", CObj(reportName), ParameterDirection.Input)
          .Parameters.Add("MachineName", CObj(machineName), ParameterDirection.Input)
          .Parameters.Add("AdditionalInfo", CObj(additionalInfo), ParameterDirection.Input)

        End With

        ' GetReport runs the insert in its own RepeatableRead transaction and commits it before
        ' returning. The log row is therefore durable even if the caller's later work fails.
        theDataSet = GetReport(rptRequest)

      End If
    Catch
      ' Any failure of the settings read or the insert becomes a plain Exception with this fixed
      ' text, and the original error is not attached. The lock step above has already run and is
      ' not undone here.
      Throw New System.Exception("Unable to log user action")
    End Try

    Return BolActionPermited

  End Function

  ''' <summary>
  ''' Same flow as the three-argument LogAction, but with extra caller text. For save actions the
  ''' text is appended to the label after a space, so "Inventory Close Form" with "Run 4" is stored
  ''' as "Inventory Close Form Run 4". For load actions it goes to AdditionalInfo. Only the
  ''' ...OperationStarted/Ended/EndedWithErrors members for save, load and closing, plus the three
  ''' Report members, are recognised. Aliases such as Save, Start or Close and every Processing
  ''' member fall through, so they return False without locking or logging.
  ''' </summary>
  Public Function LogAction(ByVal myLogActionType As NS_Utility.Utility.LogActionType, ByVal Form_ReportName As String, ByVal ProcName_AddInfo As String, ByVal LockingProcessName As String) As Boolean Implements INSDataLogic.LogAction
    Dim BolActionPermited As Boolean = False

    Dim actionType As String = ""

    Select Case Form_ReportName.Trim
      Case "Transaction.TransferSeriess"
        actionType = "Transaction Edit"
      Case "Inventory.InventoryCloses"
        actionType = "Inventory Close Form"
      Case "ProcessRun"
        actionType = "Data Receipt Log"
      Case Else
        actionType = Form_ReportName
    End Select

    Dim theDataSet As DataSet = Nothing

    Dim UserName As String = Environment.UserName
    Dim logType As String = ""
    Dim logTime As DateTime = Now
    Dim formName As String = ""
    Dim reportName As String = ""
    Dim machineName As String = Environment.MachineName
    Dim additionalInfo As String = ""

    Select Case myLogActionType
      Case NS_Utility.Utility.LogActionType.SaveOperationStarted
        logType = "Save Operation Started"
        ' VB's & treats a Nothing ProcName_AddInfo as an empty string, so the label then simply
        ' ends with a single space.
        actionType = actionType & " " & ProcName_AddInfo
        formName = actionType

        BolActionPermited = ProcessNotLocked(LockingProcessName) 'If the process is locked and begin save
      Case NS_Utility.Utility.LogActionType.SaveOperationEnded
        logType = "Save Operation Ended"
        actionType = actionType & " " & ProcName_AddInfo

        formName = actionType

        BolActionPermited = UnlockedProcess(LockingProcessName) 'Unblock the eventual process
      Case NS_Utility.Utility.LogActionType.SaveOperationEndedWithErrors
        logType = "Save Operation Ended With Errors"
        actionType = actionType & " " & ProcName_AddInfo

        formName = actionType

        BolActionPermited = UnlockedProcess(LockingProcessName) 'Unblock the eventual process

      Case NS_Utility.Utility.LogActionType.LoadOperationStarted
        logType = "Load Operation Started"
        formName = actionType

        ' For load actions the extra text goes only to AdditionalInfo, and FormName keeps the
        ' plain mapped label.
        additionalInfo = ProcName_AddInfo

        BolActionPermited = ProcessNotLocked(LockingProcessName) 'If the process is locked and begin save
      Case NS_Utility.Utility.LogActionType.LoadOperationEnded
        logType = "Load Operation Ended"
        formName = actionType

        additionalInfo = ProcName_AddInfo

        BolActionPermited = UnlockedProcess(LockingProcessName) 'Unblock the eventual process

      Case NS_Utility.Utility.LogActionType.LoadOperationEndedWithErrors
        logType = "Load Operation Ended With Errors"
        formName = actionType

        additionalInfo = ProcName_AddInfo

        BolActionPermited = UnlockedProcess(LockingProcessName) 'Unblock the eventual process

      Case NS_Utility.Utility.LogActionType.ReportStarted
        logType = "Report Started"
        ' Report and closing actions ignore ProcName_AddInfo completely, so it is neither appended
        ' nor stored.
        reportName = Form_ReportName

        BolActionPermited = ProcessNotLocked(LockingProcessName) 'If the process is locked and begin save
      Case NS_Utility.Utility.LogActionType.ReportEnded
        logType = "Report Ended"
        reportName = Form_ReportName

        BolActionPermited = UnlockedProcess(LockingProcessName) 'Unblock the eventual process
      Case NS_Utility.Utility.LogActionType.ReportEndedWithErrors
        logType = "Report Ended With Errors"
        reportName = Form_ReportName

        BolActionPermited = UnlockedProcess(LockingProcessName) 'Unblock the eventual process

      Case NS_Utility.Utility.LogActionType.ClosingOperationStarted
        logType = "Closing Operation Started"
        formName = actionType

        BolActionPermited = ProcessNotLocked(LockingProcessName) 'If the process is locked and begin save
      Case NS_Utility.Utility.LogActionType.ClosingOperationEnded
        logType = "Closing Operation Ended"
        formName = actionType

        BolActionPermited = UnlockedProcess(LockingProcessName) 'Unblock the eventual process
      Case NS_Utility.Utility.LogActionType.ClosingOperationEndedWithErrors
        logType = "Closing Operation Ended With Errors"
        formName = actionType

        BolActionPermited = UnlockedProcess(LockingProcessName) 'Unblock the eventual process

    End Select

    Try

      ' Same And test as the other overload: the settings are read even when the lock step was
      ' refused.
      If GetLogUserActions() = True And BolActionPermited = True Then

        Dim rptRequest As New ReportRequest("Com_InsertUserAction")
        With rptRequest
          .ProcedureName = "Com_InsertUserAction"
          .Parameters.Add("Username", CObj(UserName), ParameterDirection.Input)
          .Parameters.Add("LogType", CObj(logType), ParameterDirection.Input)
          .Parameters.Add("FormName", CObj(formName), ParameterDirection.Input)
          .Parameters.Add("ReportName", CObj(reportName), ParameterDirection.Input)
          .Parameters.Add("MachineName", CObj(machineName), ParameterDirection.Input)
          .Parameters.Add("AdditionalInfo", CObj(additionalInfo), ParameterDirection.Input)

        End With

        theDataSet = GetReport(rptRequest)

      End If
    Catch
      Throw New System.Exception("Unable to log user action")
    End Try

    Return BolActionPermited

  End Function

  ''' <summary>
  ''' Asks Com_LockProcess to take the named lock for NS_Utility.Utility.UserID at the client's
  ''' current time. An empty first cell in the first returned row means the lock was granted. A
  ''' non-empty first cell is read as the current holder, with column 1 as the time it was taken.
  ''' The procedure must return at least one row (and a second column when it refuses), or the
  ''' Rows(0) and (1) lookups throw.
  ''' </summary>
  Public Function ProcessNotLocked(ByVal ProcessName As String) As Boolean Implements INSDataLogic.ProcessNotLocked

    'if process name is empty we cant lock nor unlock
    If ProcessName = "" Then Return True

    ' The lock is recorded against the application user ID, not the Windows account that LogAction
    ' writes into its log rows.
    Dim UserId As String = NS_Utility.Utility.UserID
    Dim LockTime As DateTime
    LockTime = Now

    Dim RptRequest As New ReportRequest("Com_LockProcess")
    With RptRequest
      .ProcedureName = "Com_LockProcess"
      .Parameters.Add("ProcessName", CObj(ProcessName), ParameterDirection.Input)
      .Parameters.Add("UserId", CObj(UserId), ParameterDirection.Input)
      .Parameters.Add("LockTime", CObj(LockTime), ParameterDirection.Input)

    End With

    ' GetReport commits the lock call in its own transaction, so the lock is durable before this
    ' method returns. In VB a Nothing ProcessName compares equal to "" above, so Nothing also
    ' skips the server call.
    Dim ds As DataSet = GetReport(RptRequest)

    ' Example of the refusal path: a first cell holding a holder name and column 1 holding a time
    ' shows "Process: <name> locked by: <holder> At: <time>". The message box is modal, and False
    ' is returned only after it is dismissed.
    If Not ds.Tables(0).Rows(0)(0).ToString = "" Then
      MsgBox("Process: " & ProcessName & " locked by: " & ds.Tables(0).Rows(0)(0).ToString & " At: " & ds.Tables(0).Rows(0)(1).ToString, _
             MsgBoxStyle.Critical, "Process Locked")
      Return False
    End If

    Return True
  End Function

  ''' <summary>
  ''' The inverse of ProcessNotLocked. Com_UnLockProcess is given the process name and
  ''' NS_Utility.Utility.UserID, and an empty first cell in the first returned row means the release
  ''' succeeded. The empty-name short-circuit and the need for at least one returned row are the
  ''' same as in ProcessNotLocked.
  ''' </summary>
  Public Function UnlockedProcess(ByVal ProcessName As String) As Boolean Implements INSDataLogic.UnlockedProcess

    'if process name is empty we cant lock nor unlock
    If ProcessName = "" Then Return True

    Dim UserId As String = NS_Utility.Utility.UserID
    Dim RptRequest As New ReportRequest("Com_UnLockProcess")
    With RptRequest
      .ProcedureName = "Com_UnLockProcess"
      .Parameters.Add("ProcessName", CObj(ProcessName), ParameterDirection.Input)
      .Parameters.Add("UserId", CObj(UserId), ParameterDirection.Input)


    End With
    Dim ds As DataSet = GetReport(RptRequest)

    ' A non-empty first cell is read as the holder that kept the lock. The user sees it together
    ' with the time from column 1, and False goes back to LogAction as its result.
    If ds.Tables(0).Rows(0)(0).ToString = "" Then
      Return True
    Else
      MsgBox("Unable to unlock Process." & vbCr & "Process: " & ProcessName & " locked by: " & ds.Tables(0).Rows(0)(0).ToString & " At: " & ds.Tables(0).Rows(0)(1).ToString, _
             MsgBoxStyle.Critical, "Process Locked")
      Return False
    End If


  End Function

  Public Function CurrentVersionGood() As String Implements INSDataLogic.CurrentVersionGood
    Const GET_CURRENTVERSION_CMD As String = "Select Value From GlobalParameters Where KeyField = 'MELBERIA_Version'"
    Dim cmd As New SqlCommand(GET_CURRENTVERSION_CMD, MyConnection)
    Dim VersionDatabase As String = CStr(cmd.ExecuteScalar)
    Dim VersionAppName As String = My.Application.Info.Version.ToString
    If VersionDatabase = VersionAppName Then
      Return ""
    Else
      Return VersionAppName & "~" & VersionDatabase
    End If
  End Function

  ''' <summary>
  ''' When logging is on, inserts a Form_Open row straight into UserActionLog with inline SQL
  ''' instead of going through Com_InsertUserAction. No transaction, user table or process lock is
  ''' involved. It runs while no other local transaction is pending on the connection.
  ''' </summary>
  Public Sub LogFormOpen(ByVal FormName As String) Implements INSDataLogic.LogFormOpen

    If GetLogUserActions() = True Then

      Dim theCommand As SqlCommand = Nothing
      Dim theDataAdapter As SqlDataAdapter = Nothing
      Dim theDataSet As DataSet = Nothing

      theCommand = DirectCast(MyConnection.CreateCommand, SqlCommand)
      With theCommand
        ' Using disposes the command after ExecuteNonQuery. The shared connection itself stays
        ' open, because disposing a command does not close its connection.
        Using theCommand
          .CommandText = "Insert into UserActionLog(LogType, "
          .CommandText &= "FormName,UserName,MachineName,LogTime)"
          .CommandText &= "Values('Form_Open', @FormName, @UserName, @MachineName, @LogTime)"
          ' A Nothing form name is stored as "", and the time is sent as text produced by
          ' CStr(Now).
          .Parameters.AddWithValue("@FormName", If(FormName, ""))
          .Parameters.AddWithValue("@UserName", System.Environment.UserName)
          .Parameters.AddWithValue("@MachineName", System.Environment.MachineName)
          .Parameters.AddWithValue("@LogTime", CStr(Now))
          .ExecuteNonQuery()
        End Using
      End With
    End If
  End Sub

  ''' <summary>
  ''' Same as LogFormOpen except for the fixed "Form_Close" log type, so the two methods must be
  ''' changed together if the row layout changes.
  ''' </summary>
  Public Sub LogFormClose(ByVal FormName As String) Implements INSDataLogic.LogFormClose

    If GetLogUserActions() = True Then

      Dim theCommand As SqlCommand = Nothing
      Dim theDataAdapter As SqlDataAdapter = Nothing
      Dim theDataSet As DataSet = Nothing

      theCommand = DirectCast(MyConnection.CreateCommand, SqlCommand)
      With theCommand
        Using theCommand
          .CommandText = "Insert into UserActionLog(LogType, "
          .CommandText &= "FormName,UserName,MachineName,LogTime)"
          .CommandText &= "Values('Form_Close', @FormName, @UserName, @MachineName, @LogTime)"
          .Parameters.AddWithValue("@FormName", If(FormName, ""))
          .Parameters.AddWithValue("@UserName", System.Environment.UserName)
          .Parameters.AddWithValue("@MachineName", System.Environment.MachineName)
          .Parameters.AddWithValue("@LogTime", CStr(Now))
          .ExecuteNonQuery()
        End Using
      End With
    End If
  End Sub



  ''' <summary>
  ''' Built from the folder of the running executable, so the UDL file must sit next to it.
  ''' ReadConnectionStringFromUDL opens this exact path.
  ''' </summary>
  Protected Overrides ReadOnly Property UDLFile() As String
    Get
      Return My.Application.Info.DirectoryPath & "\MELBERIA.UDL"
    End Get
  End Property

  ''' <summary>
  ''' Runs reportRequest.ProcedureName as a stored procedure and returns every result set it
  ''' produces as tables of a new DataSet. Each request parameter is copied into the command with a
  ''' type chosen from its runtime value. After the call, every request parameter's Value is
  ''' overwritten from the command, so output parameters come back through the same ReportRequest.
  ''' The whole call, including the user-table write and drop, runs in one RepeatableRead
  ''' transaction that it commits itself.
  ''' </summary>
  Public Overrides Function GetReport(ByVal reportRequest As ReportRequest) As DataSet
    Dim theCommand As SqlCommand = Nothing
    Dim theDataAdapter As SqlDataAdapter = Nothing
    Dim theDataSet As DataSet = Nothing
    Dim theTransaction As SqlTransaction = Nothing

    'First create an instance of SqlCommand Object
    theCommand = DirectCast(MyConnection.CreateCommand, SqlCommand)
    With theCommand
      .CommandTimeout = CommandTimeout
      .CommandType = CommandType.StoredProcedure
      .CommandText = reportRequest.ProcedureName
      ' Parameters are added in the order the request holds them. A stored procedure binds them by
      ' name, so the order is not significant.
      For Each Param As Parameter.Obj In reportRequest.Parameters
        'For each reportrequest parameter create a parameter and add to the command object
        'Define the parameter type name size and value to be passed to the sql server
        .Parameters.AddWithValue(Param.Name, Param.Value)
        ' The parameter just added is always the last one, so Count - 1 addresses it. AddWithValue
        ' has already inferred a type, and the Select on TypeName below may override it.
        With DirectCast(.Parameters(.Parameters.Count - 1), SqlParameter)
          .Direction = Param.Direction
          ' Two names get fixed sizes: "Encrypted" gets 46 and "Password" gets 8. A Size supplied
          ' on the request is applied afterwards and so replaces them.
          Select Case Param.Name
            Case "Encrypted"
              .Size = 46
            Case "Password"
              .Size = 8
          End Select
          ' Param.Size is compared with Nothing, which for a number means 0. Only a non-default
          ' size is applied, and a zero size leaves the one SqlClient inferred.
          If Param.Size <> Nothing Then
            .Size = Param.Size
          End If

          ' TypeName gives VB type names such as "Integer", "String", "Date" and "Byte". Any other
          ' type, for example Double or Boolean, keeps the type AddWithValue inferred, and a
          ' Nothing value gives "Nothing" and matches no case.
          Select Case TypeName(Param.Value)
            Case "Integer"
              .SqlDbType = SqlDbType.Int
            Case "String"
              .SqlDbType = SqlDbType.VarChar
              ' An empty string is sent as NULL rather than '', so the procedure cannot tell an
              ' empty value from a missing one. For example, LogAction's empty ReportName arrives
              ' as NULL.
              If Convert.ToString(Param.Value).Length = 0 Then
                .Value = DBNull.Value
              End If
            Case "Date"
              .SqlDbType = SqlDbType.DateTime
              ' GalnoNix.Utility.EMPTYDATE is the marker for "no date" and is sent as NULL.
              If Convert.ToDateTime(Param.Value) = GalnoNix.Utility.EMPTYDATE Then
                .Value = DBNull.Value
              End If
            Case "Byte"
              .SqlDbType = SqlDbType.Binary
              ' A Byte of 0 equals Nothing, so a zero byte is sent as NULL.
              If Convert.ToByte(Param.Value) = Nothing Then
                .Value = DBNull.Value
              End If
            Case "SqlXml"
              ' Only this overload types SqlXml values explicitly. The transactional overload
              ' below leaves them with the type AddWithValue inferred.
              .SqlDbType = SqlDbType.Xml
          End Select
        End With
      Next
    End With

    'Create SQLDataAdapter passing command object as parameter
    theDataAdapter = New SqlDataAdapter(theCommand)

    'create new dataset object
    theDataSet = New DataSet

    'create a new sql transaction object
    theTransaction = DirectCast(MyConnection.BeginTransaction(IsolationLevel.RepeatableRead), SqlTransaction)
    ' The select command must be enlisted in the transaction, because SqlClient refuses to run a
    ' command on a connection with a pending local transaction unless it belongs to that
    ' transaction.
    theCommand.Transaction = theTransaction

    'write the userID to the UserTable
    WriteUserTable(reportRequest.UserName, theTransaction)

    ' Only Fill is inside the Try. An exception from WriteUserTable above propagates unchanged,
    ' without this method's wrapping or rollback.
    Try

      theDataAdapter.Fill(theDataSet)

    Catch theLSEx As CyviLio.Obj
      theLSEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
      Throw theLSEx

    Catch theException As Exception
      ' Err.Description here holds the message of the exception just caught, so the server's error
      ' text is carried into the CyviLio.Obj.
      Dim theLSEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "An Error has occured in GetReport", Err.Description)
      ' The failed call's user table and transaction are undone, so the shared connection can
      ' serve the next call.
      DropUserTable(theTransaction)
      theTransaction.Rollback()
      Throw theLSEx
    End Try
    DropUserTable(theTransaction)
    ' The user table is dropped before the commit so that its removal is part of the same
    ' transaction as the query.
    theTransaction.Commit()

    'set the parameters back so output params can be returned
    For Each Param As Parameter.Obj In reportRequest.Parameters
      ' Values are read back by name. Input parameters whose value was replaced with DBNull above
      ' (an empty string, EMPTYDATE or a zero byte) now hold DBNull.Value in the request, so a
      ' caller reusing the request sees DBNull where it put "".
      Param.Value = theCommand.Parameters(Param.Name).Value
    Next

    Return theDataSet

  End Function

  ''' <summary>
  ''' Same parameter mapping as GetReport, but it runs inside the caller's transaction xac and never
  ''' commits or rolls it back. The caller owns xac and must finish it. SqlXml values are not
  ''' specially typed here.
  ''' </summary>
  Public Overloads Function GetReport(ByVal reportRequest As ReportRequest, ByRef xac As SqlTransaction) As DataSet

    Dim theCommand As SqlCommand = DirectCast(MyConnection.CreateCommand, SqlCommand)
    Dim theDataAdapter As SqlDataAdapter

    Dim dsReport As DataSet

    With theCommand
      ' The timeout lookup query is enlisted in xac, which SqlClient requires while that
      ' transaction is pending. It costs one extra round trip on every call.
      .CommandTimeout = GetCommandTimeout(xac)
      .CommandType = CommandType.StoredProcedure
      .CommandText = reportRequest.ProcedureName
      For Each Param As Parameter.Obj In reportRequest.Parameters
        'For each reportrequest parameter create a parameter and add to the command object
        'Define the parameter type name size and value to be passed to the sql server
        .Parameters.AddWithValue(Param.Name, Param.Value)
        With DirectCast(.Parameters(.Parameters.Count - 1), SqlParameter)
          .Direction = Param.Direction
          Select Case Param.Name
            Case "Encrypted"
              .Size = 46
            Case "Password"
              .Size = 8
          End Select
          If Param.Size <> Nothing Then
            .Size = Param.Size
          End If
          Select Case TypeName(Param.Value)
            Case "Integer"
              .SqlDbType = SqlDbType.Int
            Case "String"
              .SqlDbType = SqlDbType.VarChar
              If Convert.ToString(Param.Value).Length = 0 Then
                .Value = DBNull.Value
              End If
            Case "Date"
              .SqlDbType = SqlDbType.DateTime
              If Convert.ToDateTime(Param.Value) = GalnoNix.Utility.EMPTYDATE Then
                .Value = DBNull.Value
              End If
            Case "Byte"
              .SqlDbType = SqlDbType.Binary
              If Convert.ToByte(Param.Value) = Nothing Then
                .Value = DBNull.Value
              End If
          End Select
        End With
      Next
    End With
    theDataAdapter = New SqlDataAdapter(theCommand)
    dsReport = New DataSet

    ' This must be set before Fill. Without it, SqlClient rejects the command because xac is
    ' pending on the connection.
    theCommand.Transaction = xac

    'write the user id to the user table
    WriteUserTable(reportRequest.UserName, xac)

    Try
      ' On failure nothing is dropped or rolled back here. The exception leaves xac to the caller,
      ' and in SaveDataSet the Finally block disposes it. Disposing an uncommitted SqlTransaction
      ' rolls it back.
      theDataAdapter.Fill(dsReport)
    Catch theLSEx As CyviLio.Obj
      theLSEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
      Throw theLSEx
    Catch ex As Exception
      Dim theLSEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "An Error has occured in GetReport", Err.Description)
      Throw theLSEx
    End Try

    'drop the Usertable.
    DropUserTable(xac)

    ' Request parameters are updated from the command exactly as in GetReport, so output values
    ' become visible to the caller.
    For Each Param As Parameter.Obj In reportRequest.Parameters
      Param.Value = theCommand.Parameters(Param.Name).Value
    Next

    'return the dataset
    Return dsReport

  End Function

  ''' <summary>
  ''' Creates the table named by UserTable with one UserName column. The name is spliced into the
  ''' SQL text, and no table of that name may exist yet, or Create Table fails. Inside a transaction
  ''' the creation is part of it, so a rollback removes the table again.
  ''' </summary>
  Private Sub CreateUserTable(ByRef xac As SqlTransaction)

    'First create an instance of SqlCommand Object
    Dim theCommand As New SqlCommand("Create Table " & UserTable & " (UserName VarChar(255))", DirectCast(MyConnection, SqlConnection))
    With theCommand
      .CommandTimeout = CommandTimeout
      If xac IsNot Nothing Then
        .Transaction = xac
      End If
      ' A null xac runs the statement outside any transaction. That is legal only while no local
      ' transaction is pending on the connection.
      .ExecuteNonQuery()

    End With

  End Sub

  ''' <summary>
  ''' Re-reads the UDL file on every call, so edits to the file show up in the next value returned.
  ''' </summary>
  Public Function GetConnectionString() As String Implements INSDataLogic.GetConnectionString
    Return ReadConnectionStringFromUDL()
  End Function

  ''' <summary>
  ''' Attaches the caller's prepared command to the shared connection and timeout and executes it
  ''' through an adapter Fill. Any rows it returns are discarded. No transaction or user table is
  ''' used, so it can run only while no local transaction is pending on the connection.
  ''' </summary>
  Public Function RunStoredProcedure(ByVal SqlCommand As System.Data.SqlClient.SqlCommand) As Integer Implements INSDataLogic.RunStoredProcedure

    ' Port from lsdatalogic
    With SqlCommand
      .Connection = DirectCast(MyConnection, SqlConnection)
      .CommandTimeout = CommandTimeout
    End With

    Dim theDataSet As New DataSet()
    Dim theDataAdapter As New SqlDataAdapter(SqlCommand)

    Try
      ' Fill is used instead of ExecuteNonQuery, so a procedure that returns result sets is still
      ' read to the end.
      theDataAdapter.Fill(theDataSet)
    Catch theLSEx As CyviLio.Obj
      theLSEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
      Throw theLSEx
    Catch ex As Exception
      Dim theLSEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "An Error has occured in RunStoredProcedure", Err.Description)
      Throw theLSEx
    End Try
    ' The result is always 0. Failures are reported only by the exceptions thrown above.
    Return 0

  End Function


  ''' <summary>
  ''' Reads the UDL file as plain text. It skips the first two lines and takes the third, which is
  ''' where such files hold the OLE DB init string. If that line names one of three SQL Server OLE
  ''' DB providers, everything up to and including the "Provider=...;" entry is cut off to leave a
  ''' string SqlClient accepts, and the provider and server-type fields are set. Any other line is
  ''' returned unchanged.
  ''' </summary>
  Protected Function ReadConnectionStringFromUDL() As String

    'The uthereach will not authenticate with MELBERIA.udl because of security issues;  it has been replaced with the StreamReader below.
    Dim sr As New StreamReader(UDLFile)
    Dim str As String
    ' The two discarded lines are the UDL header lines. A file with fewer than three lines leaves
    ' str as Nothing, and the IndexOf calls below then throw NullReferenceException.
    For x As Byte = 0 To 1
      sr.ReadLine()
    Next x
    str = sr.ReadLine
    sr.Close()

    ' Example: "Provider=SQLOLEDB.1;Integrated Security=SSPI;Initial Catalog=X;Data Source=Y" has
    ' its 20-character provider entry found at index 0. The line becomes "Integrated
    ' Security=SSPI;Initial Catalog=X;Data Source=Y".
    If (str.IndexOf("SQLNCLI.1") > -1) _
        OrElse (str.IndexOf("SQLOLEDB.1") > -1) _
        OrElse (str.IndexOf("SQLNCLI10.1") > -1) Then

      mvarServerType = DataServerTypes.SqlServer
      Dim providerSearchString As String = "Provider=SQLNCLI.1;"
      Dim index As Integer = str.IndexOf(providerSearchString)
      If index = -1 Then
        providerSearchString = "Provider=SQLOLEDB.1;"
        index = str.IndexOf(providerSearchString)
        If index = -1 Then
          providerSearchString = "Provider=SQLNCLI10.1;"
          index = str.IndexOf(providerSearchString)
        End If
      End If
      ' The cut starts right after the provider entry's semicolon, so any entries placed before
      ' the provider are dropped along with it.
      str = str.Substring(index + providerSearchString.Length)
      mvarProvider = "System.Data.SqlClient"
    End If
    Return str

  End Function

  ''' <summary>
  ''' Creates the user table and inserts the caller's user name as its only row, both enlisted in
  ''' xac when it is given. The row is then readable by the statements that follow in the same
  ''' session. A Nothing name is stored as "". Each call must be matched by DropUserTable before the
  ''' next WriteUserTable on the connection, or CreateUserTable fails because the table still
  ''' exists.
  ''' </summary>
  Protected Sub WriteUserTable(ByVal userName As String, ByRef xac As SqlTransaction)

    CreateUserTable(xac)
    ' The table name is spliced into the text, while the user name is passed as a parameter. Only
    ' the name is treated as data.
    Dim theCommand As New SqlCommand("Insert Into " & UserTable & " Values (@UserName)", MyConnection)
    With theCommand
      .Parameters.AddWithValue("@UserName", If(userName, ""))
      .CommandTimeout = CommandTimeout
      If xac IsNot Nothing Then
        .Transaction = xac
      End If
      ' The insert uses the same timeout and transaction as the create, so both become durable or
      ' roll back together.
      .ExecuteNonQuery()
    End With

  End Sub

#Region " Parameter Assignment Methods "

  ''' <summary>
  ''' The Boolean is sent as a Char built by GalnoNix.Utility.ConvertBooleanToString.
  ''' </summary>
  Protected Sub AssignParameterValue(ByVal parameters As SqlParameterCollection, ByVal parameterName As String, _
                                     ByVal value As Boolean)

    ' The value sent is the text GalnoNix.Utility.ConvertBooleanToString returns, typed as Char.
    ' Unlike the other overloads, no value is turned into NULL.
    With parameters
      'Convert the boolean to a string
      .AddWithValue(parameterName, GalnoNix.Utility.ConvertBooleanToString(value))
      With DirectCast(.Item(.Count - 1), SqlParameter)
        .SqlDbType = SqlDbType.Char
      End With
    End With

  End Sub

  ''' <summary>
  ''' A DateTime is sent as SQL DateTime, and GalnoNix.Utility.EMPTYDATE is sent as NULL.
  ''' </summary>
  Protected Sub AssignParameterValue(ByVal parameters As SqlParameterCollection, ByVal parameterName As String, _
                                     ByVal value As DateTime)

    With parameters
      .AddWithValue(parameterName, value)
      With DirectCast(.Item(.Count - 1), SqlParameter)
        .SqlDbType = SqlDbType.DateTime
        ' This is how date criteria left at EMPTYDATE, for example an unset StartDate, arrive as
        ' NULL instead of as a real date.
        If value = GalnoNix.Utility.EMPTYDATE Then
          .Value = DBNull.Value
        End If
      End With
    End With

  End Sub

  ''' <summary>
  ''' Doubles are typed Decimal. 12.5 is sent as 12.5, but 0.0 equals Nothing and is sent as NULL,
  ''' so a true zero cannot be passed through this overload.
  ''' </summary>
  Protected Sub AssignParameterValue(ByVal parameters As SqlParameterCollection, ByVal parameterName As String, _
                                      ByVal value As Double)

    With parameters
      .AddWithValue(parameterName, value)
      With DirectCast(.Item(.Count - 1), SqlParameter)
        .SqlDbType = SqlDbType.Decimal
        ' For a Double, comparing with Nothing means comparing with 0.
        If value = Nothing Then
          .Value = DBNull.Value
        End If
      End With
    End With

  End Sub

  ''' <summary>
  ''' An Integer of 0 equals Nothing and is sent as NULL, so an ID or count of zero reaches the
  ''' procedure as NULL. Nonzero values, negative ones included, are sent as they are.
  ''' </summary>
  Protected Sub AssignParameterValue(ByVal parameters As SqlParameterCollection, ByVal parameterName As String, _
                                    ByVal value As Integer)

    With parameters
      .AddWithValue(parameterName, value)
      With DirectCast(.Item(.Count - 1), SqlParameter)
        .SqlDbType = SqlDbType.Int
        ' This is what lets criteria objects leave numeric filters at 0 to mean "not set".
        If value = Nothing Then
          .Value = DBNull.Value
        End If
      End With
    End With

  End Sub

  ''' <summary>
  ''' An empty string is sent as NULL. value.Length is read directly, so a Nothing string throws
  ''' NullReferenceException here, and criteria strings must be "" rather than Nothing.
  ''' </summary>
  Protected Sub AssignParameterValue(ByVal parameters As SqlParameterCollection, ByVal parameterName As String, _
                                     ByVal value As String)

    With parameters
      .AddWithValue(parameterName, value)
      With DirectCast(.Item(.Count - 1), SqlParameter)
        .SqlDbType = SqlDbType.VarChar
        ' The Find routines rely on this rule: unset text filters reach the procedures as NULL,
        ' not as ''.
        If value.Length = 0 Then
          .Value = DBNull.Value
        End If
      End With
    End With

  End Sub

#End Region

  ''' <summary>
  ''' Drops the session temporary table "#" &amp; tableName outside any transaction, so the name
  ''' must be passed without its "#". Errors are rethrown as CyviLio.Obj, with routing added when
  ''' one is already of that type.
  ''' </summary>
  Public Overrides Sub DropTemporaryTable(ByVal tableName As String)

    Try

      Dim theCommand As New SqlCommand

      With theCommand
        ' The name is spliced into the statement text unchecked.
        .CommandText = "Drop Table #" & tableName
        .Connection = DirectCast(MyConnection, SqlConnection)
        .CommandTimeout = CommandTimeout
        .ExecuteNonQuery()
      End With
    Catch theLSEx As CyviLio.Obj
      theLSEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name, _
                            System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
      Throw theLSEx
    Catch ex As Exception
      Dim theLSEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "An Error has occured in DropTemporaryTable", Err.Description)
      Throw theLSEx
    End Try

  End Sub

  ''' <summary>
  ''' The transactional variant used by ExecuteExternal. It runs only when ServerType is SqlServer,
  ''' and its errors propagate unwrapped. Enlisting in xac means the drop is undone if xac rolls
  ''' back.
  ''' </summary>
  Private Overloads Sub DropTemporaryTable(ByVal tableName As String, ByVal xac As SqlTransaction)

    If ServerType = DataServerTypes.SqlServer Then

      Dim theCommand As New SqlCommand

      With theCommand
        .CommandText = "Drop Table #" & tableName
        .Connection = DirectCast(MyConnection, SqlConnection)
        .Transaction = xac
        .CommandTimeout = CommandTimeout
        .ExecuteNonQuery()
      End With

    End If

  End Sub

  ''' <summary>
  ''' Drops the user table, inside xac when one is given, and only when ServerType is SqlServer.
  ''' Callers pair it with WriteUserTable on both the success and the failure path.
  ''' </summary>
  Protected Sub DropUserTable(ByRef xac As SqlTransaction)

    If ServerType = DataServerTypes.SqlServer Then

      Dim theCommand As New SqlCommand

      With theCommand
        .CommandText = "Drop Table " & UserTable
        .Connection = DirectCast(MyConnection, SqlConnection)
        .CommandTimeout = CommandTimeout
        If xac IsNot Nothing Then
          .Transaction = xac
        End If
        Try
          ' A SqlException from the drop, for example when the table does not exist, is swallowed,
          ' so a missing user table never stops a read from returning.
          .ExecuteNonQuery()
        Catch e As SqlException
        End Try
      End With

    End If

  End Sub

#Region " Interface Procedures "

  ''' <summary>
  ''' Each Find routine follows the same pattern as GetReport: a RepeatableRead transaction, a
  ''' UserTable write, Fill, a UserTable drop and a commit. A failed fill drops the user table and
  ''' rolls the transaction back, and the error is rethrown as CyviLio.Obj.
  ''' </summary>
  Public Function FindAuditedData(ByVal dataSelectCriteria As AuditedDataSelectionCriteria) As DataSet Implements INSDataLogic.FindAuditedData

    ' Unlike the other Find routines, the command here is created directly and its connection
    ' assigned by hand. The result is the same, an unenlisted command that gets theTransaction
    ' below.
    Dim theCommand As New SqlCommand
    With theCommand
      .CommandType = CommandType.StoredProcedure
      .CommandText = "Get_AuditedData"
      .Connection = DirectCast(MyConnection, SqlConnection)
      .CommandTimeout = CommandTimeout
      ' These go through the String and DateTime overloads, so an empty TableName and an EMPTYDATE
      ' bound arrive as NULL.
      AssignParameterValue(.Parameters, "TableName", dataSelectCriteria.TableName)
      AssignParameterValue(.Parameters, "StartDate", dataSelectCriteria.StartDate)
      AssignParameterValue(.Parameters, "EndDate", dataSelectCriteria.EndDate)
    End With

    Dim theDataAdapter = New SqlDataAdapter(theCommand)
    Dim theDataSet As DataSet = New DataSet()

    'create a new sql transaction object 
    Dim theTransaction As SqlTransaction = DirectCast(MyConnection.BeginTransaction(IsolationLevel.RepeatableRead), SqlTransaction)
    theCommand.Transaction = theTransaction

    WriteUserTable(dataSelectCriteria.UserName, theTransaction)

    Try
      theDataAdapter.Fill(theDataSet)
    Catch theLSEx As CyviLio.Obj
      theLSEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
      Throw theLSEx
    Catch ex As Exception
      Dim theLSEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "An Error has occured in FindAuditedData", Err.Description)
      DropUserTable(theTransaction)
      theTransaction.Rollback()
      Throw theLSEx
    End Try
    DropUserTable(theTransaction)
    theTransaction.Commit()

    Return theDataSet

  End Function

  ''' <summary>
  ''' Builds the Get_ReportLogData call with twelve filters. Each goes through the overload matching
  ''' its property type, so an unset text, date or zero value arrives as NULL and not as '' or 0.
  ''' </summary>
  Public Function FindBatchReporting(ByVal dataSelectCriteria As BatchReportingSelectionCriteria) As DataSet Implements INSDataLogic.FindBatchReporting

    Dim theCommand As New SqlCommand
    With theCommand
      .CommandType = CommandType.StoredProcedure
      .CommandText = "Get_ReportLogData"
      .Connection = DirectCast(MyConnection, SqlConnection)
      .CommandTimeout = CommandTimeout
      ' The two report IDs bound a range. A bound left at 0 is sent as NULL by the Integer
      ' overload.
      AssignParameterValue(.Parameters, "BeginReportID", dataSelectCriteria.BeginReportID)
      AssignParameterValue(.Parameters, "EndReportID", dataSelectCriteria.EndReportID)
      AssignParameterValue(.Parameters, "ReportBatchNumber", dataSelectCriteria.ReportBatchNumber)
      AssignParameterValue(.Parameters, "ReceiverRIS", dataSelectCriteria.ReceiverRIS)
      AssignParameterValue(.Parameters, "ResponsibleRIS", dataSelectCriteria.ResponsibleRIS)
      AssignParameterValue(.Parameters, "Frequency", dataSelectCriteria.Frequency)
      AssignParameterValue(.Parameters, "ReportName", dataSelectCriteria.ReportName)
      AssignParameterValue(.Parameters, "FileName", dataSelectCriteria.FileName)
      AssignParameterValue(.Parameters, "BeginRunDate", dataSelectCriteria.BeginRunDate)
      AssignParameterValue(.Parameters, "EndRunDate", dataSelectCriteria.EndRunDate)
      AssignParameterValue(.Parameters, "ADCChecked", dataSelectCriteria.ADCChecked)
      AssignParameterValue(.Parameters, "QCChecked", dataSelectCriteria.QCChecked)
    End With

    Dim theDataAdapter = New SqlDataAdapter(theCommand)
    Dim theDataSet As DataSet = New DataSet()

    'create a new sql transaction object 
    Dim theTransaction As SqlTransaction = DirectCast(MyConnection.BeginTransaction(IsolationLevel.RepeatableRead), SqlTransaction)
    theCommand.Transaction = theTransaction

    WriteUserTable(dataSelectCriteria.UserName, theTransaction)

    Try
      theDataAdapter.Fill(theDataSet)
    Catch theLSEx As CyviLio.Obj
      theLSEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
      Throw theLSEx
    Catch ex As Exception
      Dim theLSEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "An Error has occured in FindBatchReporting", Err.Description)
      DropUserTable(theTransaction)
      theTransaction.Rollback()
      Throw theLSEx
    End Try
    DropUserTable(theTransaction)
    theTransaction.Commit()

    Return theDataSet

  End Function

  ''' <summary>
  ''' Chooses the procedure from dataSelectCriteria.TableName. The two header tables share one
  ''' parameter list and differ only in procedure name, with the 288 variant adding ReportingRIS.
  ''' "IAEAReportNumber" then splits on ColumnName. Any other TableName leaves CommandText empty,
  ''' Fill throws, and the error is rethrown as CyviLio.Obj after the rollback.
  ''' </summary>
  Public Function FindIAEA(ByVal dataSelectCriteria As IAEASelectionCriteria) As DataSet Implements INSDataLogic.FindIAEA

    Dim theCommand As SqlCommand = DirectCast(MyConnection.CreateCommand, SqlCommand)
    With theCommand
      .CommandType = CommandType.StoredProcedure
      .CommandTimeout = CommandTimeout
      ' The Case match is exact and case-sensitive, so "iaea207header" matches nothing.
      Select Case dataSelectCriteria.TableName
        Case "IAEA207Header", "IAEA288Header"
          AssignParameterValue(.Parameters, "ShipperRIS", dataSelectCriteria.ShipperRIS)
          AssignParameterValue(.Parameters, "ReceiverRIS", dataSelectCriteria.ReceiverRIS)
          AssignParameterValue(.Parameters, "BeginActionDate", dataSelectCriteria.BeginActionDate)
          AssignParameterValue(.Parameters, "EndActionDate", dataSelectCriteria.EndActionDate)
          AssignParameterValue(.Parameters, "BatchNumber", dataSelectCriteria.BatchNumber)
          AssignParameterValue(.Parameters, "BeginElementWeight", dataSelectCriteria.BeginElementWeight)
          AssignParameterValue(.Parameters, "EndElementWeight", dataSelectCriteria.EndElementWeight)
          AssignParameterValue(.Parameters, "BeginIsotopeWeight", dataSelectCriteria.BeginIsotopeWeight)
          AssignParameterValue(.Parameters, "EndIsotopeWeight", dataSelectCriteria.EndIsotopeWeight)
          AssignParameterValue(.Parameters, "BeginReportNumber", dataSelectCriteria.BeginReportNumber)
          AssignParameterValue(.Parameters, "EndReportNumber", dataSelectCriteria.EndReportNumber)
          AssignParameterValue(.Parameters, "BeginProcessPeriod", dataSelectCriteria.BeginProcessPeriod)
          AssignParameterValue(.Parameters, "EndProcessPeriod", dataSelectCriteria.EndProcessPeriod)
          ' ReportingRIS is added only for the 288 procedure, so the 207 procedure receives one
          ' parameter fewer.
          If dataSelectCriteria.TableName = "IAEA207Header" Then
            .CommandText = "Get_IAEA207HistoricalData"
          Else
            .CommandText = "Get_IAEA288HistoricalData"
            AssignParameterValue(.Parameters, "ReportingRIS", dataSelectCriteria.ReportingRIS)
          End If

        Case "IAEAReportNumber"
          ' ColumnName acts here as a mode switch, not as a column. "Delete" selects the
          ' report-number delete lookup. Equals is case-sensitive, and a Nothing ColumnName throws
          ' NullReferenceException.
          If dataSelectCriteria.ColumnName.Equals("Delete") Then
            AssignParameterValue(.Parameters, "ReportNumber", dataSelectCriteria.BeginReportNumber)
            AssignParameterValue(.Parameters, "RIS", dataSelectCriteria.ReportingRIS)
            AssignParameterValue(.Parameters, "ReportName", dataSelectCriteria.ReportType)
            AssignParameterValue(.Parameters, "StartDate", dataSelectCriteria.BeginActionDate)
            AssignParameterValue(.Parameters, "EndDate", dataSelectCriteria.EndActionDate)
            AssignParameterValue(.Parameters, "FromPeriod", dataSelectCriteria.BeginProcessPeriod)
            AssignParameterValue(.Parameters, "ToPeriod", dataSelectCriteria.EndProcessPeriod)
            .CommandText = "Get_DeleteIAEAReportNumber"

          Else
            AssignParameterValue(.Parameters, "TableName", dataSelectCriteria.TableName)
            AssignParameterValue(.Parameters, "ColumnName", dataSelectCriteria.ColumnName)
            AssignParameterValue(.Parameters, "ReportNumber", dataSelectCriteria.BeginReportNumber)
            AssignParameterValue(.Parameters, "ProcessPeriod", dataSelectCriteria.BeginProcessPeriod)
            AssignParameterValue(.Parameters, "ReportingRIS", dataSelectCriteria.ReportingRIS)
            AssignParameterValue(.Parameters, "ReportType", dataSelectCriteria.ReportType)
            .CommandText = "Get_IAEAReportNumberData"

          End If

      End Select
    End With

    Dim theDataAdapter = New SqlDataAdapter(theCommand)
    Dim theDataSet As DataSet = New DataSet()

    'create a new sql transaction object 
    Dim theTransaction As SqlTransaction = DirectCast(MyConnection.BeginTransaction(IsolationLevel.RepeatableRead), SqlTransaction)
    theCommand.Transaction = theTransaction

    WriteUserTable(dataSelectCriteria.UserName, theTransaction)

    Try
      theDataAdapter.Fill(theDataSet)
    Catch theLSEx As CyviLio.Obj
      theLSEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
      Throw theLSEx
    Catch ex As Exception
      Dim theLSEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "An Error has occured in FindIAEA", Err.Description)
      DropUserTable(theTransaction)
      theTransaction.Rollback()
      Throw theLSEx
    End Try
    DropUserTable(theTransaction)
    theTransaction.Commit()

    Return theDataSet

  End Function

  ''' <summary>
  ''' Works like FindIAEA for the data tables. Both data tables share one procedure and pass
  ''' TableName to it, while "IAEAReportNumber" has three modes chosen by ColumnName: "Delete",
  ''' "ExportXML" or any other value. As in FindIAEA, an unlisted TableName leaves no CommandText
  ''' and fails at Fill.
  ''' </summary>
  Public Function FindIAEAData(ByVal dataSelectCriteria As IAEADataSelectionCriteria) As DataSet Implements INSDataLogic.FindIAEAData

    Dim theCommand As SqlCommand = DirectCast(MyConnection.CreateCommand, SqlCommand)
    With theCommand
      .CommandType = CommandType.StoredProcedure
      .CommandTimeout = CommandTimeout
      Select Case dataSelectCriteria.TableName
        Case "IAEA207Data", "IAEA288Data"
          AssignParameterValue(.Parameters, "ShipperRIS", dataSelectCriteria.ShipperRIS)
          AssignParameterValue(.Parameters, "ReceiverRIS", dataSelectCriteria.ReceiverRIS)
          AssignParameterValue(.Parameters, "BeginActionDate", dataSelectCriteria.BeginActionDate)
          AssignParameterValue(.Parameters, "EndActionDate", dataSelectCriteria.EndActionDate)
          AssignParameterValue(.Parameters, "BatchNumber", dataSelectCriteria.BatchNumber)
          AssignParameterValue(.Parameters, "BeginElementWeight", dataSelectCriteria.BeginElementWeight)
          AssignParameterValue(.Parameters, "EndElementWeight", dataSelectCriteria.EndElementWeight)
          AssignParameterValue(.Parameters, "BeginIsotopeWeight", dataSelectCriteria.BeginIsotopeWeight)
          AssignParameterValue(.Parameters, "EndIsotopeWeight", dataSelectCriteria.EndIsotopeWeight)
          AssignParameterValue(.Parameters, "BeginReportNumber", dataSelectCriteria.BeginReportNumber)
          AssignParameterValue(.Parameters, "EndReportNumber", dataSelectCriteria.EndReportNumber)
          AssignParameterValue(.Parameters, "BeginProcessPeriod", dataSelectCriteria.BeginProcessPeriod)
          AssignParameterValue(.Parameters, "EndProcessPeriod", dataSelectCriteria.EndProcessPeriod)
          AssignParameterValue(.Parameters, "ReportingRIS", dataSelectCriteria.ReportingRIS)
          AssignParameterValue(.Parameters, "TableName", dataSelectCriteria.TableName)


          .CommandText = "Get_IAEAHistoricalData"


        Case "IAEAReportNumber"
          ' In Delete mode the criteria fields are renamed for the procedure. BeginReportNumber
          ' becomes ReportNumber, ReportType becomes ReportName, the action dates become StartDate
          ' and EndDate, and the process periods become FromPeriod and ToPeriod.
          If dataSelectCriteria.ColumnName.Equals("Delete") Then
            AssignParameterValue(.Parameters, "ReportNumber", dataSelectCriteria.BeginReportNumber)
            AssignParameterValue(.Parameters, "RIS", dataSelectCriteria.ReportingRIS)
            AssignParameterValue(.Parameters, "ReportName", dataSelectCriteria.ReportType)
            AssignParameterValue(.Parameters, "StartDate", dataSelectCriteria.BeginActionDate)
            AssignParameterValue(.Parameters, "EndDate", dataSelectCriteria.EndActionDate)
            AssignParameterValue(.Parameters, "FromPeriod", dataSelectCriteria.BeginProcessPeriod)
            AssignParameterValue(.Parameters, "ToPeriod", dataSelectCriteria.EndProcessPeriod)

            .CommandText = "Get_DeleteIAEA2015ReportNumber"

          ElseIf dataSelectCriteria.ColumnName.Equals("ExportXML") Then
            ' The export mode sends only the reporting RIS. All other criteria are ignored.
            AssignParameterValue(.Parameters, "RIS", dataSelectCriteria.ReportingRIS)

            .CommandText = "Get_IAEAXMLExportData"

          Else
            AssignParameterValue(.Parameters, "TableName", dataSelectCriteria.TableName)
            AssignParameterValue(.Parameters, "ColumnName", dataSelectCriteria.ColumnName)
            AssignParameterValue(.Parameters, "ReportNumber", dataSelectCriteria.BeginReportNumber)
            AssignParameterValue(.Parameters, "ProcessPeriod", dataSelectCriteria.BeginProcessPeriod)
            AssignParameterValue(.Parameters, "ReportingRIS", dataSelectCriteria.ReportingRIS)
            AssignParameterValue(.Parameters, "ReportType", dataSelectCriteria.ReportType)
            .CommandText = "Get_IAEA2015ReportNumberData"

          End If

      End Select
    End With

    Dim theDataAdapter = New SqlDataAdapter(theCommand)
    Dim theDataSet As DataSet = New DataSet()

    'create a new sql transaction object 
    Dim theTransaction As SqlTransaction = DirectCast(MyConnection.BeginTransaction(IsolationLevel.RepeatableRead), SqlTransaction)
    theCommand.Transaction = theTransaction

    WriteUserTable(dataSelectCriteria.UserName, theTransaction)

    Try
      theDataAdapter.Fill(theDataSet)
    Catch theLSEx As CyviLio.Obj
      theLSEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
      Throw theLSEx
    Catch ex As Exception
      Dim theLSEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "An Error has occured in FindIAEAData", Err.Description)
      DropUserTable(theTransaction)
      theTransaction.Rollback()
      Throw theLSEx
    End Try
    DropUserTable(theTransaction)
    theTransaction.Commit()

    Return theDataSet

  End Function

  ''' <summary>
  ''' Picks the procedure by scanning My.Application.Info.StackTrace for the names of form methods
  ''' on the current call stack, not by a criteria field. Branches are tested in order and the first
  ''' match wins. Renaming one of those forms or methods, or a method being inlined by the JIT so
  ''' that it no longer appears in the trace, silently changes which procedure runs.
  ''' </summary>
  Public Function FindInventory(ByVal dataSelectCriteria As InventorySelectionCriteria) As DataSet Implements INSDataLogic.FindInventory

    'additional condition added for SAMS
    Dim theCommand As SqlCommand = DirectCast(MyConnection.CreateCommand, SqlCommand)

    ' The first four branches need NS_Utility.Utility.APPLICATIONNAME to equal the fixed name and
    ' the edit-check frame to be absent. The export form with an empty TableName fetches
    ' error-free data for one RIS and date range.
    If NS_Utility.Utility.APPLICATIONNAME = "SAMS" AndAlso My.Application.Info.StackTrace.Contains("SAMSInventoryExportXMLForm") AndAlso dataSelectCriteria.TableName = "" AndAlso My.Application.Info.StackTrace.Contains("MELBERIA.InventoryProcessForm.RunEditChecks()") = False Then

      With theCommand
        .CommandType = CommandType.StoredProcedure
        .CommandText = "SAMS_Get_InventoryErrorFreeData"
        .CommandTimeout = CommandTimeout

        AssignParameterValue(.Parameters, "Ris", dataSelectCriteria.Ris)
        AssignParameterValue(.Parameters, "StartDate", dataSelectCriteria.StartDate)
        AssignParameterValue(.Parameters, "EndDate", dataSelectCriteria.EndDate)

      End With

    ElseIf NS_Utility.Utility.APPLICATIONNAME = "SAMS" AndAlso My.Application.Info.StackTrace.Contains("SAMSInventoryExportXMLForm") AndAlso dataSelectCriteria.TableName = "Export" AndAlso My.Application.Info.StackTrace.Contains("MELBERIA.InventoryProcessForm.RunEditChecks()") = False Then

      ' The same export form with TableName "Export" calls its procedure with no parameters at
      ' all, so every criteria value is ignored.
      With theCommand
        .CommandType = CommandType.StoredProcedure
        .CommandText = "SAMS_Get_InventoryExportData"
        .CommandTimeout = CommandTimeout

      End With

    ElseIf NS_Utility.Utility.APPLICATIONNAME = "SAMS" AndAlso My.Application.Info.StackTrace.Contains("SAMS742CForm") AndAlso My.Application.Info.StackTrace.Contains("MELBERIA.InventoryProcessForm.RunEditChecks()") = False Then

      ' The 742C form is matched whatever TableName holds, and it adds MaterialType to the RIS and
      ' date filters.
      With theCommand
        .CommandType = CommandType.StoredProcedure
        .CommandText = "SAMS_Get_InventoryData742C"
        .CommandTimeout = CommandTimeout

        AssignParameterValue(.Parameters, "Ris", dataSelectCriteria.Ris)
        AssignParameterValue(.Parameters, "StartDate", dataSelectCriteria.StartDate)
        AssignParameterValue(.Parameters, "EndDate", dataSelectCriteria.EndDate)
        AssignParameterValue(.Parameters, "MaterialType", dataSelectCriteria.MaterialType)

      End With

    ElseIf NS_Utility.Utility.APPLICATIONNAME = "SAMS" AndAlso My.Application.Info.StackTrace.Contains("SAMSInventoryHistoricalForm") AndAlso My.Application.Info.StackTrace.Contains("MELBERIA.InventoryProcessForm.RunEditChecks()") = False Then
      ' The historical form uses the same three filters as the error-free export query.
      With theCommand
        .CommandType = CommandType.StoredProcedure
        .CommandText = "SAMS_Get_InventoryHistoricalData"
        .CommandTimeout = CommandTimeout
        AssignParameterValue(.Parameters, "Ris", dataSelectCriteria.Ris)
        AssignParameterValue(.Parameters, "StartDate", dataSelectCriteria.StartDate)
        AssignParameterValue(.Parameters, "EndDate", dataSelectCriteria.EndDate)
      End With
    ElseIf My.Application.Info.StackTrace.Contains("RunEditChecks") Then

      'this is for specific query when edit checks are ran 

      With theCommand
        ' This test matches "RunEditChecks" anywhere in the trace, which also covers the process
        ' form's frame that the branches above exclude. Only RunNumber and WorkDate are sent.
        .CommandType = CommandType.StoredProcedure
        .CommandText = "Get_InventoryDataEditCheck"
        .CommandTimeout = CommandTimeout

        AssignParameterValue(.Parameters, "RunNumber", dataSelectCriteria.RunNumber)
        ' WorkDate is passed as a date without its time part, so its meaning does not depend on
        ' the client's culture.
        AssignParameterValue(.Parameters, "WorkDate", dataSelectCriteria.WorkDate.Date)

      End With


    Else

      ' The general query sends twenty-one filters. Each unset value, whether "" or 0 or
      ' EMPTYDATE, becomes NULL through AssignParameterValue.
      With theCommand
        .CommandType = CommandType.StoredProcedure
        .CommandText = "Get_InventoryDataAll"
        .CommandTimeout = CommandTimeout
        AssignParameterValue(.Parameters, "TableName", dataSelectCriteria.TableName)
        AssignParameterValue(.Parameters, "DateLastUpdated", dataSelectCriteria.DateLastUpdated)
        AssignParameterValue(.Parameters, "ServerName", dataSelectCriteria.ServerName)
        AssignParameterValue(.Parameters, "DatabaseName", dataSelectCriteria.DatabaseName)
        AssignParameterValue(.Parameters, "InventoryPeriodID", dataSelectCriteria.InventoryPeriodID)
        AssignParameterValue(.Parameters, "ProcessID", dataSelectCriteria.ProcessID)
        AssignParameterValue(.Parameters, "MaterialID", dataSelectCriteria.MaterialID)
        AssignParameterValue(.Parameters, "ElementID", dataSelectCriteria.ElementID)
        AssignParameterValue(.Parameters, "IsotopeID", dataSelectCriteria.IsotopeID)
        AssignParameterValue(.Parameters, "Ris", dataSelectCriteria.Ris)
        AssignParameterValue(.Parameters, "StartDate", dataSelectCriteria.StartDate)
        AssignParameterValue(.Parameters, "EndDate", dataSelectCriteria.EndDate)
        AssignParameterValue(.Parameters, "RunNumber", dataSelectCriteria.RunNumber)
        AssignParameterValue(.Parameters, "GeneratedData", dataSelectCriteria.GeneratedData)
        AssignParameterValue(.Parameters, "ExcludeClosedInventoryData", dataSelectCriteria.ExcludeClosedInventoryData)
        AssignParameterValue(.Parameters, "MaterialType", dataSelectCriteria.MaterialType)
        AssignParameterValue(.Parameters, "GenericMaterialType", dataSelectCriteria.GenericMaterialType)
        AssignParameterValue(.Parameters, "SequenceNumberFrom", dataSelectCriteria.SequenceNumberFrom)
        AssignParameterValue(.Parameters, "SequenceNumberTo", dataSelectCriteria.SequenceNumberTo)
        AssignParameterValue(.Parameters, "ProcessPeriod", dataSelectCriteria.ProcessPeriod)
        AssignParameterValue(.Parameters, "ReturnNoRows", dataSelectCriteria.ReturnNoRows)

      End With

    End If

    ' From here on the pattern is shared by every branch, so whichever procedure was chosen runs
    ' under the same transaction and user-table bracket.
    Dim theDataAdapter = New SqlDataAdapter(theCommand)
    Dim theDataSet As DataSet = New DataSet()
    'create a new sql transaction object 
    Dim theTransaction As SqlTransaction = DirectCast(MyConnection.BeginTransaction(IsolationLevel.RepeatableRead), SqlTransaction)
    theCommand.Transaction = theTransaction

    WriteUserTable(dataSelectCriteria.UserName, theTransaction)

    Try
      theDataAdapter.Fill(theDataSet)
    Catch theLSEx As CyviLio.Obj
      theLSEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
      Throw theLSEx
    Catch ex As Exception
      Dim theLSEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "An Error has occured in FindInventory", Err.Description)
      DropUserTable(theTransaction)
      theTransaction.Rollback()
      Throw theLSEx
    End Try
    DropUserTable(theTransaction)
    theTransaction.Commit()
    Return theDataSet

  End Function

  ''' <summary>
  ''' Always calls Get_InventoryAuditDataAll with the RIS, date range and two material-type filters.
  ''' No stack-trace routing is done.
  ''' </summary>
  Public Function FindAuditInventory(ByVal dataSelectCriteria As AuditInventorySelectionCriteria) As DataSet Implements INSDataLogic.FindAuditInventory

    Dim theCommand As SqlCommand = DirectCast(MyConnection.CreateCommand, SqlCommand)

    With theCommand
      .CommandType = CommandType.StoredProcedure
      .CommandText = "Get_InventoryAuditDataAll"
      .CommandTimeout = CommandTimeout
      AssignParameterValue(.Parameters, "Ris", dataSelectCriteria.Ris)
      AssignParameterValue(.Parameters, "StartDate", dataSelectCriteria.StartDate)
      AssignParameterValue(.Parameters, "EndDate", dataSelectCriteria.EndDate)
      AssignParameterValue(.Parameters, "MaterialType", dataSelectCriteria.MaterialType)
      AssignParameterValue(.Parameters, "GenericMaterialType", dataSelectCriteria.GenericMaterialType)

    End With

    Dim theDataAdapter = New SqlDataAdapter(theCommand)
    Dim theDataSet As DataSet = New DataSet()
    'create a new sql transaction object 
    Dim theTransaction As SqlTransaction = DirectCast(MyConnection.BeginTransaction(IsolationLevel.RepeatableRead), SqlTransaction)
    theCommand.Transaction = theTransaction

    WriteUserTable(dataSelectCriteria.UserName, theTransaction)

    Try
      theDataAdapter.Fill(theDataSet)
    Catch theLSEx As CyviLio.Obj
      theLSEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
      Throw theLSEx
    Catch ex As Exception
      ' The wrapped error text names FindInventory, so failures from this method appear in logs
      ' under that name.
      Dim theLSEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "An Error has occured in FindInventory", Err.Description)
      DropUserTable(theTransaction)
      theTransaction.Rollback()
      Throw theLSEx
    End Try
    DropUserTable(theTransaction)
    theTransaction.Commit()
    Return theDataSet

  End Function

  ''' <summary>
  ''' Uses the same stack-trace routing as FindInventory, for material-balance procedures. The 742
  ''' form is split by TableName: "" selects the history query with RIS, dates and MaterialType, and
  ''' "742" selects the print query with only the period ID and generic material type. Any other
  ''' TableName from that form moves on to the later tests.
  ''' </summary>
  Public Function FindMaterialBalance(ByVal dataSelectCriteria As MaterialBalanceSelectionCriteria) As DataSet Implements INSDataLogic.FindMaterialBalance

    Dim theCommand As SqlCommand = DirectCast(MyConnection.CreateCommand, SqlCommand)

    ' Like FindInventory, the export form distinguishes an empty TableName (the error-free data)
    ' from "Export" (a parameterless export query).
    If NS_Utility.Utility.APPLICATIONNAME = "SAMS" AndAlso My.Application.Info.StackTrace.Contains("SAMSMaterialBalanceExportXMLForm") AndAlso dataSelectCriteria.TableName = "" AndAlso My.Application.Info.StackTrace.Contains("MELBERIA.MaterialBalanceProcessForm.RunEditChecks()") = False Then

      With theCommand
        .CommandType = CommandType.StoredProcedure
        .CommandText = "SAMS_Get_MaterialBalanceErrorFreeData"
        .CommandTimeout = CommandTimeout

        AssignParameterValue(.Parameters, "Ris", dataSelectCriteria.Ris)
        AssignParameterValue(.Parameters, "StartDate", dataSelectCriteria.StartDate)
        AssignParameterValue(.Parameters, "EndDate", dataSelectCriteria.EndDate)

      End With

    ElseIf NS_Utility.Utility.APPLICATIONNAME = "SAMS" AndAlso My.Application.Info.StackTrace.Contains("SAMSMaterialBalanceExportXMLForm") AndAlso dataSelectCriteria.TableName = "Export" AndAlso My.Application.Info.StackTrace.Contains("MELBERIA.MaterialBalanceProcessForm.RunEditChecks()") = False Then

      With theCommand
        .CommandType = CommandType.StoredProcedure
        .CommandText = "SAMS_Get_MaterialBalanceExportData"
        .CommandTimeout = CommandTimeout

      End With

    ElseIf NS_Utility.Utility.APPLICATIONNAME = "SAMS" AndAlso My.Application.Info.StackTrace.Contains("SAMS742Form") AndAlso dataSelectCriteria.TableName = "" AndAlso My.Application.Info.StackTrace.Contains("MELBERIA.MaterialBalanceProcessForm.RunEditChecks()") = False Then
      'this is the History CMB 742 report query
      With theCommand
        .CommandType = CommandType.StoredProcedure
        .CommandText = "SAMS_Get_MaterialBalanceData742"
        .CommandTimeout = CommandTimeout

        AssignParameterValue(.Parameters, "Ris", dataSelectCriteria.Ris)
        AssignParameterValue(.Parameters, "StartDate", dataSelectCriteria.StartDate)
        AssignParameterValue(.Parameters, "EndDate", dataSelectCriteria.EndDate)
        AssignParameterValue(.Parameters, "MaterialType", dataSelectCriteria.MaterialType)

      End With

    ElseIf NS_Utility.Utility.APPLICATIONNAME = "SAMS" AndAlso My.Application.Info.StackTrace.Contains("SAMS742Form") AndAlso dataSelectCriteria.TableName = "742" AndAlso My.Application.Info.StackTrace.Contains("MELBERIA.MaterialBalanceProcessForm.RunEditChecks()") = False Then
      'this is the PRINT/Execute CMB 742 report query
      With theCommand
        ' Example: with the 742 form on the stack and TableName "742", only
        ' MaterialBalancePeriodID and GenericMaterialType are sent, and the RIS and dates are
        ' ignored.
        .CommandType = CommandType.StoredProcedure
        .CommandText = "SAMS_Get_MaterialBalancePrint742"
        .CommandTimeout = CommandTimeout

        AssignParameterValue(.Parameters, "MaterialBalancePeriodID", dataSelectCriteria.MaterialBalancePeriodID)
        AssignParameterValue(.Parameters, "GenericMaterialType", dataSelectCriteria.GenericMaterialType)

      End With

    ElseIf NS_Utility.Utility.APPLICATIONNAME = "SAMS" AndAlso My.Application.Info.StackTrace.Contains("SAMSMaterialBalanceHistoricalForm") AndAlso My.Application.Info.StackTrace.Contains("MELBERIA.MaterialBalanceProcessForm.RunEditChecks()") = False Then
      With theCommand
        .CommandType = CommandType.StoredProcedure
        .CommandText = "SAMS_Get_MaterialBalanceHistoricalData"
        .CommandTimeout = CommandTimeout
        AssignParameterValue(.Parameters, "Ris", dataSelectCriteria.Ris)
        AssignParameterValue(.Parameters, "StartDate", dataSelectCriteria.StartDate)
        AssignParameterValue(.Parameters, "EndDate", dataSelectCriteria.EndDate)
      End With

    ElseIf My.Application.Info.StackTrace.Contains("MELBERIA.MaterialBalanceProcessForm.FindDataForEditChecks") Then

      'this is for specific query when edit checks are ran

      With theCommand
        ' This branch matches only the frame MaterialBalanceProcessForm.FindDataForEditChecks
        ' (without "()": Mono writes "FindDataForEditChecks ()"), unlike the looser RunEditChecks
        ' test in FindInventory. WorkDate is passed as a DateTime.
        .CommandType = CommandType.StoredProcedure
        .CommandText = "Get_MaterialBalanceDataEditCheck"
        .CommandTimeout = CommandTimeout

        AssignParameterValue(.Parameters, "RunNumber", dataSelectCriteria.RunNumber)
        AssignParameterValue(.Parameters, "WorkDate", dataSelectCriteria.WorkDate)

      End With


    Else

      ' The general material-balance query takes the same set of filters as the inventory one,
      ' with the period ID and the closed-data flag named for material balance.
      With theCommand
        .CommandType = CommandType.StoredProcedure
        .CommandText = "Get_MaterialBalanceDataAll"
        .CommandTimeout = CommandTimeout
        AssignParameterValue(.Parameters, "TableName", dataSelectCriteria.TableName)
        AssignParameterValue(.Parameters, "DateLastUpdated", dataSelectCriteria.DateLastUpdated)
        AssignParameterValue(.Parameters, "ServerName", dataSelectCriteria.ServerName)
        AssignParameterValue(.Parameters, "DatabaseName", dataSelectCriteria.DatabaseName)
        AssignParameterValue(.Parameters, "MaterialBalancePeriodID", dataSelectCriteria.MaterialBalancePeriodID)
        AssignParameterValue(.Parameters, "ProcessID", dataSelectCriteria.ProcessID)
        AssignParameterValue(.Parameters, "MaterialID", dataSelectCriteria.MaterialID)
        AssignParameterValue(.Parameters, "ElementID", dataSelectCriteria.ElementID)
        AssignParameterValue(.Parameters, "IsotopeID", dataSelectCriteria.IsotopeID)
        AssignParameterValue(.Parameters, "Ris", dataSelectCriteria.Ris)
        AssignParameterValue(.Parameters, "StartDate", dataSelectCriteria.StartDate)
        AssignParameterValue(.Parameters, "EndDate", dataSelectCriteria.EndDate)
        AssignParameterValue(.Parameters, "RunNumber", dataSelectCriteria.RunNumber)
        AssignParameterValue(.Parameters, "GeneratedData", dataSelectCriteria.GeneratedData)
        AssignParameterValue(.Parameters, "ExcludeClosedMaterialBalanceData", dataSelectCriteria.ExcludeClosedMaterialBalanceData)
        AssignParameterValue(.Parameters, "MaterialType", dataSelectCriteria.MaterialType)
        AssignParameterValue(.Parameters, "GenericMaterialType", dataSelectCriteria.GenericMaterialType)
        AssignParameterValue(.Parameters, "SequenceNumberFrom", dataSelectCriteria.SequenceNumberFrom)
        AssignParameterValue(.Parameters, "SequenceNumberTo", dataSelectCriteria.SequenceNumberTo)
        AssignParameterValue(.Parameters, "ProcessPeriod", dataSelectCriteria.ProcessPeriod)
        AssignParameterValue(.Parameters, "ReturnNoRows", dataSelectCriteria.ReturnNoRows)

      End With

    End If
    Dim theDataAdapter = New SqlDataAdapter(theCommand)
    Dim theDataSet As DataSet = New DataSet()
    'create a new sql transaction object 
    Dim theTransaction As SqlTransaction = DirectCast(MyConnection.BeginTransaction(IsolationLevel.RepeatableRead), SqlTransaction)
    theCommand.Transaction = theTransaction

    WriteUserTable(dataSelectCriteria.UserName, theTransaction)

    Try
      theDataAdapter.Fill(theDataSet)
    Catch theLSEx As CyviLio.Obj
      theLSEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
      Throw theLSEx
    Catch ex As Exception
      Dim theLSEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "An Error has occured in FindMaterialBalance", Err.Description)
      DropUserTable(theTransaction)
      theTransaction.Rollback()
      Throw theLSEx
    End Try
    DropUserTable(theTransaction)
    theTransaction.Commit()
    Return theDataSet


  End Function

  ''' <summary>
  ''' Always calls Get_MaterialBalanceAuditDataAll with five filters. Its wrapped error text names
  ''' FindMaterialBalance.
  ''' </summary>
  Public Function FindAuditMaterialBalance(ByVal dataSelectCriteria As MaterialBalanceAuditSelectionCriteria) As DataSet Implements INSDataLogic.FindAuditMaterialBalance

    Dim theCommand As SqlCommand = DirectCast(MyConnection.CreateCommand, SqlCommand)

    With theCommand
      .CommandType = CommandType.StoredProcedure
      .CommandText = "Get_MaterialBalanceAuditDataAll"
      .CommandTimeout = CommandTimeout
      AssignParameterValue(.Parameters, "Ris", dataSelectCriteria.Ris)
      AssignParameterValue(.Parameters, "StartDate", dataSelectCriteria.StartDate)
      AssignParameterValue(.Parameters, "EndDate", dataSelectCriteria.EndDate)
      AssignParameterValue(.Parameters, "MaterialType", dataSelectCriteria.MaterialType)
      AssignParameterValue(.Parameters, "GenericMaterialType", dataSelectCriteria.GenericMaterialType)

    End With

    Dim theDataAdapter = New SqlDataAdapter(theCommand)
    Dim theDataSet As DataSet = New DataSet()
    'create a new sql transaction object 
    Dim theTransaction As SqlTransaction = DirectCast(MyConnection.BeginTransaction(IsolationLevel.RepeatableRead), SqlTransaction)
    theCommand.Transaction = theTransaction

    WriteUserTable(dataSelectCriteria.UserName, theTransaction)

    Try
      theDataAdapter.Fill(theDataSet)
    Catch theLSEx As CyviLio.Obj
      theLSEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
      Throw theLSEx
    Catch ex As Exception
      Dim theLSEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "An Error has occured in FindMaterialBalance", Err.Description)
      DropUserTable(theTransaction)
      theTransaction.Rollback()
      Throw theLSEx
    End Try
    DropUserTable(theTransaction)
    theTransaction.Commit()
    Return theDataSet

  End Function

  ''' <summary>
  ''' Picks a transaction procedure in this order: the two application-specific forms found in the
  ''' stack trace, then the BackReference criteria flag equal to "Y", then the RunCompatability,
  ''' RunTRED and RunEditChecks frames, and finally the general query. Because the flag is tested
  ''' after the form checks, a back-reference request made from one of those forms runs the form's
  ''' procedure instead.
  ''' </summary>
  Public Function FindTransaction(ByVal dataSelectCriteria As TransactionSelectionCriteria) As DataSet Implements INSDataLogic.FindTransaction

    'Additional condition added for SAMS.
    Dim theCommand As SqlCommand = DirectCast(MyConnection.CreateCommand, SqlCommand)

    ' Any error while building the command is shown in a message box and then thrown, so no query
    ' runs on a partly built command.
    Try
      ' The export form fetches error-free transactions by shipper and receiver RIS, transfer
      ' number and fiscal year.
      If NS_Utility.Utility.APPLICATIONNAME = "SAMS" AndAlso My.Application.Info.StackTrace.Contains("SAMSTransactionExportXMLForm") Then

        With theCommand
          .CommandType = CommandType.StoredProcedure
          .CommandText = "SAMS_Get_TransactionErrorFreeData"
          .CommandTimeout = CommandTimeout
          AssignParameterValue(.Parameters, "ShipperRis", dataSelectCriteria.ShipperRis)
          AssignParameterValue(.Parameters, "ReceiverRis", dataSelectCriteria.ReceiverRis)
          AssignParameterValue(.Parameters, "TransferNumber", dataSelectCriteria.TransferNumber)
          AssignParameterValue(.Parameters, "FiscalYear", dataSelectCriteria.FiscalYear)
        End With

      ElseIf NS_Utility.Utility.APPLICATIONNAME = "SAMS" AndAlso My.Application.Info.StackTrace.Contains("SAMSTransactionHistoricalForm") Then

        With theCommand
          .CommandType = CommandType.StoredProcedure
          .CommandText = "SAMS_Get_TransactionHistoricalData"
          .CommandTimeout = CommandTimeout
          AssignParameterValue(.Parameters, "ShipperRis", dataSelectCriteria.ShipperRis)
          AssignParameterValue(.Parameters, "ReceiverRIS", dataSelectCriteria.ReceiverRis)
          AssignParameterValue(.Parameters, "TransferNumber", dataSelectCriteria.TransferNumber)
          AssignParameterValue(.Parameters, "FiscalYear", dataSelectCriteria.FiscalYear)
        End With

      ElseIf dataSelectCriteria.BackReference = "Y" Then

        ' The back-reference query sends the general filter set plus the BackReference value
        ' itself.
        With theCommand
          .CommandType = CommandType.StoredProcedure
          .CommandText = "Get_TransactionBackReferenceData"
          .CommandTimeout = CommandTimeout
          AssignParameterValue(.Parameters, "TableName", dataSelectCriteria.TableName)
          AssignParameterValue(.Parameters, "DateLastUpdated", dataSelectCriteria.DateLastUpdated)
          AssignParameterValue(.Parameters, "ServerName", dataSelectCriteria.ServerName)
          AssignParameterValue(.Parameters, "DatabaseName", dataSelectCriteria.DatabaseName)
          AssignParameterValue(.Parameters, "ShipperRis", dataSelectCriteria.ShipperRis)
          AssignParameterValue(.Parameters, "ReceiverRis", dataSelectCriteria.ReceiverRis)
          AssignParameterValue(.Parameters, "StartDate", dataSelectCriteria.StartDate)
          AssignParameterValue(.Parameters, "EndDate", dataSelectCriteria.EndDate)
          AssignParameterValue(.Parameters, "RunNumber", dataSelectCriteria.RunNumber)
          AssignParameterValue(.Parameters, "GeneratedData", dataSelectCriteria.GeneratedData)
          AssignParameterValue(.Parameters, "ExcludeHistoricalData", dataSelectCriteria.ExcludeHistoricalTransactionData)
          AssignParameterValue(.Parameters, "MaterialType", dataSelectCriteria.MaterialType)
          AssignParameterValue(.Parameters, "GenericMaterialType", dataSelectCriteria.GenericMaterialType)
          AssignParameterValue(.Parameters, "TransferNumber", dataSelectCriteria.TransferNumber)
          AssignParameterValue(.Parameters, "FiscalYear", dataSelectCriteria.FiscalYear)
          AssignParameterValue(.Parameters, "ProcessPeriod", dataSelectCriteria.ProcessPeriod)
          AssignParameterValue(.Parameters, "ReturnNoRows", dataSelectCriteria.ReturnNoRows)
          AssignParameterValue(.Parameters, "BackReference", dataSelectCriteria.BackReference)

        End With

      ElseIf My.Application.Info.StackTrace.Contains("RunCompatability") Then

        ' The compatibility and TRED queries send only the table, server, database and
        ' process-period filters.
        With theCommand
          .CommandType = CommandType.StoredProcedure
          .CommandText = "Get_TransactionCompatabilityData"
          .CommandTimeout = CommandTimeout
          AssignParameterValue(.Parameters, "TableName", dataSelectCriteria.TableName)
          AssignParameterValue(.Parameters, "DateLastUpdated", dataSelectCriteria.DateLastUpdated)
          AssignParameterValue(.Parameters, "ServerName", dataSelectCriteria.ServerName)
          AssignParameterValue(.Parameters, "DatabaseName", dataSelectCriteria.DatabaseName)
          AssignParameterValue(.Parameters, "ProcessPeriod", dataSelectCriteria.ProcessPeriod)

        End With
      ElseIf My.Application.Info.StackTrace.Contains("RunTRED") Then
        With theCommand
          .CommandType = CommandType.StoredProcedure
          .CommandText = "Get_TransactionTREDData"
          .CommandTimeout = CommandTimeout
          AssignParameterValue(.Parameters, "TableName", dataSelectCriteria.TableName)
          AssignParameterValue(.Parameters, "DateLastUpdated", dataSelectCriteria.DateLastUpdated)
          AssignParameterValue(.Parameters, "ServerName", dataSelectCriteria.ServerName)
          AssignParameterValue(.Parameters, "DatabaseName", dataSelectCriteria.DatabaseName)
          AssignParameterValue(.Parameters, "ProcessPeriod", dataSelectCriteria.ProcessPeriod)

        End With
      ElseIf My.Application.Info.StackTrace.Contains("RunEditChecks") Then
        With theCommand
          .CommandType = CommandType.StoredProcedure
          .CommandText = "Get_TransactionDataEditCheck"
          .CommandTimeout = CommandTimeout
          ' The edit-check procedure takes the previous run, so RunNumber is sent as
          ' PreviousRunNumber and StartDate as PreviousWorkDate.
          AssignParameterValue(.Parameters, "PreviousRunNumber", dataSelectCriteria.RunNumber)
          AssignParameterValue(.Parameters, "PreviousWorkDate", dataSelectCriteria.StartDate)

        End With

      Else
        With theCommand

          .CommandType = CommandType.StoredProcedure
          .CommandText = "Get_TransactionDataAll"
          .CommandTimeout = CommandTimeout
          AssignParameterValue(.Parameters, "TableName", dataSelectCriteria.TableName)
          AssignParameterValue(.Parameters, "DateLastUpdated", dataSelectCriteria.DateLastUpdated)
          AssignParameterValue(.Parameters, "ServerName", dataSelectCriteria.ServerName)
          AssignParameterValue(.Parameters, "DatabaseName", dataSelectCriteria.DatabaseName)
          AssignParameterValue(.Parameters, "ShipperRis", dataSelectCriteria.ShipperRis)
          AssignParameterValue(.Parameters, "ReceiverRis", dataSelectCriteria.ReceiverRis)
          AssignParameterValue(.Parameters, "StartDate", dataSelectCriteria.StartDate)
          AssignParameterValue(.Parameters, "EndDate", dataSelectCriteria.EndDate)
          AssignParameterValue(.Parameters, "RunNumber", dataSelectCriteria.RunNumber)
          AssignParameterValue(.Parameters, "GeneratedData", dataSelectCriteria.GeneratedData)
          AssignParameterValue(.Parameters, "ExcludeHistoricalData", dataSelectCriteria.ExcludeHistoricalTransactionData)
          AssignParameterValue(.Parameters, "MaterialType", dataSelectCriteria.MaterialType)
          AssignParameterValue(.Parameters, "GenericMaterialType", dataSelectCriteria.GenericMaterialType)
          AssignParameterValue(.Parameters, "TransferNumber", dataSelectCriteria.TransferNumber)
          AssignParameterValue(.Parameters, "FiscalYear", dataSelectCriteria.FiscalYear)
          AssignParameterValue(.Parameters, "ProcessPeriod", dataSelectCriteria.ProcessPeriod)
          AssignParameterValue(.Parameters, "ReturnNoRows", dataSelectCriteria.ReturnNoRows)

        End With
      End If
    Catch ex As Exception
      MsgBox("Error in NSDataLogic.FindTransaction " & ex.Message)
      Dim theLSEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "An Error has occured in FindTransaction", Err.Description)
      Throw theLSEx
    End Try

    Dim theDataAdapter = New SqlDataAdapter(theCommand)
    Dim theDataSet As DataSet = New DataSet()
    'create a new sql transaction object 
    Dim theTransaction As SqlTransaction = DirectCast(MyConnection.BeginTransaction(IsolationLevel.RepeatableRead), SqlTransaction)
    theCommand.Transaction = theTransaction

    WriteUserTable(dataSelectCriteria.UserName, theTransaction)

    Try
      theDataAdapter.Fill(theDataSet)
    Catch theLSEx As CyviLio.Obj
      theLSEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
      Throw theLSEx
    Catch ex As Exception
      ' The message box appears before the user table is dropped and the transaction is rolled
      ' back, so the transaction stays open until the user dismisses it.
      MsgBox("Error in NSDataLogic.FindTransaction " & ex.Message)
      Dim theLSEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "An Error has occured in FindTransaction", Err.Description)
      DropUserTable(theTransaction)
      theTransaction.Rollback()
      Throw theLSEx
    End Try
    DropUserTable(theTransaction)
    theTransaction.Commit()
    Return theDataSet

  End Function

  ''' <summary>
  ''' Always calls Get_CommunicationsDataAll with eleven filters. Serial numbers and both date pairs
  ''' act as ranges, and unset bounds go as NULL.
  ''' </summary>
  Public Function FindCommunications(ByVal dataSelectCriteria As CommunicationsSelectionCriteria) As DataSet Implements INSDataLogic.FindCommunications

    Dim theCommand As SqlCommand = DirectCast(MyConnection.CreateCommand, SqlCommand)

    With theCommand
      .CommandType = CommandType.StoredProcedure
      .CommandText = "Get_CommunicationsDataAll"
      .CommandTimeout = CommandTimeout
      AssignParameterValue(.Parameters, "TableName", dataSelectCriteria.TableName)
      AssignParameterValue(.Parameters, "DateLastUpdated", dataSelectCriteria.DateLastUpdated)
      AssignParameterValue(.Parameters, "ServerName", dataSelectCriteria.ServerName)
      AssignParameterValue(.Parameters, "DatabaseName", dataSelectCriteria.DatabaseName)
      AssignParameterValue(.Parameters, "SerialNumberFrom", dataSelectCriteria.SerialNumberFrom)
      AssignParameterValue(.Parameters, "SerialNumberTo", dataSelectCriteria.SerialNumberTo)
      AssignParameterValue(.Parameters, "ActivityStartDate", dataSelectCriteria.ActivityStartDate)
      AssignParameterValue(.Parameters, "ActivityEndDate", dataSelectCriteria.ActivityEndDate)
      AssignParameterValue(.Parameters, "CaptureStartDate", dataSelectCriteria.CaptureStartDate)
      AssignParameterValue(.Parameters, "CaptureEndDate", dataSelectCriteria.CaptureEndDate)
      AssignParameterValue(.Parameters, "ReturnNoRows", dataSelectCriteria.ReturnNoRows)


    End With

    Dim theDataAdapter = New SqlDataAdapter(theCommand)
    Dim theDataSet As DataSet = New DataSet()
    'create a new sql transaction object 
    Dim theTransaction As SqlTransaction = DirectCast(MyConnection.BeginTransaction(IsolationLevel.RepeatableRead), SqlTransaction)
    theCommand.Transaction = theTransaction

    WriteUserTable(dataSelectCriteria.Username, theTransaction)

    Try
      theDataAdapter.Fill(theDataSet)
    Catch theLSEx As CyviLio.Obj
      theLSEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
      Throw theLSEx
    Catch ex As Exception
      Dim theLSEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "An Error has occured in FindTransaction", Err.Description)
      DropUserTable(theTransaction)
      theTransaction.Rollback()
      Throw theLSEx
    End Try
    DropUserTable(theTransaction)
    theTransaction.Commit()
    Return theDataSet

  End Function

  ''' <summary>
  ''' Calls the transaction audit procedure with the same filter set as the general transaction
  ''' query.
  ''' </summary>
  Public Function FindAuditTransaction(ByVal dataSelectCriteria As AuditTransactionSelectionCriteria) As DataSet Implements INSDataLogic.FindAuditTransaction

    Dim theCommand As SqlCommand = DirectCast(MyConnection.CreateCommand, SqlCommand)

    With theCommand

      .CommandType = CommandType.StoredProcedure
      .CommandText = "Get_TransactionAuditDataAll"
      .CommandTimeout = CommandTimeout
      AssignParameterValue(.Parameters, "TableName", dataSelectCriteria.TableName)
      AssignParameterValue(.Parameters, "DateLastUpdated", dataSelectCriteria.DateLastUpdated)
      AssignParameterValue(.Parameters, "ServerName", dataSelectCriteria.ServerName)
      AssignParameterValue(.Parameters, "DatabaseName", dataSelectCriteria.DatabaseName)
      AssignParameterValue(.Parameters, "ShipperRis", dataSelectCriteria.ShipperRis)
      AssignParameterValue(.Parameters, "ReceiverRis", dataSelectCriteria.ReceiverRis)
      AssignParameterValue(.Parameters, "StartDate", dataSelectCriteria.StartDate)
      AssignParameterValue(.Parameters, "EndDate", dataSelectCriteria.EndDate)
      AssignParameterValue(.Parameters, "RunNumber", dataSelectCriteria.RunNumber)
      AssignParameterValue(.Parameters, "GeneratedData", dataSelectCriteria.GeneratedData)
      ' The criteria property ExcludeHistoricalTransactionData is sent under the shorter parameter
      ' name the procedure expects.
      AssignParameterValue(.Parameters, "ExcludeHistoricalData", dataSelectCriteria.ExcludeHistoricalTransactionData)
      AssignParameterValue(.Parameters, "MaterialType", dataSelectCriteria.MaterialType)
      AssignParameterValue(.Parameters, "GenericMaterialType", dataSelectCriteria.GenericMaterialType)
      AssignParameterValue(.Parameters, "TransferNumber", dataSelectCriteria.TransferNumber)
      AssignParameterValue(.Parameters, "FiscalYear", dataSelectCriteria.FiscalYear)
      AssignParameterValue(.Parameters, "ProcessPeriod", dataSelectCriteria.ProcessPeriod)
      AssignParameterValue(.Parameters, "ReturnNoRows", dataSelectCriteria.ReturnNoRows)

    End With

    Dim theDataAdapter = New SqlDataAdapter(theCommand)
    Dim theDataSet As DataSet = New DataSet()
    'create a new sql transaction object 
    Dim theTransaction As SqlTransaction = DirectCast(MyConnection.BeginTransaction(IsolationLevel.RepeatableRead), SqlTransaction)
    theCommand.Transaction = theTransaction

    WriteUserTable(dataSelectCriteria.UserName, theTransaction)

    Try
      theDataAdapter.Fill(theDataSet)
    Catch theLSEx As CyviLio.Obj
      theLSEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
      Throw theLSEx
    Catch ex As Exception
      Dim theLSEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "An Error has occured in FindTransaction", Err.Description)
      DropUserTable(theTransaction)
      theTransaction.Rollback()
      Throw theLSEx
    End Try
    DropUserTable(theTransaction)
    theTransaction.Commit()
    Return theDataSet

  End Function
#End Region

#Region " SaveDataSet Routines "

  ''' <summary>
  ''' Maps a table name to the identity column that AssignIDs renumbers. The match is done in upper
  ''' case, so any casing of the table name works. "" means the table has no client-assigned ID, and
  ''' AssignIDs then leaves its rows untouched.
  ''' </summary>
  Protected Overrides Function DetermineIdentityColumn(ByVal tableName As String) As String

    ' Tables that share a column name, such as the material tables all using MaterialID, still get
    ' separate ranges, because AssignIDs reads Max() for each table on its own.
    Select Case tableName.ToUpper
      Case "TRANSFERSERIES"
        Return "SeriesID"

      Case "TRANSACTIONHEADER"
        Return "VersionID"

      Case "TRANSACTIONOBLIGATIONMATERIAL", "COMLINK741OBLIGATION"
        Return "ObligationID"

      Case "COMHEADER"
        Return "HeaderId"

      Case "COMBATCH"
        Return "ComBatchId"

      Case "COMLINKCOM"
        Return "PARENTID"

      Case "COMLINK741HEADER"
        Return "LINK741HEADERID"

      Case "INVENTORYREPORTDATE"
        Return "InventoryPeriodID"

      Case "INVENTORYCONCISENOTES"
        Return "ConciseNotesID"

      Case "MATERIALBALANCEREPORTDATE"
        Return "MaterialBalancePeriodID"

      Case "TRANSACTIONMATERIAL", "INVENTORYMATERIAL", "MATERIALBALANCEMATERIAL", "COMMATERIAL", "COMLINK741MATERIAL"
        Return "MaterialID"

      Case "TRANSACTIONELEMENT", "TRANSACTIONOBLIGATIONELEMENT", "INVENTORYELEMENT", "MATERIALBALANCEELEMENT"
        Return "ElementID"

      Case "TRANSACTIONISOTOPE", "TRANSACTIONOBLIGATIONISOTOPE", "INVENTORYISOTOPE", "MATERIALBALANCEISOTOPE"
        Return "IsotopeID"

      Case "TRANSACTIONPROCESS", "INVENTORYPROCESS", "MATERIALBALANCEPROCESS"
        Return "ProcessID"

      Case "COMPCODE"
        Return "CompCodeID"

      Case "COMPCODEMATERIAL"
        Return "CompCodeMaterialID"

      Case "CONTRACT"
        Return "ContractID"

      Case "CONTRACTDETAILLINES"
        Return "ContractDetailLinesID"

      Case "INMTSMATERIAL"
        Return "INMTSMaterialID"

      Case "INMTSORIGINATIONINTERMEDIATERIS"
        Return "INMTSOriginationIntermediateRISID"

      Case "INTERNATIONALNUCLEARMATERIALTRACKING"
        Return "INMTSID"

      Case "PREVIOUSPROJECTNUMBER"
        Return "PreviousProjectNumberID"

      Case "PROJECTNUMBER"
        Return "ProjectNumberID"

      Case "REPORTAUTORUN"
        Return "ReportAutoRunID"

      Case "REPORTID"
        Return "ReportKeyID"

      Case "IAEA207HEADER", "IAEA288HEADER"
        Return "IAEAVersionID"

      Case "IAEA288MATERIAL", "IAEA207MATERIAL"
        Return "IAEAMaterialID"

      Case Else
        Return ""
    End Select

  End Function

  ''' <summary>
  ''' Replaces the temporary IDs on a table's Added rows with values above the highest ID stored on
  ''' the server. A negative temp ID t becomes max - t, and a row with no ID is numbered above
  ''' those. CheckSecondaryIDs then applies the same max - t rule to child rows. Example: with a
  ''' stored max of 100 and added rows holding -1, -2 and DBNull, they become 101, 102 and 103.
  ''' </summary>
  Protected Sub AssignIDs(ByVal table As DataTable, ByVal xac As SqlTransaction, ByVal data As DataSet)

    Dim currentTempID As Integer = 1
    Dim hasLargerID As Boolean = False
    ' Only rows added since the last AcceptChanges are selected, so modified and unchanged rows
    ' keep their IDs.
    Dim newRows() As DataRow = table.Select(Nothing, _
                                             Nothing, _
                                             DataViewRowState.Added)

    If newRows.Length <= 0 Then
      Return
    End If

    Dim columnName As String = DetermineIdentityColumn(table.TableName)
    If columnName.Length <= 0 Then
      Return
    End If

    Dim theCommand As SqlCommand
    ' Coalesce turns an empty table into 0. The query runs inside xac, and the table and column
    ' names are spliced into the text.
    theCommand = New SqlCommand("Select Coalesce(Max(" & columnName & "), 0) From " & table.TableName, MyConnection, xac)
    theCommand.CommandTimeout = CommandTimeout
    Dim currentMaxID As Integer = CInt(theCommand.ExecuteScalar())

    ' Rows without an ID are numbered above the IDs that the negative temporary IDs are given below.
    Dim lowestTempID As Integer = 0
    For Each theRow As DataRow In newRows
      ' lowestTempID ends as the most negative temp ID among the added rows, or 0 if none is
      ' negative. With -1 and -2 present it is -2, so empty-ID rows start at max + 2 + 1.
      If Not IsDBNull(theRow(columnName)) AndAlso CInt(theRow(columnName)) < lowestTempID Then lowestTempID = CInt(theRow(columnName))
    Next

    'The currentID should be negative in order to avoid conflicts with actual ids.
    If currentMaxID < 0 Then
      hasLargerID = True
      currentMaxID = 0
    End If

    ' When hasLargerID is set (the stored maximum was negative), every added row is numbered 1, 2,
    ' 3 in row order, whatever it held.
    For Each theRow As DataRow In newRows
      'If the currentID is larger than all other ID's in DB currently, assign it
      'the maxID.
      If hasLargerID Then
        'Assign the new ID
        currentMaxID += 1
        theRow.Item(columnName) = currentMaxID
      Else
        'Other wise number it above the stored IDs so no conflicts can rise.
        ' Four cases to handle:
        '   1) We retrieved a new Identity column from the client
        '   2) We are adding a row saved from a previous call to SaveDataSet that has not been reloaded
        '   3) We are adding a record that contains a temp identity from an import
        '   4) We are adding a record that is replacing an existing record (matching a specific set of primary keys)
        '       we retrieved the old ID for that record and set the ID for this record to the old ID, before adding
        '       We don't want the old ID since it has already been deleted, so it needs to be modified in the same way
        '       it was modified prior to storing it in the deleted list.
        If theRow(columnName).GetType.Name.ToUpper = "DBNULL" Then
          ' Example: max 100, lowestTempID -2, so the first empty-ID row gets 100 + 2 + 1 = 103,
          ' the next 104. These never collide with 101 and 102, which the -1 and -2 rows receive.
          theRow.Item(columnName) = currentMaxID - lowestTempID + currentTempID
          currentTempID = currentTempID + 1
        Else
          If CInt(theRow(columnName)) < 0 Then
            ' A negative temp ID t becomes currentMaxID - t, for example -1 becomes 101 when the
            ' max is 100. Positive IDs are left as supplied.
            theRow.Item(columnName) = currentMaxID - Convert.ToInt32(theRow(columnName))
          End If
        End If
      End If
    Next
    'Since the tempID for this table could have been modified, check to see if there are any secondary tables
    'that also use this ID as a primary/secondary table key.
    CheckSecondaryIDs(table.TableName, columnName, 0, currentMaxID, data)

  End Sub

  ''' <summary>
  ''' Only Added rows in child tables are touched, and only when their foreign key is negative. Each
  ''' child table named here must exist in the DataSet whenever its parent is passed, or data.Tables
  ''' returns Nothing and Select throws. The key column in those rows must not be DBNull, because
  ''' Convert.ToInt32 throws InvalidCastException on it; only the loops that check IsDBNull (columns
  ''' a row may leave empty, such as a process detail's MaterialID or ObligationID) skip it.
  ''' </summary>
  Protected Overrides Sub CheckSecondaryIDs(ByVal primaryTable As String, ByVal columnName As String, ByVal _
                                  oldValue As Integer, ByVal newValue As Integer, ByVal data As DataSet)

    ' For each parent table, children whose foreign key still holds a negative temp ID get
    ' newValue - tempID, the same number AssignIDs gave the parent row with that temp ID. Example:
    ' newValue 100 turns a child's -3 into 103, matching its parent. oldValue is not read. The
    ' columnName test makes sure only the parent's identity column triggers the update.
    Select Case primaryTable.ToUpper

      ' A transfer series hands its SeriesID to header rows and to obligation-material rows. For
      ' the obligation-material rows, DBNull is allowed and skipped.
      Case "TRANSFERSERIES"
        If columnName.ToUpper = "SERIESID" Then
          'Assume columnName = SeriesID
          For Each theRow As DataRow In data.Tables("TRANSACTIONHEADER").Select(Nothing, _
                                                                                Nothing, _
                                                                                DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("SeriesID")) < 0 Then
              theRow.Item("SeriesID") = newValue - Convert.ToInt32(theRow.Item("SeriesID"))
            End If
          Next

          For Each theRow As DataRow In data.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select(Nothing, _
                                                                                            Nothing, _
                                                                                            DataViewRowState.Added)
            If Not IsDBNull(theRow.Item("SeriesID")) AndAlso Convert.ToInt32(theRow.Item("SeriesID")) < 0 Then
              theRow.Item("SeriesID") = newValue - Convert.ToInt32(theRow.Item("SeriesID"))
            End If
          Next
        End If

      ' A header's VersionID is handed to its materials, obligation materials, processes and
      ' concise notes. All four must hold a non-null VersionID on their added rows.
      Case "TRANSACTIONHEADER"
        If columnName.ToUpper = "VERSIONID" Then
          'Assume columnName = VersionID
          For Each theRow As DataRow In data.Tables("TRANSACTIONMATERIAL").Select(Nothing, _
                                                                                  Nothing, _
                                                                                  DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("VersionID")) < 0 Then
              theRow.Item("VersionID") = newValue - Convert.ToInt32(theRow.Item("VersionID"))
            End If
          Next

          For Each theRow As DataRow In data.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select(Nothing, _
                                                                                            Nothing, _
                                                                                            DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("VersionID")) < 0 Then
              theRow.Item("VersionID") = newValue - Convert.ToInt32(theRow.Item("VersionID"))
            End If
          Next

          For Each theRow As DataRow In data.Tables("TRANSACTIONPROCESS").Select(Nothing, _
                                                                                 Nothing, _
                                                                                 DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("VersionID")) < 0 Then
              theRow.Item("VersionID") = newValue - Convert.ToInt32(theRow.Item("VersionID"))
            End If
          Next

          For Each theRow As DataRow In data.Tables("TRANSACTIONCONCISENOTES").Select(Nothing, _
                                                                                      Nothing, _
                                                                                      DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("VersionID")) < 0 Then
              theRow.Item("VersionID") = newValue - Convert.ToInt32(theRow.Item("VersionID"))
            End If
          Next
        End If

      ' A material's ID is handed to elements (where it is required), and to concise notes and
      ' process details (where it may be DBNull).
      Case "TRANSACTIONMATERIAL"
        If columnName.ToUpper = "MATERIALID" Then
          'Assume columnName = MaterialID
          For Each theRow As DataRow In data.Tables("TRANSACTIONELEMENT").Select(Nothing, _
                                                                                 Nothing, _
                                                                                 DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("MaterialID")) < 0 Then
              theRow.Item("MaterialID") = newValue - Convert.ToInt32(theRow.Item("MaterialID"))
            End If
          Next

          For Each theRow As DataRow In data.Tables("TRANSACTIONCONCISENOTES").Select(Nothing, _
                                                                                      Nothing, _
                                                                                      DataViewRowState.Added)
            If Not IsDBNull(theRow.Item("MaterialID")) AndAlso Convert.ToInt32(theRow.Item("MaterialID")) < 0 Then
              theRow.Item("MaterialID") = newValue - Convert.ToInt32(theRow.Item("MaterialID"))
            End If
          Next

          For Each theRow As DataRow In data.Tables("TRANSACTIONPROCESSDETAIL").Select(Nothing, _
                                                                                       Nothing, _
                                                                                       DataViewRowState.Added)
            ' Process-detail rows may belong to a material or to an obligation, so each of those
            ' two keys may be empty here.
            If Not IsDBNull(theRow.Item("MaterialID")) AndAlso Convert.ToInt32(theRow.Item("MaterialID")) < 0 Then
              theRow.Item("MaterialID") = newValue - Convert.ToInt32(theRow.Item("MaterialID"))
            End If
          Next
        End If

      Case "TRANSACTIONOBLIGATIONMATERIAL"
        If columnName.ToUpper = "OBLIGATIONID" Then
          'Assume columnName = ObligationID
          For Each theRow As DataRow In data.Tables("TRANSACTIONOBLIGATIONELEMENT").Select(Nothing, _
                                                                                           Nothing, _
                                                                                           DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("ObligationID")) < 0 Then
              theRow.Item("ObligationID") = newValue - Convert.ToInt32(theRow.Item("ObligationID"))
            End If
          Next

          For Each theRow As DataRow In data.Tables("TRANSACTIONPROCESSDETAIL").Select(Nothing, _
                                                                                       Nothing, _
                                                                                       DataViewRowState.Added)
            If Not IsDBNull(theRow.Item("ObligationID")) AndAlso Convert.ToInt32(theRow.Item("ObligationID")) < 0 Then
              theRow.Item("ObligationID") = newValue - Convert.ToInt32(theRow.Item("ObligationID"))
            End If
          Next
        End If

      Case "TRANSACTIONELEMENT"
        If columnName.ToUpper = "ELEMENTID" Then
          'Assume columnName = ElementID
          For Each theRow As DataRow In data.Tables("TRANSACTIONISOTOPE").Select(Nothing, _
                                                                                 Nothing, _
                                                                                 DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("ElementID")) < 0 Then
              theRow.Item("ElementID") = newValue - Convert.ToInt32(theRow.Item("ElementID"))
            End If
          Next
        End If

      Case "TRANSACTIONOBLIGATIONELEMENT"
        If columnName.ToUpper = "ELEMENTID" Then
          'Assume columnName = ElementID
          For Each theRow As DataRow In data.Tables("TRANSACTIONOBLIGATIONISOTOPE").Select(Nothing, _
                                                                                           Nothing, _
                                                                                           DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("ElementID")) < 0 Then
              theRow.Item("ElementID") = newValue - Convert.ToInt32(theRow.Item("ElementID"))
            End If
          Next
        End If

      Case "TRANSACTIONPROCESS"
        If columnName.ToUpper = "PROCESSID" Then
          'Assume columnName = ProcessID
          For Each theRow As DataRow In data.Tables("TRANSACTIONPROCESSDETAIL").Select(Nothing, _
                                                                                       Nothing, _
                                                                                       DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("ProcessID")) < 0 Then
              theRow.Item("ProcessID") = newValue - Convert.ToInt32(theRow.Item("ProcessID"))
            End If
          Next
        End If

      ' An inventory period's ID is handed to materials, processes and concise notes. Grandchild
      ' keys such as elements' MaterialID are updated when AssignIDs later processes the material
      ' table itself.
      Case "INVENTORYREPORTDATE"
        If columnName.ToUpper = "INVENTORYPERIODID" Then
          'Assume columnName = InventoryPeriodID
          For Each theRow As DataRow In data.Tables("INVENTORYMATERIAL").Select(Nothing, _
                                                                                Nothing, _
                                                                                DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("InventoryPeriodID")) < 0 Then
              theRow.Item("InventoryPeriodID") = newValue - Convert.ToInt32(theRow.Item("InventoryPeriodID"))
            End If
          Next

          'Do not worry about the inventory id's that are cleared.
          For Each theRow As DataRow In data.Tables("INVENTORYPROCESS").Select(Nothing, _
                                                                               Nothing, _
                                                                               DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("InventoryPeriodID")) < 0 Then
              theRow.Item("InventoryPeriodID") = newValue - Convert.ToInt32(theRow.Item("InventoryPeriodID"))
            End If
          Next

          For Each theRow As DataRow In data.Tables("INVENTORYCONCISENOTES").Select(Nothing, _
                                                                                    Nothing, _
                                                                                    DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("InventoryPeriodID")) < 0 Then
              theRow.Item("InventoryPeriodID") = newValue - Convert.ToInt32(theRow.Item("InventoryPeriodID"))
            End If
          Next

        End If

      Case "INVENTORYMATERIAL"
        If columnName.ToUpper = "MATERIALID" Then
          'Assume columnName = MaterialID
          For Each theRow As DataRow In data.Tables("INVENTORYELEMENT").Select(Nothing, _
                                                                               Nothing, _
                                                                               DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("MaterialID")) < 0 Then
              theRow.Item("MaterialID") = newValue - Convert.ToInt32(theRow.Item("MaterialID"))
            End If
          Next

          'Do not worry about the inventory id's that are cleared.
          For Each theRow As DataRow In data.Tables("INVENTORYPROCESS").Select(Nothing, _
                                                                               Nothing, _
                                                                               DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("MaterialID")) < 0 Then
              theRow.Item("MaterialID") = newValue - Convert.ToInt32(theRow.Item("MaterialID"))
            End If
          Next

          For Each theRow As DataRow In data.Tables("INVENTORYCONCISENOTES").Select(Nothing, _
                                                                                    Nothing, _
                                                                                    DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("MaterialID")) < 0 Then
              theRow.Item("MaterialID") = newValue - Convert.ToInt32(theRow.Item("MaterialID"))
            End If
          Next
        End If

      Case "INVENTORYELEMENT"
        If columnName.ToUpper = "ELEMENTID" Then
          'Assume columnName = ElementID
          For Each theRow As DataRow In data.Tables("INVENTORYISOTOPE").Select(Nothing, _
                                                                               Nothing, _
                                                                               DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("ElementID")) < 0 Then
              theRow.Item("ElementID") = newValue - Convert.ToInt32(theRow.Item("ElementID"))
            End If
          Next
        End If

      Case "INVENTORYPROCESS"
        If columnName.ToUpper = "PROCESSID" Then
          'Assume columnName = ProcessID
          For Each theRow As DataRow In data.Tables("INVENTORYPROCESSDETAIL").Select(Nothing, _
                                                                                     Nothing, _
                                                                                     DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("ProcessID")) < 0 Then
              theRow.Item("ProcessID") = newValue - Convert.ToInt32(theRow.Item("ProcessID"))
            End If
          Next
        End If

      Case "MATERIALBALANCEREPORTDATE"
        If columnName.ToUpper = "MATERIALBALANCEPERIODID" Then
          'Assume columnName = MaterialBalancePeriodID
          For Each theRow As DataRow In data.Tables("MATERIALBALANCEMATERIAL").Select(Nothing, _
                                                                                      Nothing, _
                                                                                      DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("MaterialBalancePeriodID")) < 0 Then
              theRow.Item("MaterialBalancePeriodID") = newValue - Convert.ToInt32(theRow.Item("MaterialBalancePeriodID"))
            End If
          Next

          For Each theRow As DataRow In data.Tables("MATERIALBALANCEPROCESS").Select(Nothing, _
                                                                                     Nothing, _
                                                                                     DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("MaterialBalancePeriodID")) < 0 Then
              theRow.Item("MaterialBalancePeriodID") = newValue - Convert.ToInt32(theRow.Item("MaterialBalancePeriodID"))
            End If
          Next

          For Each theRow As DataRow In data.Tables("MATERIALBALANCECONCISENOTES").Select(Nothing, _
                                                                                          Nothing, _
                                                                                          DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("MaterialBalancePeriodID")) < 0 Then
              theRow.Item("MaterialBalancePeriodID") = newValue - Convert.ToInt32(theRow.Item("MaterialBalancePeriodID"))
            End If
          Next

        End If

      Case "MATERIALBALANCEMATERIAL"
        If columnName.ToUpper = "MATERIALID" Then
          'Assume columnName = MaterialID
          For Each theRow As DataRow In data.Tables("MATERIALBALANCEELEMENT").Select(Nothing, _
                                                                                     Nothing, _
                                                                                     DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("MaterialID")) < 0 Then
              theRow.Item("MaterialID") = newValue - Convert.ToInt32(theRow.Item("MaterialID"))
            End If
          Next

          For Each theRow As DataRow In data.Tables("MATERIALBALANCEPROCESS").Select(Nothing, _
                                                                                     Nothing, _
                                                                                     DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("MaterialID")) < 0 Then
              theRow.Item("MaterialID") = newValue - Convert.ToInt32(theRow.Item("MaterialID"))
            End If
          Next

          For Each theRow As DataRow In data.Tables("MATERIALBALANCECONCISENOTES").Select(Nothing, _
                                                                                          Nothing, _
                                                                                          DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("MaterialID")) < 0 Then
              theRow.Item("MaterialID") = newValue - Convert.ToInt32(theRow.Item("MaterialID"))
            End If
          Next
        End If

      Case "MATERIALBALANCEELEMENT"
        If columnName.ToUpper = "ELEMENTID" Then
          'Assume columnName = ElementID
          For Each theRow As DataRow In data.Tables("MATERIALBALANCEISOTOPE").Select(Nothing, _
                                                                                     Nothing, _
                                                                                     DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("ElementID")) < 0 Then
              theRow.Item("ElementID") = newValue - Convert.ToInt32(theRow.Item("ElementID"))
            End If
          Next
        End If

      Case "MATERIALBALANCEPROCESS"
        If columnName.ToUpper = "PROCESSID" Then
          'Assume columnName = ProcessID
          For Each theRow As DataRow In data.Tables("MATERIALBALANCEPROCESSDETAIL").Select(Nothing, _
                                                                                           Nothing, _
                                                                                           DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("ProcessID")) < 0 Then
              theRow.Item("ProcessID") = newValue - Convert.ToInt32(theRow.Item("ProcessID"))
            End If
          Next
        End If

      Case "COMLINK741HEADER"
        If columnName.ToUpper = "HEADERID" Then
          'Assume columnName = HeaderID
          For Each theRow As DataRow In data.Tables("COMLINK741MATERIAL").Select(Nothing, _
                                                                                 Nothing, _
                                                                                 DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("HeaderId")) < 0 Then
              theRow.Item("HeaderId") = newValue - Convert.ToInt32(theRow.Item("HeaderId"))
            End If
          Next

          For Each theRow As DataRow In data.Tables("COMLINK741OBLIGATION").Select(Nothing, _
                                                                                   Nothing, _
                                                                                   DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("HeaderId")) < 0 Then
              theRow.Item("HeaderId") = newValue - Convert.ToInt32(theRow.Item("HeaderId"))
            End If
          Next

        End If

      ' A communication header's ID is handed to four child tables. Each of them must be present
      ' in the DataSet whenever headers are being saved.
      Case "COMHEADER"
        If columnName.ToUpper = "HEADERID" Then
          'Assume columnName = HeaderID
          For Each theRow As DataRow In data.Tables("COMLINKCOM").Select(Nothing, _
                                                                         Nothing, _
                                                                         DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("HeaderId")) < 0 Then
              theRow.Item("HeaderId") = newValue - Convert.ToInt32(theRow.Item("HeaderId"))
            End If
          Next

          For Each theRow As DataRow In data.Tables("COMLINK741HEADER").Select(Nothing, _
                                                                               Nothing, _
                                                                               DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("HeaderId")) < 0 Then
              theRow.Item("HeaderId") = newValue - Convert.ToInt32(theRow.Item("HeaderId"))
            End If
          Next

          For Each theRow As DataRow In data.Tables("COMBATCH").Select(Nothing, _
                                                                       Nothing, _
                                                                       DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("HeaderId")) < 0 Then
              theRow.Item("HeaderId") = newValue - Convert.ToInt32(theRow.Item("HeaderId"))
            End If
          Next


          For Each theRow As DataRow In data.Tables("COMMATERIAL").Select(Nothing, _
                                                                          Nothing, _
                                                                          DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("HeaderId")) < 0 Then
              theRow.Item("HeaderId") = newValue - Convert.ToInt32(theRow.Item("HeaderId"))
            End If
          Next

        End If

      Case "COMPCODE"
        If columnName.ToUpper = "COMPCODEID" Then
          'Assume columnName = COMPCODEID
          For Each theRow As DataRow In data.Tables("COMPCODEMATERIAL").Select(Nothing, _
                                                                               Nothing, _
                                                                               DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("CompCodeID")) < 0 Then
              theRow.Item("CompCodeID") = newValue - Convert.ToInt32(theRow.Item("CompCodeID"))
            End If
          Next
        End If

      Case "CONTRACT"
        If columnName.ToUpper = "CONTRACTID" Then
          'Assume columnName = CONTRACTID
          For Each theRow As DataRow In data.Tables("CONTRACTDETAILLINES").Select(Nothing, _
                                                                                  Nothing, _
                                                                                  DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("ContractID")) < 0 Then
              theRow.Item("ContractID") = newValue - Convert.ToInt32(theRow.Item("ContractID"))
            End If
          Next
        End If

      Case "INTERNATIONALNUCLEARMATERIALTRACKING"
        If columnName.ToUpper = "INMTSID" Then
          'Assume columnName = INMTSID
          For Each theRow As DataRow In data.Tables("INMTSMATERIAL").Select(Nothing, _
                                                                            Nothing, _
                                                                            DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("INMTSID")) < 0 Then
              theRow.Item("INMTSID") = newValue - Convert.ToInt32(theRow.Item("INMTSID"))
            End If
          Next

          For Each theRow As DataRow In data.Tables("INMTSORIGINATIONINTERMEDIATERIS").Select(Nothing, _
                                                                                             Nothing, _
                                                                                             DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("INMTSID")) < 0 Then
              theRow.Item("INMTSID") = newValue - Convert.ToInt32(theRow.Item("INMTSID"))
            End If
          Next
        End If

      Case "PROJECTNUMBER"
        If columnName.ToUpper = "PROJECTNUMBERID" Then
          'Assume columnName = PROJECTNUMBERID
          For Each theRow As DataRow In data.Tables("PREVIOUSPROJECTNUMBER").Select(Nothing, _
                                                                                    Nothing, _
                                                                                    DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("ProjectNumberID")) < 0 Then
              theRow.Item("ProjectNumberID") = newValue - Convert.ToInt32(theRow.Item("ProjectNumberID"))
            End If
          Next
        End If

      Case "REPORTAUTORUN"
        If columnName.ToUpper = "REPORTAUTORUNID" Then
          'Assume columnName = REPORTAUTORUNID
          For Each theRow As DataRow In data.Tables("REPORTAUTORUNPARAMETERS").Select(Nothing, _
                                                                                      Nothing, _
                                                                                      DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("ReportAutoRunID")) < 0 Then
              theRow.Item("ReportAutoRunID") = newValue - Convert.ToInt32(theRow.Item("ReportAutoRunID"))
            End If
          Next
        End If

      Case "REPORTID"
        If columnName.ToUpper = "REPORTKEYID" Then
          'Assume columnName = REPORTKEYID
          For Each theRow As DataRow In data.Tables("REPORTIDPARAMETERS").Select(Nothing, _
                                                                                 Nothing, _
                                                                                 DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("ReportKeyID")) < 0 Then
              theRow.Item("ReportKeyID") = newValue - Convert.ToInt32(theRow.Item("ReportKeyID"))
            End If
          Next
        End If

      Case "IAEA207HEADER"
        If columnName.ToUpper = "IAEAVERSIONID" Then
          'Assume columnName = IAEAVERSIONID
          For Each theRow As DataRow In data.Tables("IAEA207MATERIAL").Select(Nothing, _
                                                                              Nothing, _
                                                                              DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("IAEAVersionID")) < 0 Then
              theRow.Item("IAEAVersionID") = newValue - Convert.ToInt32(theRow.Item("IAEAVersionID"))
            End If
          Next
        End If

      Case "IAEA288HEADER"
        If columnName.ToUpper = "IAEAVERSIONID" Then
          'Assume columnName = IAEAVERSIONID
          For Each theRow As DataRow In data.Tables("IAEA288MATERIAL").Select(Nothing, _
                                                                              Nothing, _
                                                                              DataViewRowState.Added)
            If Convert.ToInt32(theRow.Item("IAEAVersionID")) < 0 Then
              theRow.Item("IAEAVersionID") = newValue - Convert.ToInt32(theRow.Item("IAEAVersionID"))
            End If
          Next
        End If

    End Select

  End Sub

#End Region

#Region " Get Stored Procedure Settings "

  ''' <summary>
  ''' Delegates with no transaction, so it is usable only while no local transaction is pending on
  ''' the connection.
  ''' </summary>
  Protected Overrides Function GetCommandTimeout() As Integer
    Return GetCommandTimeout(Nothing)
  End Function

  ''' <summary>
  ''' Reads the CommandTimeout setting from GlobalParameters each time it is called, enlisting the
  ''' query in Xac when one is given. Xac is passed ByRef but never changed.
  ''' </summary>
  Protected Overloads Function GetCommandTimeout(ByRef Xac As SqlTransaction) As Integer

    Dim SelectCMD As String = "Select Value From GlobalParameters Where KeyField = 'CommandTimeout'"
    Dim cmd As SqlCommand
    If Xac Is Nothing Then
      cmd = New SqlCommand(SelectCMD, MyConnection)
    Else
      cmd = New SqlCommand(SelectCMD, MyConnection, Xac)
    End If
    Dim CMDTimeout As Integer
    If cmd Is Nothing Or cmd.CommandTimeout = Nothing Then
      CMDTimeout = GalnoNix.Utility.DEFAULTCOMMANDTIMEOUT
    Else
      ' A missing setting makes ExecuteScalar return Nothing, and CInt turns that into 0, which
      ' SqlClient treats as no time limit.
      CMDTimeout = CInt(cmd.ExecuteScalar)
    End If

    Return CMDTimeout

  End Function


  ''' <summary>
  ''' The setting is read once and then served from p_LogUserActions until ReloadLogUserAction
  ''' runs. An empty or missing value is stored as "F", which disables logging.
  ''' </summary>
  Protected Function GetLogUserActions() As Boolean

    Dim ComCMD As SqlCommand
    Dim SelectCMD As String

    ' In VB a string equals Nothing when it is Nothing or "". "" can never be cached, though,
    ' because an empty read is stored as "F".
    If p_LogUserActions = Nothing Then

      SelectCMD = "Select Value From GlobalParameters Where KeyField = 'LogUserAction'"
      ComCMD = New SqlCommand(SelectCMD, MyConnection)
      ' The query runs without a transaction. LogAction calls this after its lock step, whose
      ' GetReport has already committed, so nothing is pending at that point.
      p_LogUserActions = CStr(ComCMD.ExecuteScalar)

      If p_LogUserActions = Nothing Then p_LogUserActions = "F"

    End If

    ' Only "T" or "t" enables logging. Values such as "True", "Y" or "1" all disable it.
    Select Case p_LogUserActions.ToUpper
      Case "T"
        Return True
      Case Else
        Return False
    End Select

  End Function

  ''' <summary>
  ''' Re-reads the setting unconditionally, so a changed LogUserAction value takes effect without
  ''' restarting. An empty or missing value again becomes "F".
  ''' </summary>
  Public Sub ReloadLogUserAction() Implements INSDataLogic.ReloadLogUserAction
    Dim ComCMD As SqlCommand
    Dim SelectCMD As String

    SelectCMD = "Select Value From GlobalParameters Where KeyField = 'LogUserAction'"
    ComCMD = New SqlCommand(SelectCMD, MyConnection)
    p_LogUserActions = CStr(ComCMD.ExecuteScalar)

    If p_LogUserActions = Nothing Then p_LogUserActions = "F"
  End Sub


#End Region

#Region " SaveDataSet Complete Routines "


  ''' <summary>
  ''' Saves every changed table of ds. First getIDs replaces temporary IDs. A named server
  ''' transaction and a RepeatableRead SqlTransaction are then opened. For each table with added,
  ''' modified or deleted rows it adds Original&lt;key&gt; columns, builds a key-match clause and a
  ''' SET clause, bulk-copies the rows into #&lt;Table&gt;Update and #&lt;Table&gt;Delete (plus
  ''' #&lt;Table&gt;Add for root tables), calls Com_AllTables, and bulk-copies the remaining Added
  ''' rows straight into the real table. On success it commits both transactions, calls
  ''' ds.AcceptChanges and drops the temporary tables.
  ''' </summary>
  Public Sub SaveDataSet(ByRef ds As DataSet) Implements INSDataLogic.SaveDataSet

    Dim theDataView As DataView = Nothing
    Dim tempTableName As String = Nothing
    Dim saveProcName As String = Nothing
    Dim primaryTableName As String = Nothing
    Dim madeChanges As Boolean = False
    Dim numberOfNewTables As Integer = 0
    Dim newTables As New DataSet
    Dim retrievedNewTables As New DataSet
    Dim temptablesString As New Text.StringBuilder
    Dim originalColumnNames As Text.StringBuilder = Nothing
    Dim PrimaryKeys() As String = Nothing
    Dim hasPrimaryKeys As Boolean = False
    Dim firstPrimaryKeyName As String = Nothing

    'Get all id values from the sql server and assign them to the data set returned
    getIDs(ds)

    'Initialize Transaction Name
    Dim tmpNameTransaction As String = BeginTransaction()

    ' This SqlTransaction is opened after the named transaction, on the same connection. Every
    ' command and bulk copy below must be enlisted in it.
    Dim theTransaction As SqlTransaction = DirectCast(MyConnection.BeginTransaction(IsolationLevel.RepeatableRead), SqlTransaction)
    ' FireTriggers makes triggers on the destination fire for every bulk copy.
    ' DestinationTableName is changed before each WriteToServer, so one SqlBulkCopy object serves
    ' every table.
    Dim theBulkCopy As New SqlBulkCopy(DirectCast(MyConnection, SqlConnection), SqlBulkCopyOptions.FireTriggers, theTransaction)
    Dim setClauseString As Text.StringBuilder = Nothing

    Try

      ' Tables are handled in ds.Tables order, and the existing notes below depend on that order
      ' for root and child tables.
      For Each theDataTable As DataTable In ds.Tables
        ' Clears any filter a screen left on the default view. The views and Select calls below
        ' filter only by row state.
        theDataTable.DefaultView.RowFilter = String.Empty
        'Get Columns for Inserting Data into Temp Table
        'Create Temp Table and Insert Data
        'Begin: Put in the array if they are primary and shouldn't be in data

        For Each extendedProp As DictionaryEntry In theDataTable.ExtendedProperties
          ' Entries of type ExtendedProperty_Struct are read by EPName. "PrimaryKeys" supplies the
          ' key list. "ExtendedFields" names columns removed before saving, except those
          ' containing "HasErrors", which are removed later. Any other extended property except
          ' "DataSignature" is read as one more key name, added to the key list whichever of the
          ' two is enumerated first.
          If TypeOf extendedProp.Value Is NS_Utility.Utility.ExtendedProperty_Struct Then
            If CType(extendedProp.Value, NS_Utility.Utility.ExtendedProperty_Struct).EPName = NS_Utility.Utility.ExtendedProperty_Struct.Key_PrimaryKeys Then
              ' The declared key list is merged with any keys already gathered from plain extended
              ' properties, so both sources end up in one array.
              PrimaryKeys = If(PrimaryKeys, New String() {}).Concat(CType(extendedProp.Value, NS_Utility.Utility.ExtendedProperty_Struct).EPValues).ToArray()
            Else
              If CType(extendedProp.Value, NS_Utility.Utility.ExtendedProperty_Struct).EPName = NS_Utility.Utility.ExtendedProperty_Struct.Key_ExtendedFields Then
                Dim listExtenFields As String() = (CType(extendedProp.Value, NS_Utility.Utility.ExtendedProperty_Struct).EPValues)
                For Each extendedfield As String In listExtenFields
                  If theDataTable.Columns.Contains(extendedfield) And Not extendedfield.Contains(NS_Utility.Utility.ExtendedProperty_Struct.ExtendedField_HasErrors) Then
                    theDataTable.Columns.Remove(extendedfield)
                  End If
                Next
              End If
            End If
          Else 'Assign them if have a value 
            If extendedProp.Key.ToString <> GalnoNix.Utility.DATASIGNATURE Then
              If PrimaryKeys Is Nothing Then
                ' Array.Resize on Nothing creates a new one-element array, so the first plain
                ' extended property starts the list.
                Array.Resize(PrimaryKeys, 1)
              Else
                Array.Resize(PrimaryKeys, PrimaryKeys.Length + 1)
              End If
              PrimaryKeys(PrimaryKeys.Length - 1) = extendedProp.Value.ToString
            End If
          End If
        Next
        'End: Put in the array if they are primary and shouldn't be in data

        'add columns for the original values.  this should add a column for every pk column
        Dim pkcount As Integer = 0
        ' The sum of added, modified and deleted rows is converted to Boolean, where any nonzero
        ' count is True. Example: 0 added, 2 modified and 1 deleted gives 3, so the table is
        ' saved, while a table with no changes skips everything down to the key reset.
        If (theDataTable.Select(Nothing, Nothing, DataViewRowState.Added).Length + _
            theDataTable.Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent).Length + _
            theDataTable.Select(Nothing, Nothing, DataViewRowState.Deleted).Length) Then

          ' For each key, for example "SeriesID", an untyped (String) column "OriginalSeriesID" is
          ' appended at the end of the table. pkcount counts these added columns.
          If PrimaryKeys IsNot Nothing Then
            With theDataTable
              For j As Integer = 0 To PrimaryKeys.Length - 1
                If Not PrimaryKeys(j) Is Nothing Then
                  pkcount += 1
                  Dim theColumn As New DataColumn("Original" & PrimaryKeys(j))
                  .Columns.Add(theColumn)
                End If
              Next
            End With
          End If

          ' Original key values are copied for modified and deleted rows so the server can find
          ' the stored row even when the key itself was edited.
          Dim changedRows() As DataRow = theDataTable.Select(Nothing, Nothing, DataViewRowState.Deleted Or DataViewRowState.ModifiedCurrent)
          For Each theDataRow As DataRow In changedRows
            With theDataTable
              For j As Integer = 0 To pkcount - 1
                If Not PrimaryKeys(j) Is Nothing Then
                  If theDataRow.RowState = DataRowState.Deleted Then
                    ' A deleted row cannot be written to. It is restored, given its original key
                    ' value, accepted so that value becomes part of its original version, and
                    ' deleted again. The Deleted view below then carries Original<key> with it.
                    theDataRow.RejectChanges()
                    theDataRow("Original" & PrimaryKeys(j)) = theDataRow(PrimaryKeys(j), DataRowVersion.Original)
                    theDataRow.AcceptChanges()
                    theDataRow.Delete()
                  Else
                    ' Example: a row whose SeriesID the user changed from 5 to 7 gets
                    ' OriginalSeriesID 5, while SeriesID keeps 7.
                    theDataRow("Original" & PrimaryKeys(j)) = theDataRow(PrimaryKeys(j), DataRowVersion.Original)
                  End If
                End If
              Next
            End With
          Next

          ' I added this code to the old saveDataSet because I needed to exclude the 'original' keys
          ' when the table was submitted.  This is the best way to obtain the column names.  You could
          ' add some code other places to exclude the 'original' keys, but you can't just arbitrarily
          ' remove the symbol "Original" from the column name.  It wouldn't just exclude transferorders
          ' it would also exclude original1, so this seemed like the 'best' way.
          'Create Columns Collection for updating data from data grid into the corresponding table
          primaryTableName = theDataTable.TableName

          ' Holds the name of the first table actually saved. Only the success message at the end
          ' uses it.
          If firstPrimaryKeyName Is Nothing Then
            firstPrimaryKeyName = primaryTableName
          End If

          setClauseString = New Text.StringBuilder(1330)
          originalColumnNames = New Text.StringBuilder(1330)
          Dim m As Integer = 0
          With theDataTable
            For m = 0 To pkcount - 1 'ex primarykeys.length
              hasPrimaryKeys = True
              If m = 0 Then
              Else
                If Not PrimaryKeys(m) Is Nothing Then
                  originalColumnNames.Append(" And")
                End If
              End If
              If Not PrimaryKeys(m) Is Nothing Then
                ' With keys SeriesID and FiscalYear this builds " a.SeriesID = b.OriginalSeriesID
                ' And a.FiscalYear = b.OriginalFiscalYear". The a and b aliases are left for
                ' Com_AllTables to resolve.
                originalColumnNames.Append(" a." & PrimaryKeys(m) & " = b.Original" & PrimaryKeys(m))
              End If
            Next
          End With

          ' Both this removal and the TableIndex removal that follows use Columns.Remove, which
          ' throws ArgumentException for a missing name. Every changed table must therefore
          ' contain TableIndex, and TransferSeries must also contain IsSeriesEditable.
          If theDataTable.TableName = "TransferSeries" Then
            theDataTable.Columns.Remove("IsSeriesEditable")
          End If

          'Get Columns for Inserting Data into Temp Table
          theDataTable.Columns.Remove("TableIndex")

          'Remove the 'original' columns.  (there is not an exact similar number of 'original' columns as primary keys
          'since there is a check in the code in other places that makes sure that data that is not a primary key is not
          'also sent.  As a result they are sent in but are not copied.  So look for the original column and contine if its
          'not found)
          For i As Integer = 0 To ((theDataTable.Columns.Count - 1) - pkcount)
            ' The bound leaves out the last pkcount columns, the appended Original columns.
            ' Example: columns SeriesID, Name and Qty plus OriginalSeriesID, with key SeriesID,
            ' give " Set a.Name = b.Name , a.Qty = b.Qty".
            If IsNotPrimaryKey(theDataTable, theDataTable.Columns(i).ColumnName, PrimaryKeys) And Not theDataTable.Columns(i).ColumnName.Contains(NS_Utility.Utility.ExtendedProperty_Struct.ExtendedField_HasErrors) Then
              If setClauseString.Length = 0 Then
                setClauseString.Append(" Set")
              Else
                setClauseString.Append(" ,")
              End If

              If Not theDataTable.Columns(i).ColumnName.StartsWith("Original") Then
                setClauseString.Append(" a." & theDataTable.Columns(i).ColumnName & " = b." & theDataTable.Columns(i).ColumnName)
              End If
            End If
          Next

          'Begin: Adding

          'create temp table name
          tempTableName = theDataTable.TableName & "Add"

          'Set destination table
          theBulkCopy.DestinationTableName = theDataTable.TableName

          ' Only root tables (names containing REPORTDATE or SERIES) get an Add temporary table,
          ' and only when neither a process form nor a close form is on the call stack. Added rows
          ' of every other table skip the temporary table and reach the server only through the
          ' final bulk copy.
          If (theDataTable.TableName.ToUpper.Contains("REPORTDATE") Or theDataTable.TableName.ToUpper.Contains("SERIES")) And Not My.Application.Info.StackTrace.Contains("BaseProcessForm") And Not My.Application.Info.StackTrace.Contains("CloseForm") Then
            'Exclude Process table (RestrictedProcess)

            'create dataview for just added rows
            theDataView = New DataView(theDataTable, Nothing, Nothing, DataViewRowState.Added)

            ' The four-argument CreateTemporaryTable writes its success flag into madeChanges and
            ' its error code into numberOfNewTables. ToTable(tempTableName) gives the copy the
            ' name that becomes "#" & tempTableName.
            CreateTemporaryTable(theDataView.ToTable(tempTableName), theTransaction, madeChanges, numberOfNewTables)

            'Fill Temporary Table
            temptablesString.Append("#" & tempTableName & ", ")
            theBulkCopy.DestinationTableName = "#" & tempTableName
            ' SqlBulkCopy without column mappings matches columns by position, and the temporary
            ' table was created from this same view. The positions therefore line up.
            theBulkCopy.WriteToServer(theDataView.ToTable)

            'before we call the commsave proc which will change the id's for the primary table it will be added as new 
            'the primary table will change the id's so we need to update  the id's for that table
            saveProcName = "Get_RootIDs"

            ' Get_RootIDs receives the real table name and the "#" temp table name. Its first
            ' result table is read below through the columns SeriesID, ImportedSeriesID and, for
            ' series, FiscalYear.
            Dim rptRequestGetRootIDs As New ReportRequest(saveProcName)
            With rptRequestGetRootIDs
              .ProcedureName = saveProcName

              If saveProcName = "Get_RootIDs" Then
                .Parameters.Add("TableName", CType(primaryTableName, Object))
                .Parameters.Add("TempTableName", CType("#" & tempTableName, Object))
              End If

            End With

            ' retrievedNewTables keeps this mapping after the loop moves on. The child branch
            ' below (TransactionHeader, InventoryMaterial, MaterialBalanceMaterial) reads
            ' Tables(0) from the most recent Get_RootIDs call. The root table must therefore come
            ' before its child in ds.Tables. If no root was saved earlier in the loop (a changed
            ' header of an unchanged series), there is no root ID to hand on and the child branch
            ' is skipped.
            retrievedNewTables = GetReport(rptRequestGetRootIDs, theTransaction)
            'Get the row changed and udpate the rows in the dataview
            If "TRANSFERSERIES".Contains(theDataTable.TableName.ToUpper) Then
              ' Example: a result row with SeriesID 812 and ImportedSeriesID 103 in the same
              ' fiscal year selects the local row whose SeriesID is 103.
              Dim changedRoots() As DataRow = retrievedNewTables.Tables(0).Select("SeriesID <> ImportedSeriesID And FiscalYear = ImportedFiscalYear")
              For Each theApprovedRootRow As DataRow In changedRoots
                Dim theRootsRows() As DataRow = theDataTable.Select("SeriesID = " & theApprovedRootRow("ImportedSeriesID").ToString)
                For Each theRootRow As DataRow In theRootsRows
                  ' AcceptChanges turns the matching Added root rows into Unchanged ones. They
                  ' then stay out of the Update and Delete views and out of the final bulk copy of
                  ' Added rows.
                  theRootRow.AcceptChanges()
                Next
              Next
            ElseIf "INVENTORYREPORTDATE".Contains(theDataTable.TableName.ToUpper) Then
              'Get the row changed and udpate the rows in the dataview
              Dim changedRoots() As DataRow = retrievedNewTables.Tables(0).Select("SeriesID <> ImportedSeriesID")
              For Each theApprovedRootRow As DataRow In changedRoots
                Dim theRootsRows() As DataRow = theDataTable.Select("InventoryPeriodID = " & theApprovedRootRow("ImportedSeriesID").ToString)
                For Each theRootRow As DataRow In theRootsRows
                  theRootRow.AcceptChanges()
                Next
              Next
            ElseIf "MATERIALBALANCEREPORTDATE".Contains(theDataTable.TableName.ToUpper) Then
              'Get the row changed and udpate the rows in the dataview
              Dim changedRoots() As DataRow = retrievedNewTables.Tables(0).Select("SeriesID <> ImportedSeriesID")
              For Each theApprovedRootRow As DataRow In changedRoots
                Dim theRootsRows() As DataRow = theDataTable.Select("MaterialBalancePeriodID = " & theApprovedRootRow("ImportedSeriesID").ToString)
                For Each theRootRow As DataRow In theRootsRows
                  theRootRow.AcceptChanges()
                Next
              Next
            End If
          ElseIf (theDataTable.TableName.ToUpper = "TRANSACTIONHEADER" Or _
                theDataTable.TableName.ToUpper = "INVENTORYMATERIAL" Or _
                theDataTable.TableName.ToUpper = "MATERIALBALANCEMATERIAL") And _
                retrievedNewTables.Tables.Count > 0 And _
                Not My.Application.Info.StackTrace.Contains("BaseProcessForm") And _
                Not My.Application.Info.StackTrace.Contains("CloseForm") Then
            ' Child tables that reference a root get the root ID the server reported, keyed by the
            ' imported ID. Example: a header with SeriesID 103 is changed to 812.
            Select Case theDataTable.TableName.ToUpper
              Case "TRANSACTIONHEADER"
                'Get the row changed and udpate the rows in the dataview
                Dim changedRoots() As DataRow = retrievedNewTables.Tables(0).Select("SeriesID <> ImportedSeriesID And FiscalYear = ImportedFiscalYear")
                For Each theApprovedRootRow As DataRow In changedRoots
                  Dim theRootsRows() As DataRow = theDataTable.Select("SeriesID = " & theApprovedRootRow("ImportedSeriesID").ToString)
                  For Each theRootRow As DataRow In theRootsRows
                    ' Only the foreign key is changed. The row's own identity keeps the value
                    ' AssignIDs gave it.
                    theRootRow("SeriesID") = theApprovedRootRow("SeriesID")
                    theRootRow.AcceptChanges()
                    ' SetAdded works only on an Unchanged row, hence the AcceptChanges just before
                    ' it. The row stays Added, with the new key as its only version, so the final
                    ' bulk copy still sends it.
                    theRootRow.SetAdded()
                  Next
                Next
              Case "INVENTORYMATERIAL"
                'Get the row changed and udpate the rows in the dataview
                Dim changedRoots() As DataRow = retrievedNewTables.Tables(0).Select("SeriesID <> ImportedSeriesID")
                For Each theApprovedRootRow As DataRow In changedRoots
                  Dim theRootsRows() As DataRow = theDataTable.Select("InventoryPeriodID = " & theApprovedRootRow("ImportedSeriesID").ToString)
                  For Each theRootRow As DataRow In theRootsRows
                    theRootRow("InventoryPeriodID") = theApprovedRootRow("SeriesID")
                    theRootRow.AcceptChanges()
                    theRootRow.SetAdded()
                  Next
                Next
              Case "MATERIALBALANCEMATERIAL"
                'Get the row changed and udpate the rows in the dataview
                Dim changedRoots() As DataRow = retrievedNewTables.Tables(0).Select("SeriesID <> ImportedSeriesID")
                For Each theApprovedRootRow As DataRow In changedRoots
                  Dim theRootsRows() As DataRow = theDataTable.Select("MaterialBalancePeriodID = " & theApprovedRootRow("ImportedSeriesID").ToString)
                  For Each theRootRow As DataRow In theRootsRows
                    theRootRow("MaterialBalancePeriodID") = theApprovedRootRow("SeriesID")
                    theRootRow.AcceptChanges()
                    theRootRow.SetAdded()
                  Next
                Next
            End Select
          End If

          'End: Adding

          'Begin: Updating

          'create temp table name
          tempTableName = theDataTable.TableName & "Update"

          'create dataview for just modified rows
          theDataView = New DataView(theDataTable, Nothing, Nothing, DataViewRowState.ModifiedCurrent)

          ' The Update and Delete temporary tables are created for every changed table, even with
          ' no rows of that kind, so Com_AllTables can always find all of them. Writing an empty
          ' table copies nothing.
          CreateTemporaryTable(theDataView.ToTable(tempTableName), theTransaction, madeChanges, numberOfNewTables)

          'Fill Temporary Table
          temptablesString.Append("#" & tempTableName & ", ")
          theBulkCopy.DestinationTableName = "#" & tempTableName
          theBulkCopy.WriteToServer(theDataView.ToTable)

          'End: Updating

          'Begin: Deleting

          'create temp table name
          tempTableName = theDataTable.TableName & "Delete"

          'create dataview for just deleted rows
          theDataView = New DataView(theDataTable, Nothing, Nothing, DataViewRowState.Deleted)

          'Create the temporary table
          CreateTemporaryTable(theDataView.ToTable(tempTableName), theTransaction, madeChanges, numberOfNewTables)

          'Fill Temporary Table
          temptablesString.Append("#" & tempTableName & ", ")
          ' A view over Deleted rows exposes their original version, so the Original<key> values
          ' set earlier are copied to the server with them.
          theBulkCopy.DestinationTableName = "#" & tempTableName
          theBulkCopy.WriteToServer(theDataView.ToTable)

          'End: Deleting

          'If an error occurred in creating/inserting any data into the temporary table than rollback
          If madeChanges = False Then
            ' madeChanges is the success flag from the create calls, and numberOfNewTables is
            ' their error code. The message text is chosen from that code: 1 for a create error, 2
            ' for an insert error, anything else generic.
            theTransaction.Rollback()

            ' tempTableName here still holds the last temporary table handled for this table, the
            ' Delete one, so the message names it.
            If (numberOfNewTables = 1) Then
              MsgBox("Error Creating: " & tempTableName & ": Transaction Rolled Back")
            ElseIf (numberOfNewTables = 2) Then
              MsgBox("Error Inserting Into: " & tempTableName & ": Transaction Rolled Back")
            Else
              MsgBox(tempTableName & ": Transaction Rolled Back")
            End If

          End If

          'The name of the save stored procedure is the name of the root table, in this case "Com_AllTables"
          saveProcName = "Com_AllTables"
          tempTableName = saveProcName
          Dim rptRequest As New ReportRequest(saveProcName)
          With rptRequest
            .ProcedureName = saveProcName

            ' Com_AllTables receives the table name, the key-match text and the SET text. A table
            ' with no keys sends "" for both, which GetReport turns into NULL.
            If saveProcName = "Com_AllTables" Then
              .Parameters.Add("TableName", CType(primaryTableName, Object))
              If hasPrimaryKeys = True Then
                .Parameters.Add("PrimaryKey", CType(originalColumnNames.ToString, Object))
                .Parameters.Add("SetClause", CType(setClauseString.ToString, Object))
              Else
                .Parameters.Add("PrimaryKey", CType("", Object))
                .Parameters.Add("SetClause", CType("", Object))
              End If
            End If

          End With

          'Remove the new ordinal primary keys so that they do not get sent to the sql server.
          For k As Integer = 0 To pkcount - 1
            ' The Original columns are removed before the final bulk copy, because copying by
            ' position into the real table would otherwise include extra columns.
            If Not PrimaryKeys(k) Is Nothing Then
              theDataTable.Columns.Remove("Original" & PrimaryKeys(k))
            End If
          Next
          ' Runs inside theTransaction, so the save procedure sees this session's temporary
          ' tables. Its result is not read.
          newTables = GetReport(rptRequest, theTransaction)

          'inject the primary key back into the current table
          'temp fix for bulk copy timeout on full db save
          theBulkCopy.BulkCopyTimeout = 60
          ' From here on the 60-second limit applies to every later bulk copy as well, temporary
          ' tables of later tables included, because the property is never reset. Until this point
          ' the SqlBulkCopy default of 30 seconds applies.
          theBulkCopy.DestinationTableName = theDataTable.TableName
          If theDataTable.Columns.Contains(NS_Utility.Utility.ExtendedProperty_Struct.ExtendedField_HasErrors) Then
            theDataTable.Columns.Remove(NS_Utility.Utility.ExtendedProperty_Struct.ExtendedField_HasErrors)
          End If
          ' Only rows still in the Added state are copied straight into the real table, by column
          ' position. Root rows accepted above are skipped, while child rows re-marked with
          ' SetAdded go in with the server's root ID.
          theBulkCopy.WriteToServer(theDataTable.Select(Nothing, Nothing, DataViewRowState.Added))

        End If

        ' Resetting the list makes each table build its keys from its own extended properties
        ' only.
        PrimaryKeys = Nothing

      Next

      ' The SqlTransaction is committed first and the named transaction second, which is the
      ' reverse of the order in which they were opened.
      theTransaction.Commit()
      CommitTransaction(tmpNameTransaction)

      ' Row states are cleared only after both commits, so a failed save leaves ds with its
      ' pending changes. Columns removed above, such as TableIndex and the ExtendedFields, stay
      ' removed from the caller's tables.
      ds.AcceptChanges()

      ' The success message is suppressed when any frame name contains PROCESSFORM or
      ' TRANSACTIONCLOSEFORM, compared in upper case.
      If Not My.Application.Info.StackTrace.ToUpper.Contains("PROCESSFORM") And Not My.Application.Info.StackTrace.ToUpper.Contains("TRANSACTIONCLOSEFORM") Then
        MsgBox(firstPrimaryKeyName & " Saved Successfully")
      End If

    Catch exSQLException As SqlException
      ' A SqlException is rethrown as CyviLio.Obj with an empty message field and the server's
      ' text as the description.
      Throw New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, _
                                  System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, _
                                  System.Reflection.MethodBase.GetCurrentMethod.Name, _
                                  "", _
                                  exSQLException.Message)

    Catch theLSEx As CyviLio.Obj
      theLSEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, _
                         System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, _
                         System.Reflection.MethodBase.GetCurrentMethod.Name)
      Throw theLSEx
    Catch ex As Exception
      Dim theLSEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, _
                         System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, _
                         System.Reflection.MethodBase.GetCurrentMethod.Name, _
                         "An Error has occured in SaveDataSet", _
                         Err.Description)
      Throw theLSEx
    Finally

      ' Disposing an uncommitted SqlTransaction rolls it back, so every failure path above ends
      ' with the bulk copies and procedure calls undone.
      theTransaction.Dispose()

    End Try

    ' Drop CMD Temp Tables
    Dim rptRequest1 As New ReportRequest("Drop_Temp_Tables")

    With rptRequest1

      .ProcedureName = "Drop_Temp_Tables"
      .Parameters.Add("TableNames", temptablesString.ToString.TrimEnd(","c), ParameterDirection.Input)

    End With

    ' This runs only after a successful save, because a failure leaves the method at the Throw
    ' above. It passes every temporary table name built above, for example "#TransferSeriesUpdate,
    ' #TransferSeriesDelete, ...", and runs in GetReport's own transaction.
    GetReport(rptRequest1)

  End Sub


#End Region

#Region " SaveDataSet Local Routines "

  ''' <summary>
  ''' Returns False when ColumnName equals one of the non-Nothing keys, compared case-sensitively. A
  ''' Nothing key list makes every column count as a non-key.
  ''' </summary>
  Private Function IsNotPrimaryKey(ByVal dt As DataTable, ByVal ColumnName As String, ByVal PrimaryKeys() As String) As Boolean

    If Not PrimaryKeys Is Nothing Then
      For i As Integer = 0 To PrimaryKeys.Length - 1
        If Not PrimaryKeys(i) Is Nothing Then
          If PrimaryKeys(i) = ColumnName Then
            Return False
          End If
        End If
      Next
      Return True
    Else
      Return True
    End If

  End Function

  ''' <summary>
  ''' Renumbers temporary IDs in ds for every table before the save transaction starts. The Max()
  ''' reads run in their own RepeatableRead transaction, and no rows are written to the server here.
  ''' </summary>
  Private Sub getIDs(ByVal ds As DataSet)


    Dim tmpTransaction As SqlTransaction = DirectCast(MyConnection.BeginTransaction(IsolationLevel.RepeatableRead), SqlTransaction)

    For Each dtTable As DataTable In ds.Tables
      AssignIDs(dtTable, tmpTransaction, ds)
    Next

    ' The commit only ends the read transaction. The renumbered IDs live only in ds until
    ' SaveDataSet sends them.
    tmpTransaction.Commit()

  End Sub

  ''' <summary>
  ''' Builds and runs "Create Table #&lt;name&gt; ([col] TYPE, ...)" inside xac, and only when
  ''' ServerType is SqlServer. Example: SeriesID Int32 and Name String give "Create Table
  ''' #TransferSeries ([SeriesID] INT, [Name] VARCHAR(max))". FillTemporaryTable and
  ''' ReplaceDataTableWithTemporaryTable reach the table through DetermineTempTableName, which must
  ''' give this same "#" name.
  ''' </summary>
  Private Sub CreateTemporaryTable(ByVal table As DataTable, ByVal xac As SqlTransaction)

    If ServerType = DataServerTypes.SqlServer Then

      Dim theString As String = "Create Table #" & table.TableName & " ("

      For Each theColumn As DataColumn In table.Columns
        theString = theString & "[" & theColumn.ColumnName & "] " & ConvertVBTypeToSQLType(theColumn) & ", "
      Next

      ' Cutting the last two characters removes the trailing ", " left by the loop before the
      ' closing parenthesis is added.
      theString = theString.Substring(0, theString.Length - 2) & ")"

      Dim theCommand As New SqlCommand(theString, DirectCast(MyConnection, SqlConnection), xac)
      With theCommand
        .CommandTimeout = CommandTimeout
        .ExecuteNonQuery()
      End With

    End If

  End Sub

  ''' <summary>
  ''' Inserts every row of table into its temporary table inside xac. Empty tables are skipped.
  ''' </summary>
  Private Sub FillTemporaryTable(ByVal table As DataTable, ByVal xac As SqlTransaction)

    Dim theDataAdapter As SqlDataAdapter
    Dim theCommandBuilder As SqlCommandBuilder
    Dim theTempTable As DataTable

    If table.Rows.Count > 0 Then

      theDataAdapter = New SqlDataAdapter()
      ' "Where 1 = 2" returns no rows, only the schema SqlCommandBuilder needs to build its insert
      ' command.
      theDataAdapter.SelectCommand = New SqlCommand("Select * From " & DetermineTempTableName(table.TableName) & " Where 1 = 2", DirectCast(MyConnection, SqlConnection), xac)
      theDataAdapter.SelectCommand.CommandTimeout = CommandTimeout
      theCommandBuilder = New SqlCommandBuilder(theDataAdapter)

      ' Rows are copied into a clone because Update inserts only Added rows. The copies are all
      ' Added whatever state the source rows were in.
      theTempTable = table.Clone()
      For Each theRow As DataRow In table.Rows
        With theTempTable.Rows
          .Add(theTempTable.NewRow())
          .Item(.Count - 1).ItemArray = theRow.ItemArray
        End With
      Next

      Try
        With theDataAdapter
          .InsertCommand = theCommandBuilder.GetInsertCommand()
          ' The first failing row stops the update. Its SqlException is recorded on the first
          ' source row, which makes the DataSet report HasErrors, and ExecuteExternal then skips
          ' reading tables back.
          .ContinueUpdateOnError = False
          .Update(theTempTable)
        End With
      Catch ex As SqlException
        table.Rows(0).RowError = ex.Message
      End Try

    End If

  End Sub

  ''' <summary>
  ''' Runs the named procedure, with no parameters, inside xac and between a user-table write and
  ''' drop. A SqlException is not thrown. It is written to the first row of data's first table, so
  ''' that table must have at least one row.
  ''' </summary>
  Private Sub CallStoredProcedure(ByRef data As DataSet, ByVal userName As String, ByVal storedProcedureName As String, ByVal xac As SqlTransaction)

    Dim theCommand As SqlCommand
    Dim theDataAdapter As SqlDataAdapter

    'create command object
    theCommand = DirectCast(MyConnection.CreateCommand, SqlCommand)

    With theCommand

      .CommandTimeout = CommandTimeout
      .CommandType = CommandType.StoredProcedure
      .CommandText = storedProcedureName

    End With

    'create dataAdapter
    theDataAdapter = New SqlDataAdapter(theCommand)

    ' The command must be enlisted before running, because xac is pending on the connection.
    theCommand.Transaction = xac

    WriteUserTable(userName, xac)

    Try
      theCommand.ExecuteNonQuery()
    Catch ex As SqlException
      ' The error becomes visible through data.HasErrors, which ExecuteExternal checks before
      ' replacing any table.
      data.Tables(0).Rows(0).RowError = ex.Message
    End Try

    DropUserTable(xac)

  End Sub


  ''' <summary>
  ''' Copies each table of data into a temporary table, runs storedProcedureName over them, and, if
  ''' no row errors were recorded, replaces each table in data with the temporary table's contents.
  ''' The temporary tables are dropped either way, and the transaction is committed even when errors
  ''' were recorded.
  ''' </summary>
  Public Overrides Sub ExecuteExternal(ByRef data As DataSet, ByVal userName As String, ByVal storedProcedureName As String)

    Dim theDataTable As DataTable
    ' Read before the transaction begins: the timeout's own lookup runs outside any transaction.
    Dim theCommandTimeout As Integer = CommandTimeout
    Dim theTransaction As SqlTransaction = DirectCast(MyConnection.BeginTransaction(IsolationLevel.RepeatableRead), SqlTransaction)
    ' Temporary tables are named after the DataTables, so two tables cannot share a name.
    For Each theDataTable In data.Tables
      'create temp tables
      CreateTemporaryTable(theDataTable, theTransaction)
      'fill temp tables
      FillTemporaryTable(theDataTable, theTransaction)
    Next
    'call stored procedure
    CallStoredProcedure(data, userName, storedProcedureName, theTransaction)

    'finish retrieval from temp to application tables
    Dim theDataTables As DataTable() = data.Tables.Cast(Of DataTable)().ToArray()
    ' The tables are first copied into an array, because ReplaceDataTableWithTemporaryTable
    ' removes and re-adds tables, which would break a For Each over data.Tables. Each re-added
    ' table goes to the end, and after the last one the original order is restored.
    For tableCounter As Integer = 0 To theDataTables.Length - 1
      theDataTable = theDataTables(tableCounter)
      ' HasErrors does not change during this loop, so either every table is replaced or none is.
      If Not data.HasErrors Then
        ReplaceDataTableWithTemporaryTable(data, theDataTable.TableName, theTransaction)
      End If
      ' Dropping inside the transaction means a later failure before Commit undoes the drops along
      ' with everything else.
      DropTemporaryTable(theDataTable.TableName, theTransaction)
    Next
    ' The commit makes the procedure's work durable even when row errors stopped the read-back.
    theTransaction.Commit()

  End Sub

  ''' <summary>
  ''' Removes the named table from data and fills a new table of the same name from the temporary
  ''' table, inside xac. Columns and types now come from the server. For example, a Double column
  ''' stored as NUMERIC(19,7) returns as Decimal, and any columns the procedure added appear too.
  ''' </summary>
  Private Sub ReplaceDataTableWithTemporaryTable(ByRef data As DataSet, ByVal tableName As String, ByVal xac As SqlTransaction)

    Dim theCommand As SqlCommand
    Dim theDataAdapter As SqlDataAdapter

    'remove the old data table with the same name
    data.Tables.Remove(data.Tables(tableName))

    'create command
    theCommand = New SqlCommand("Select * From " & DetermineTempTableName(tableName), DirectCast(MyConnection, SqlConnection), xac)
    theCommand.CommandTimeout = CommandTimeout
    'create data adapter with the command object
    theDataAdapter = New SqlDataAdapter(theCommand)

    'add data table
    With theDataAdapter
      ' Fill creates the table because the old one was removed first. The new table is appended at
      ' the end of data.Tables.
      .Fill(data, tableName)
      .Dispose()
    End With

  End Sub


  ''' <summary>
  ''' Creates and fills "#" &amp; table.TableName in its own transaction and commits. A session
  ''' temporary table outlives the transaction, so later commands on the same connection can read
  ''' it. A failed create is rolled back and rethrown. A failed fill is recorded on the first row,
  ''' and the transaction is still committed.
  ''' </summary>
  Public Overrides Sub SaveDataTableToTemp(ByRef table As DataTable, ByVal userName As String, ByVal tempTableName As String)

    'create new sql transaction object
    Dim theTransaction As SqlTransaction = DirectCast(MyConnection.BeginTransaction(IsolationLevel.RepeatableRead), SqlTransaction)

    Try
      CreateTemporaryTable(table, theTransaction)
    Catch
      theTransaction.Rollback()
      Throw
    End Try


    ' Row errors from the fill stay on table. Nothing here reports them except table.HasErrors.
    FillTemporaryTable(table, theTransaction)

    ' The commit runs whether or not the fill recorded a row error.
    theTransaction.Commit()

  End Sub

  ''' <summary>
  ''' Same steps inside the caller's transaction, which the caller must commit or roll back. A
  ''' create failure throws. A fill failure sets Success False and errorcode 2.
  ''' </summary>
  Public Overloads Sub SaveDataTableToTemp(ByRef xac As SqlTransaction, ByRef table As DataTable, ByVal userName As String, ByVal tempTableName As String, ByRef Success As Boolean, ByRef errorcode As Integer)

    CreateTemporaryTable(table, xac, Success, errorcode)
    FillTemporaryTable(table, xac, Success, errorcode)

  End Sub

  ''' <summary>
  ''' A failed create or fill rolls the transaction back, which also removes the temporary table. A
  ''' failed create is then rethrown.
  ''' </summary>
  Public Overloads Sub SaveDataTableToTemp(ByRef table As DataTable, ByVal userName As String, ByVal tempTableName As String, ByRef Success As Boolean, ByRef errorcode As Integer)

    'create new sql transaction object
    Dim theTransaction As SqlTransaction = DirectCast(MyConnection.BeginTransaction(IsolationLevel.RepeatableRead), SqlTransaction)

    Try
      CreateTemporaryTable(table, theTransaction, Success, errorcode)
    Catch
      theTransaction.Rollback()
      Throw
    End Try

    ' The transaction is committed only when both steps report success. Any other outcome rolls it
    ' back.
    If Success = True Then
      FillTemporaryTable(table, theTransaction, Success, errorcode)
      If Success = True Then
        theTransaction.Commit()
      Else
        theTransaction.Rollback()
      End If
    Else
      theTransaction.Rollback()
    End If
  End Sub

  ''' <summary>
  ''' Unlike the two-argument version it does not check ServerType, and it wraps any failure as
  ''' CyviLio.Obj. The "#" name and column types are built the same way.
  ''' </summary>
  Private Sub CreateTemporaryTable(ByVal table As DataTable, ByVal xac As SqlTransaction, ByRef success As Boolean, ByRef errorcode As Integer)


    Try
      ' A table with no columns would make the trimming below cut the opening parenthesis instead
      ' of a trailing separator, so callers pass tables that have columns.
      Dim theString As String = "Create Table #" & table.TableName & " ("

      For Each theColumn As DataColumn In table.Columns
        theString = theString & "[" & theColumn.ColumnName & "] " & ConvertVBTypeToSQLType(theColumn) & ", "
      Next

      theString = theString.Substring(0, theString.Length - 2) & ")"

      Dim theCommand As New SqlCommand(theString, DirectCast(MyConnection, SqlConnection), xac)
      With theCommand
        .CommandTimeout = CommandTimeout
        .ExecuteNonQuery()
      End With
      ' success is only ever set to True here. A failure surfaces as a thrown CyviLio.Obj,
      ' not as success = False.
      success = True

    Catch exSQLException As SqlException
      Dim theLSEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, _
                                   System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, _
                                   System.Reflection.MethodBase.GetCurrentMethod.Name, _
                                   "An Error has occured in CreateTemporaryTable", _
                                   Err.Description)
      Throw theLSEx
    Catch theLSEx As CyviLio.Obj
      theLSEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, _
                         System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, _
                         System.Reflection.MethodBase.GetCurrentMethod.Name)
      Throw theLSEx
    Catch ex As Exception
      Dim theLSEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, _
                         System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, _
                         System.Reflection.MethodBase.GetCurrentMethod.Name, _
                         "An Error has occured in CreateTemporaryTable", _
                         Err.Description)
      Throw theLSEx
    End Try

  End Sub

  ''' <summary>
  ''' Inserts table's rows into "#" &amp; table.TableName inside xac, then sets success and
  ''' errorcode from table.HasErrors. That flag also counts row errors the table carried before the
  ''' call. An empty table inserts nothing but is still checked.
  ''' </summary>
  Private Sub FillTemporaryTable(ByVal table As DataTable, ByVal xac As SqlTransaction, ByRef success As Boolean, ByRef errorcode As Integer)

    Dim theDataAdapter As SqlDataAdapter

    If table.Rows.Count > 0 Then

      theDataAdapter = New SqlDataAdapter()
      ' The temporary table name is built directly from the DataTable name, so it must match the
      ' name CreateTemporaryTable used.
      theDataAdapter.SelectCommand = New SqlCommand("Select * From #" & table.TableName & " Where 1 = 2", DirectCast(MyConnection, SqlConnection), xac)
      theDataAdapter.SelectCommand.CommandTimeout = CommandTimeout
      Dim theCommandBuilder As New SqlCommandBuilder(theDataAdapter)

      Dim theTempTable As DataTable = table.Clone

      For Each theRow As DataRow In table.Rows
        With theTempTable.Rows
          .Add(theTempTable.NewRow)
          .Item(.Count - 1).ItemArray = theRow.ItemArray
        End With
      Next

      Try
        With theDataAdapter
          .InsertCommand = theCommandBuilder.GetInsertCommand
          ' Failing rows do not stop the update. Their errors are copied onto the matching source
          ' rows, a SqlException thrown anyway is placed on the first source row, and success and
          ' errorcode 2 then follow that table's HasErrors.
          .ContinueUpdateOnError = True
          .Update(theTempTable)
        End With
        ' Errors are mapped back by position, which works because the clone holds copies of the
        ' source rows in the same order. Example: if the third copy fails, table.Rows(2) receives
        ' its message.
        For Each theErrorRow As DataRow In theTempTable.GetErrors()
          table.Rows(theTempTable.Rows.IndexOf(theErrorRow)).RowError = theErrorRow.RowError
        Next

      Catch ex As SqlException
        table.Rows(0).RowError = ex.Message
      End Try
    End If

    ' Example: five rows with one failing leaves success False and errorcode 2. With no failures
    ' success is True and errorcode is left as it was.
    If table.HasErrors Then
      success = False
      errorcode = 2
    Else
      success = True
    End If


  End Sub

  ''' <summary>
  ''' Maps a column's CLR type, by its short name, to the SQL type used in temporary tables.
  ''' DateTime becomes DATETIME, Double NUMERIC(19,7), String VARCHAR(max) and Int32 INT. Every
  ''' other type, Boolean, Decimal and Int64 included, becomes VARCHAR(max) and is stored as text.
  ''' </summary>
  Private Function ConvertVBTypeToSQLType(ByVal column As DataColumn) As String

    Select Case column.DataType.Name.ToUpper
      Case "DATETIME"
        Return "DATETIME"
      Case "DOUBLE"
        ' NUMERIC(19,7) keeps 7 digits after the point and at most 12 before it, so a Double such
        ' as 1.123456789 is stored as 1.1234568.
        Return "NUMERIC(19,7)"
      Case "STRING"
        Return "VARCHAR(max)"
      Case "INT32"
        Return "INT"
      Case Else
        Return "VARCHAR(max)"
    End Select

  End Function

  ''' <summary>
  ''' The result is always True. Failures in SaveDataSet surface only as the exceptions it throws.
  ''' </summary>
  Public Overrides Function SaveData(ByVal data As System.Data.DataSet, ByVal userName As String) As Boolean

    SaveDataSet(data)

    Return True

  End Function

#End Region

#Region " Transaction Routines "

  ''' <summary>
  ''' Opens a server transaction by T-SQL with a generated name and returns that name, which
  ''' CommitTransaction or RollbackTransaction must later receive on the same connection. The name
  ''' is a GUID with its dashes removed (32 hexadecimal characters), prefixed with "A" when it
  ''' starts with a digit, then cut to 31 characters.
  ''' </summary>
  Public Function BeginTransaction() As String Implements INSDataLogic.BeginTransaction
    Dim Xac_Name As String

    Xac_Name = Guid.NewGuid.ToString
    Xac_Name = Xac_Name.Replace("-", "")
    ' The "A" prefix makes the name start with a letter, since a transaction name used as an
    ' identifier cannot begin with a digit. The name is then 33 characters long until the cut
    ' below.
    If IsNumeric(Xac_Name.Substring(0, 1)) Then
      Xac_Name = "A" + Xac_Name
    End If
    ' SQL Server limits transaction names to 32 characters, and 31 stays within that whether or
    ' not the prefix was added.
    Xac_Name = Xac_Name.Substring(0, 31)

    'Create Transaction
    Dim theCommand As New SqlCommand
    With theCommand
      ' The statement runs without an enlisted SqlTransaction, so it must be issued while none is
      ' pending on the connection. SaveDataSet calls it before opening its own.
      .CommandText = "Begin Transaction " & Xac_Name
      .Connection = DirectCast(MyConnection, SqlConnection)
      .ExecuteNonQuery()
    End With

    Return Xac_Name


  End Function

  ''' <summary>
  ''' Commits the transaction opened by BeginTransaction. The name is spliced into the statement, so
  ''' it must be the exact value BeginTransaction returned.
  ''' </summary>
  Public Sub CommitTransaction(ByVal Xac_Name As String) Implements INSDataLogic.CommitTransaction

    Dim theCommand As New SqlCommand
    With theCommand
      .CommandText = "Commit Transaction " & Xac_Name
      .Connection = DirectCast(MyConnection, SqlConnection)
      .ExecuteNonQuery()
    End With

  End Sub

  ''' <summary>
  ''' Rolls back the named transaction opened by BeginTransaction, on the same connection. A save
  ''' that failed inside it has already rolled back the whole transaction (its own rollback ends
  ''' the outer one too), so the rollback runs only while one is still open.
  ''' </summary>
  Public Sub RollbackTransaction(ByVal Xac_Name As String) Implements INSDataLogic.RollbackTransaction

    Dim theCommand As New SqlCommand
    With theCommand
      ' The @@TRANCOUNT test makes the rollback a no-op when no transaction is open, so calling
      ' this after an earlier rollback raises no error.
      .CommandText = "If @@TRANCOUNT > 0 Rollback Transaction " & Xac_Name
      .Connection = DirectCast(MyConnection, SqlConnection)
      .ExecuteNonQuery()
    End With

  End Sub


#End Region

End Class
