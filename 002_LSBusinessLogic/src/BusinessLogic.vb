Imports LSInterface.DataSelectCriteria
Imports System.Runtime.Remoting
Imports System.Reflection
Imports GalnoNix.Utility

''' <summary>
''' Business tier that sits between callers and an IDataLogic data tier. Most public members forward
''' to DataService, and lookup tables are read through a cache. Validate dispatches each submitted
''' DataTable by name to a per-table validator, and the validators report problems by appending to
''' RowError rather than by throwing. Because the class inherits MarshalByRefObject, remoting can
''' hand out proxies, so calls from another application domain run on the instance that hosts this
''' object.
''' </summary>
Public Class BusinessLogic : Inherits MarshalByRefObject : Implements LSInterface.IBusinessLogic
    ''' <summary>
    ''' Local DataSet that GetTable passes to LSInterface.DataCache.GetTable. Tables fetched from
    ''' the data tier are added to it. It is created on first use by the DataCache property.
    ''' </summary>
    Private mvarDataCache As DataSet
    ''' <summary>
    ''' Data-tier instance built lazily by the DataService getter. RefreshConnection sets it to
    ''' Nothing to force a rebuild. It is Protected so a subclass can assign its own implementation.
    ''' </summary>
    Protected mvarDataService As LSInterface.IDataLogic

    Private ReadOnly Property DataCache() As DataSet
        Get
            ' Created lazily, so nothing is allocated until GetTable first needs the cache.
            If mvarDataCache Is Nothing Then
                mvarDataCache = New DataSet
            End If

            Return mvarDataCache
        End Get
    End Property

    ''' <summary>
    ''' Resolves the data tier once and then reuses it. When BUSINESSLOGICCONFIG is set, a remoted
    ''' IDataLogic is tried first. Otherwise, or when remoting raises RemotingException, the type
    ''' named by DATALOGICNAME is created from the assembly at DATALOGICDLLNAME. Any other exception
    ''' propagates and leaves mvarDataService as Nothing, so the next access starts the whole
    ''' resolution again.
    ''' </summary>
    Protected Overridable ReadOnly Property DataService() As LSInterface.IDataLogic
        Get
            If mvarDataService Is Nothing Then
                Dim dataLogicRemoted As Boolean
                Dim dataLogic As LSInterface.IDataLogic = Nothing
                Try
                    If Not BUSINESSLOGICCONFIG Is Nothing Then
                        ' Registering the same well-known client type twice in one process raises
                        ' a RemotingException. The configuration file is therefore applied only
                        ' while IDataLogic is not yet registered, typically on the first access
                        ' after the process starts.
                        If RemotingConfiguration.IsWellKnownClientType(GetType(LSInterface.IDataLogic)) Is Nothing Then
                            RemotingConfiguration.Configure(BUSINESSLOGICCONFIG, False)
                        End If
                        ' Scans every registered client entry, not only those from this file, and
                        ' connects to the first whose TypeName equals LSInterface.IDataLogic,
                        ' ignoring case. RemotingServices.Connect only builds a proxy, so an
                        ' unreachable server shows up on the first call through it, not here.
                        Dim wellKnownTypes() As WellKnownClientTypeEntry = RemotingConfiguration.GetRegisteredWellKnownClientTypes
                        Dim wellKnownType As WellKnownClientTypeEntry
                        For Each wellKnownType In wellKnownTypes
                            With wellKnownType
                                If String.Compare(.TypeName, "LSInterface.IDataLogic", True) = 0 Then
                                    dataLogic = CType(RemotingServices.Connect(GetType(LSInterface.IDataLogic), .ObjectUrl),  _
                                        LSInterface.IDataLogic)
                                    dataLogicRemoted = True
                                    Exit For
                                End If
                            End With
                        Next
                    End If
                    ' Reached when no configuration is set or no matching entry was registered.
                    ' Assembly.CreateInstance returns Nothing when the type name is not found. In
                    ' that case the field stays Nothing and the next DataService access retries
                    ' the load.
                    If Not dataLogicRemoted Then
                        Dim assy As [Assembly] = [Assembly].LoadFrom(DATALOGICDLLNAME)
                        dataLogic = CType(assy.CreateInstance(DATALOGICNAME), LSInterface.IDataLogic)
                    End If
                Catch remEx As RemotingException
                    ' A RemotingException from Configure or Connect falls back to the same local
                    ' assembly load used when nothing is remoted.
                    Dim assy As [Assembly] = [Assembly].LoadFrom(DATALOGICDLLNAME)
                    dataLogic = CType(assy.CreateInstance(DATALOGICNAME), LSInterface.IDataLogic)
                End Try
                mvarDataService = dataLogic
            End If
            Return mvarDataService
        End Get
    End Property

    ''' <summary>
    ''' Overridable hook that GetData runs on each cached table before cloning it. The argument is
    ''' the cached instance itself, so anything an override changes on it persists in the cache for
    ''' later calls. Because the parameter is ByRef, an override can also hand back a different
    ''' table, which GetData then clones instead.
    ''' </summary>
    Protected Overridable Sub SetExtendedProperties(ByRef TempTable As DataTable)
        ' do nothing for now
    End Sub

    ''' <summary>
    ''' Clears both the shared LSInterface.DataCache and the data tier's own cache. Touching
    ''' DataService here resolves the data tier if that has not happened yet.
    ''' </summary>
    Public Sub ClearDataCache() Implements LSInterface.IBusinessLogic.ClearDataCache
        Call LSInterface.DataCache.ClearDataCache()
        Call DataService.ClearDataCache()
    End Sub

    ''' <summary>
    ''' The DataSet is passed ByRef, so the data tier can hand a different or refilled DataSet back
    ''' to the caller.
    ''' </summary>
    Public Sub ExecuteExternal(ByRef data As DataSet, userName As String, storedProcedureName As String) Implements LSInterface.IBusinessLogic.ExecuteExternal
        Call DataService.ExecuteExternal(data, userName, storedProcedureName)
    End Sub

    Public Sub DropTemporaryTable(tableName As String) Implements LSInterface.IBusinessLogic.DropTemporaryTable
        DataService.DropTemporaryTable(tableName)
    End Sub

    ''' <summary>
    ''' A plain pass-through; no check of the table or of the temp table name happens at this tier.
    ''' </summary>
    Public Sub SaveDataTableToTemp(ByRef table As DataTable, username As String, temptableName As String) Implements LSInterface.IBusinessLogic.SaveDataTableToTemp
        DataService.SaveDataTableToTemp(table, username, temptableName)
    End Sub

    ''' <summary>
    ''' Expects the data tier to return six result tables under the default names Table through
    ''' Table5. Each is renamed to its entity name and given a 0-based TableIndex column. If any of
    ''' those default names is missing, Tables.Item returns Nothing and the rename throws
    ''' NullReferenceException.
    ''' </summary>
    Public Function FindMatches(ByVal dataSelectCriteria As LSInterface.DataSelectCriteria) As DataSet Implements LSInterface.IBusinessLogic.FindMatches

        Dim findMatchesDS As DataSet = DataService.FindMatches(dataSelectCriteria)

        With findMatchesDS.Tables
            .Item("Table").TableName = "Item"
            ' AddTableIndex also calls AcceptChanges, so every row of each returned table comes
            ' back Unchanged.
            Call AddTableIndex(.Item("Item"))
            .Item("Table1").TableName = "Element"
            Call AddTableIndex(.Item("Element"))
            .Item("Table2").TableName = "Isotope"
            Call AddTableIndex(.Item("Isotope"))
            .Item("Table3").TableName = "WtMeasure"
            Call AddTableIndex(.Item("WtMeasure"))
            .Item("Table4").TableName = "DataSelect"
            Call AddTableIndex(.Item("DataSelect"))
            .Item("Table5").TableName = "TransactionInfo"
            Call AddTableIndex(.Item("TransactionInfo"))
        End With

        Return findMatchesDS
    End Function

    ''' <summary>
    ''' Builds a fresh DataSet of copies from the cached tables listed in tableName, a
    ''' comma-separated list such as "Account, Location". preFilter and preSort apply only to the
    ''' first name; later tables come back whole. Each copied row gets TableIndex set to its 0-based
    ''' position in the result, so the cached schema must already have a TableIndex column. Naming
    ''' the same table twice makes Tables.Add throw DuplicateNameException.
    ''' </summary>
    Public Function GetData(ByVal tableName As String, ByVal preFilter As String, ByVal preSort As String) As DataSet Implements LSInterface.IBusinessLogic.GetData
        Dim SelectedRows() As DataRow
        Dim tableCount As Integer
        Dim DataReturn As New DataSet
        Dim tempTable As DataTable, returnedTable As DataTable

        ' Entries are trimmed before lookup, so "Account, Location" and "Account,Location" behave
        ' alike.
        Dim identifiers() As String = tableName.Split(",")
        For Each identifier As String In identifiers
            tempTable = GetTable(identifier.Trim)
            Call SetExtendedProperties(tempTable)
            With tempTable
                ' Clone copies the schema only. Rows reach the result as imported copies, so a
                ' caller editing the result never alters the cached table.
                returnedTable = .Clone
                ' tableCount is 0 only for the first name. Example: "Account,Location" with
                ' preFilter "Active = 'Y'" filters the Account rows but returns every Location
                ' row, and preSort orders only the Account rows.
                If tableCount = 0 Then
                    SelectedRows = .Select(preFilter, preSort)
                Else
                    SelectedRows = .Select()
                End If
                For Each row As DataRow In SelectedRows
                    ' ImportRow keeps the source row's values and state, and the new row is always
                    ' appended last. That makes .Count - 1 both its position and the value written
                    ' to TableIndex. Example: the third imported row gets TableIndex 2, in the
                    ' order that Select produced.
                    returnedTable.ImportRow(row)
                    With returnedTable.Rows
                        .Item(.Count - 1)("TableIndex") = .Count - 1
                    End With
                Next
            End With
            ' Commits the imported rows and the TableIndex writes, so the only changes this table
            ' later reports are the caller's own edits.
            returnedTable.AcceptChanges()
            DataReturn.Tables.Add(returnedTable)
            tableCount += 1
        Next

        Return DataReturn
    End Function

    Public Function GetLogins() As DataSet Implements LSInterface.IBusinessLogic.GetLogins
        Return DataService.GetLogins()
    End Function

    ''' <summary>
    ''' Sets reportRequest.ProcedureName from a case-insensitive match on ReportName. For example,
    ''' "Inventory Report -- Book" becomes Rpt_BookInventory, and an unlisted name is used as the
    ''' procedure name unchanged. When ReportName is Nothing, ProcedureName keeps whatever the
    ''' caller set. The request object itself is changed before it is passed to the data tier.
    ''' </summary>
    Public Function GetReport(ByVal reportRequest As LSInterface.ReportRequest) As DataSet Implements LSInterface.IBusinessLogic.GetReport
        If Not reportRequest.ReportName Is Nothing Then
            Select Case reportRequest.ReportName.ToUpper
                Case "CCNMATERIALTYPEEXCEPTIONS"
                    reportRequest.ProcedureName = "Rpt_CCNMaterialType"

                Case "COEIMATERIALTYPEEXCEPTIONS"
                    reportRequest.ProcedureName = "Rpt_COEIMaterialType"

                Case "ACCOUNT JOURNAL TRANSFER RPT - RECEIPTS"
                    reportRequest.ProcedureName = "Rpt_AccountJournalXferReceipts"

                Case "ACCOUNT JOURNAL TRANSFER RPT - REMOVALS"
                    reportRequest.ProcedureName = "Rpt_AccountJournalXferRemovals"

                Case "EXTERNAL TRANSACTION ACTIVITY REPORT"
                    reportRequest.ProcedureName = "Rpt_XternalTransactionActivity"

                Case "INVENTORY REPORT -- BOOK"
                    reportRequest.ProcedureName = "Rpt_BookInventory"

                Case "INVENTORY REPORT -- BOOK SUMMARY"
                    reportRequest.ProcedureName = "Rpt_BookInventorySummary"

                Case Else
                    reportRequest.ProcedureName = reportRequest.ReportName
            End Select
        End If

        'Call the data logic tier to get data.
        Return DataService.GetReport(reportRequest)
    End Function

    ''' <summary>
    ''' Looks up the caller's row and then the server row in the cached ApplicationAccess table, and
    ''' returns True only when both are found. The server lookup runs only after a client hit. On a
    ''' client miss, clientVersion becomes EMPTYSTRING, serverVersion keeps the value passed in, and
    ''' the result is False.
    ''' </summary>
    Public Function GetVersion(ByVal callingApplication As String, ByRef clientVersion As String, ByRef serverVersion As String) As Boolean Implements LSInterface.IBusinessLogic.GetVersion
        Dim applAcceptTable As DataTable = GetTable("ApplicationAccess")
        If GetVersion(applAcceptTable, callingApplication, clientVersion) Then
            ' With the wildcard the private overload appends, the filter becomes Requestor like
            ' '%Server v%'. That matches "Server v" anywhere in Requestor, not just at the start.
            Return GetVersion(applAcceptTable, "%Server v", serverVersion)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Discarding mvarDataService makes the DataService getter run its full resolution again: it
    ''' re-scans the registered remoting entries or reloads the local assembly. RefreshConnection is
    ''' then called on that new instance, and its result is returned.
    ''' </summary>
    Public Function RefreshConnection() As String Implements LSInterface.IBusinessLogic.RefreshConnection
        mvarDataService = Nothing
        Return DataService.RefreshConnection()
    End Function

    ''' <summary>
    ''' Forwards straight to the data tier without calling Validate.
    ''' </summary>
    Public Function SaveData(ByVal data As DataSet, userName As String) As Boolean Implements LSInterface.IBusinessLogic.SaveData
        Return DataService.SaveData(data, userName)
    End Function

    ''' <summary>
    ''' Checks each non-empty table, chosen by its trimmed, upper-cased name, and reports success as
    ''' Not data.HasErrors. Messages accumulate in RowError and are never cleared here, so errors
    ''' left on rows by an earlier call still make the result False. A Nothing DataSet counts as
    ''' valid.
    ''' </summary>
    Public Overridable Function Validate(ByRef data As DataSet, Optional ByVal RunNumber As Integer = 0, Optional ByVal WorkDate As Date = #12:00:00 AM#) As Boolean Implements LSInterface.IBusinessLogic.Validate

        If data Is Nothing Then Return True

        For Each table As DataTable In data.Tables
            ' Empty tables are skipped entirely, including their duplicate and reference checks.
            If table.Rows.Count > 0 Then
                Select Case table.TableName.ToUpper.Trim
                    ' Several private methods share names with these validators but take a DataRow
                    ' and a value, and check one reference. Overload resolution picks the
                    ' DataTable versions here because a DataTable is passed.
                    Case "ACCOUNT" : Call ValidateAccount(table)
                    Case "ACCOUNTLOCATION" : Call ValidateAccountLocation(table)
                    ' A few validators also receive a sibling table from the same DataSet, so a
                    ' reference to a row added in the same save is accepted. data.Tables returns
                    ' Nothing when the sibling is absent, and those validators then look only in
                    ' the cache.
                    Case "ACCTPERIOD" : Call ValidateAccountPeriod(table, data.Tables("Account"))
                    Case "ANSISCRAPCODE" : Call ValidateANSIScrapCode(table)
                    Case "ASSAYMETHOD" : Call ValidateAssayMethod(table)
                    Case "ATTRACTIVENESS" : Call ValidateAttractiveness(table)
                    Case "CALCMETHOD" : Call ValidateCalcMethod(table)
                    Case "CALCMETHODSTEP" : Call ValidateCalcMethodStep(table, data.Tables("CalcMethod"))
                    Case "CCNMATERIALTYPE" : Call ValidateCCNMaterialType(table)
                    Case "COEIMATERIALTYPE" : Call ValidateCOEIMaterialType(table)
                    Case "CONFIGURATIONPARAMETERS" : Call ValidateConfigurationParameter(table)
                    Case "CONTAINERTYPE" : Call ValidateContainerType(table)
                    Case "DATADICTIONARY" : Call ValidateDataDictionary(table)
                    Case "DP741RISDISTRIBUTION" : Call ValidateDP741RISDistribution(table)
                    Case "FACILITYATTACHMENT" : Call ValidateFacilityAttachment(table)
                    Case "GLOBALPARAMETERS" : Call ValidateGlobalParameters(table)
                    Case "GRIDSET" : Call ValidateGridSet(table)
                    Case "IDCASC" : Call ValidateIDCASC(table, data.Tables("ItemDescrCode"))
                    Case "INSTRUMENT" : Call ValidateInstrument(table)
                    Case "ISOTOPETYPE" : Call ValidateIsotopeType(table)
                    Case "ITEMDESCRCODE" : Call ValidateItemDescrCode(table)
                    Case "LIMITTYPE" : Call ValidateLimitType(table)
                    Case "LOCALOWNER" : Call ValidateLocalOwner(table)
                    Case "LOCATION" : Call ValidateLocation(table)
                    Case "LOCATIONROUTING" : Call ValidateLocationRouting(table)
                    Case "MATERIALTYPERANGE" : Call ValidateMaterialTypeRange(table)
                    Case "MEASUREMETHOD" : Call ValidateMeasureMethod(table)
                    Case "MEASUREPOINT" : Call ValidateMeasurePoint(table)
                    Case "OBLIGATIONCOUNTRY" : Call ValidateObligationCountry(table)
                    Case "PACKINGMATERIAL" : Call ValidatePackingMaterial(table)
                    Case "PARTNUMBER" : Call ValidatePartNumber(table)
                    Case "PARTTYPE" : Call ValidatePartType(table)
                    Case "PROJECT" : Call ValidateProject(table)
                    Case "REVIEWREQUIRED" : Call ValidateReviewRequired(table)
                    Case "RISDIRECTORY" : Call ValidateRISDirectory(table)
                    Case "SECURITYUSER" : Call ValidateSecurityUser(table)
                    Case "SECURITYGROUP" : Call ValidateSecurityGroup(table)
                    Case "SECURITYOPERATION" : Call ValidateSecurityOperation(table)
                    Case "SECURITYPERMISSION" : Call ValidateSecurityPermission(table)
                    Case "TIDALLOWSTATUSCHANGES" : Call ValidateTIDAllowStatusChange(table)
                    Case "TIDGROUP" : Call ValidateTIDGroup(table)
                    Case "TIDOPERATIONREVIEW" : Call ValidateTIDOperationReview(table)
                    Case "TIDPERMISSION" : Call ValidateTIDPermission(table)
                    Case "TIDROLE" : Call ValidateTIDRole(table)
                    Case "TIDTYPE" : Call ValidateTIDType(table)
                    Case "TIDSTATUS" : Call ValidateTIDStatus(table)
                    Case "TIDUSER" : Call ValidateTIDUser(table)
                    Case "TRANSFERAUTHORITY" : Call ValidateTransferAuthority(table)
                    Case "TRANSFERLICENSE" : Call ValidateTransferLicense(table)
                    Case "UNIQUENAMEREVIEW" : Call ValidateUniqueNameReview(table)
                    Case "UNIT" : Call ValidateUnit(table)
                    Case "WTMEASURETYPE" : Call ValidateWtMeasureType(table)
                    ' An unrecognised table name is flagged on its first row. That makes
                    ' data.HasErrors True, so Validate returns False even though no column was
                    ' checked.
                    Case Else : WriteError(table.Rows(0), "Table " & table.TableName & " was not validated.")
                End Select
            End If
        Next

        ' HasErrors is True when any row of any table has a non-empty RowError, which WriteError
        ' sets.
        Return Not data.HasErrors
    End Function

    ''' <summary>
    ''' Records key in checked the first time it is seen. On a later sighting it flags the row, but
    ''' only once per key, using alreadyFound to suppress repeats. Example: with no cached rows,
    ''' three added rows keyed "X" produce one error, on the second row; the first and third rows
    ''' get none from here.
    ''' </summary>
    Private Sub AddKeyForDuplicateCheck(ByRef row As DataRow, ByVal keyFields As String, ByVal key As String, ByRef checked As Hashtable, ByRef alreadyFound As Hashtable)
        If checked.Contains(key) Then
            If Not alreadyFound.Contains(key) Then
                Call WriteError(row, TranslateKeyFields(keyFields, key) & " occurs more than once.")
                Call alreadyFound.Add(key, Nothing)
            End If
        Else
            Call checked.Add(key, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Appends a TableIndex column of type String, the default when no type is given, and numbers
    ''' the rows 0, 1, 2 in their current order. AcceptChanges then commits the whole table,
    ''' including any pending edits, so the numbering never shows as a modification. Calling this on
    ''' a table that already has TableIndex throws DuplicateNameException.
    ''' </summary>
    Protected Sub AddTableIndex(ByRef table As DataTable)
        With table
            .Columns.Add("TableIndex")
            Dim lngIndex As Integer
            For Each row As DataRow In .Rows
                row("TableIndex") = lngIndex
                lngIndex += 1
            Next
            .AcceptChanges()
        End With
    End Sub

    ''' <summary>
    ''' Accepts Y or N in either case. Anything else, including an empty value, returns True with a
    ''' fragment that starts with a space, for the caller to prefix. Example: "Decayed" plus the
    ''' fragment reads "Decayed is invalid.  Valid values are 'Y' or 'N'.".
    ''' </summary>
    Private Function BooleanFieldIsInvalid(ByVal value As String, ByRef errMsg As String) As Boolean
        ' Valid values are "Y" or "N"
        If ((String.Compare(value, "Y", True) = 0) OrElse _
            (String.Compare(value, "N", True) = 0)) Then
            Return False
        Else
            errMsg = " is invalid.  Valid values are 'Y' or 'N'."
            Return True
        End If

    End Function

    ''' <summary>
    ''' Flags key collisions among added and changed rows, measured against the cached copy of the
    ''' same-named table. The set starts with every cached key, drops keys of deleted rows, drops
    ''' the old keys of re-keyed rows, and only then adds new keys. So a swap of A to B and B to A
    ''' is allowed, while renaming B to an A that still exists is flagged. Keys are upper-cased, so
    ''' "ab" and "AB" collide.
    ''' </summary>
    Protected Sub CheckForDuplicates(ByVal table As DataTable, ByVal keyFields As String)
        ' Capacity is only a starting size; Hashtable grows as the cached rows are added.
        Dim hashCapacity As Integer = table.Rows.Count * 2
        Dim checked As New Hashtable(hashCapacity)
        Dim alreadyFound As New Hashtable(hashCapacity)
        Dim key As String

        Dim originalKey As String
        Dim rows() As DataRow
        Dim row As DataRow

        Dim tableInDatabase As DataTable = GetTable(table.TableName)

        ' Hashtable.Add throws ArgumentException on a repeated key, so the cached table must not
        ' already hold two rows whose chosen fields match after trimming and upper-casing.
        For Each row In tableInDatabase.Rows
            key = GenerateKeyField(row, keyFields)
            Call checked.Add(key, Nothing)
        Next

        ' A deleted row's current values cannot be read, so its key is built from the Original
        ' version. Hashtable.Remove on a key that is not present does nothing.
        rows = table.Select(Nothing, Nothing, DataViewRowState.Deleted)
        For Each row In rows
            key = GenerateOriginalKeyField(row, keyFields)
            Call checked.Remove(key)
        Next

        ' ModifiedCurrent returns each modified row once. The same array is walked twice so that
        ' every old key leaves the set before any new key enters it; that ordering is what lets
        ' two rows exchange keys.
        rows = table.Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent)
        For Each row In rows
            key = GenerateKeyField(row, keyFields)
            originalKey = GenerateOriginalKeyField(row, keyFields)
            ' A modified row that kept its key leaves the set untouched: its key is already there
            ' from the cache and is neither released nor re-added.
            If String.Compare(key, originalKey, True) <> 0 Then Call checked.Remove(originalKey)
        Next

        For Each row In rows
            key = GenerateKeyField(row, keyFields)
            originalKey = GenerateOriginalKeyField(row, keyFields)
            If String.Compare(key, originalKey, True) <> 0 Then Call AddKeyForDuplicateCheck(row, keyFields, key, checked, alreadyFound)
        Next

        ' Added rows have no original key to release, so each new key is only checked and
        ' recorded. With the default message format, a collision on "AccountID,LocationID" reads
        ' "AccountID,LocationID (5,7) occurs more than once.".
        rows = table.Select(Nothing, Nothing, DataViewRowState.Added)
        For Each row In rows
            key = GenerateKeyField(row, keyFields)
            Call AddKeyForDuplicateCheck(row, keyFields, key, checked, alreadyFound)
        Next
    End Sub

    ''' <summary>
    ''' The Check*ReferentialIntegrity helpers share one shape. Each asks the data tier whether the
    ''' value is still referenced and, if so, flags the row with an "in use" message and returns
    ''' False. Returning False lets the AndAlso chains in the validators stop at the first blocking
    ''' reference. TranslateKeyFields turns ids such as AccountID into readable names inside the
    ''' message.
    ''' </summary>
    Private Function CheckElementReferentialIntegrity(ByRef row As DataRow, ByVal fieldNameInTable As String, ByVal value As String) As Boolean
        If DataService.KeyFieldExistsInElement(fieldNameInTable, value) Then
            Call WriteError(row, "Cannot remove or change " & TranslateKeyFields(fieldNameInTable, value) & " because it is in use.")
            Return False
        End If
        Return True
    End Function

    Private Function CheckIsotopeReferentialIntegrity(ByRef row As DataRow, ByVal fieldNameInTable As String, ByVal value As String) As Boolean
        If DataService.KeyFieldExistsInIsotope(fieldNameInTable, value) Then
            Call WriteError(row, "Cannot remove or change " & TranslateKeyFields(fieldNameInTable, value) & " because it is in use.")
            Return False
        End If
        Return True
    End Function

    Protected Function CheckItemReferentialIntegrity(ByRef row As DataRow, ByVal fieldNameInTable As String, ByVal value As String) As Boolean
        If DataService.KeyFieldExistsInItem(fieldNameInTable, value) Then
            Call WriteError(row, "Cannot remove or change " & TranslateKeyFields(fieldNameInTable, value) & " because it is in use.")
            Return False
        End If
        Return True
    End Function

    Private Function CheckObjectTreeReferentialIntegrity(ByRef row As DataRow, ByVal fieldNameInTable As String, ByVal value As String) As Boolean
        If DataService.KeyFieldExistsInObjectTree(fieldNameInTable, value) Then
            Call WriteError(row, "Cannot remove or change " & TranslateKeyFields(fieldNameInTable, value) & " because it is in use.")
            Return False
        End If
        Return True
    End Function

    Protected Function CheckObligationReferentialIntegrity(ByRef row As DataRow, ByVal fieldNameInTable As String, ByVal value As String) As Boolean
        If DataService.KeyFieldExistsInObligation(fieldNameInTable, value) Then
            Call WriteError(row, "Cannot remove or change " & TranslateKeyFields(fieldNameInTable, value) & " because it is in use.")
            Return False
        End If
        Return True
    End Function

    Private Function CheckTIDReferentialIntegrity(ByRef row As DataRow, ByVal fieldNameInTable As String, ByVal value As String) As Boolean
        If DataService.KeyFieldExistsInTID(fieldNameInTable, value) Then
            Call WriteError(row, "Cannot remove or change " & TranslateKeyFields(fieldNameInTable, value) & " because it is in use.")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Adds an object type to the data-tier query; ValidateLocation, for instance, passes "L" with
    ''' the ObjectID field.
    ''' </summary>
    Private Function CheckTIDAppliedReferentialIntegrity(ByRef row As DataRow, ByVal fieldNameInTable As String, ByVal value As String, ByVal objectType As String) As Boolean
        If DataService.KeyFieldExistsInTIDApplied(fieldNameInTable, value, objectType) Then
            Call WriteError(row, "Cannot remove or change " & TranslateKeyFields(fieldNameInTable, value) & " because it is in use.")
            Return False
        End If
        Return True
    End Function

    Private Function CheckWtMeasureReferentialIntegrity(ByRef row As DataRow, ByVal fieldNameInTable As String, ByVal value As String) As Boolean
        If DataService.KeyFieldExistsInWtMeasure(fieldNameInTable, value) Then
            Call WriteError(row, "Cannot remove or change " & TranslateKeyFields(fieldNameInTable, value) & " because it is in use.")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Generic form, where the caller names the referencing table, e.g. ("AccountLocation", row,
    ''' "AccountID", id). The value goes to the data tier as text.
    ''' </summary>
    Protected Function CheckReferentialIntegrityForTable(ByVal tableName As String, ByRef row As DataRow, ByVal fieldNameInTable As String, ByVal value As String) As Boolean
        If DataService.KeyFieldExistsInTable(tableName, fieldNameInTable, value) Then
            Call WriteError(row, "Cannot remove or change " & TranslateKeyFields(fieldNameInTable, value) & " because it is in use.")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Two-field variant: both field/value pairs go to the data tier, but the message shows only
    ''' the first pair.
    ''' </summary>
    Protected Function CheckReferentialIntegrityForTable(ByVal tableName As String, ByRef row As DataRow, ByVal field1NameInTable As String, ByVal value1 As String, ByVal field2NameInTable As String, ByVal value2 As String) As Boolean
        If DataService.KeyFieldExistsInTable(tableName, field1NameInTable, value1, field2NameInTable, value2) Then
            Call WriteError(row, "Cannot remove or change " & TranslateKeyFields(field1NameInTable, value1) & " because it is in use.")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns False without touching errorMsg when the date is fine, so a caller reusing one
    ''' errorMsg variable keeps the earlier text in that case. The fragment shows MINIMUMDATE in the
    ''' current culture's short date format.
    ''' </summary>
    Private Function DateIsEarly(ByVal value As DateTime, ByRef errorMsg As String) As Boolean
        ' If the value is not EMPTYDATE and is less
        '  than 01/01/1753, then the date is invalid and
        '  an error is recorded.
        If value <> EMPTYDATE Then
            If Not value >= MINIMUMDATE Then
                errorMsg = " - Dates cannot precede the year " & MINIMUMDATE.ToShortDateString & "."
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Compares with the local clock at the moment of the call: a value equal to Now passes, and
    ''' one a second later fails.
    ''' </summary>
    Private Function DateIsFuture(ByVal value As DateTime, ByRef errorMsg As String) As Boolean
        If value > Now() Then
            errorMsg = " cannot be a date in the future."
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Builds a comparable key. Field names are trimmed, values are trimmed and upper-cased, and
    ''' the parts are joined with commas. Example: keyFields "RIS, IDC" on a row whose RIS is "ab "
    ''' and IDC is "x1" gives "AB,X1". The Substring drops the trailing comma, which always exists
    ''' because each field appends one.
    ''' </summary>
    Private Function GenerateKeyField(ByVal row As DataRow, ByVal keyFields As String) As String
        Dim keys() As String = keyFields.Split(",")
        Dim key As New Text.StringBuilder()
        For Each field As String In keys
            key.Append(GetStringValue(row, field.Trim).ToUpper & ",")
        Next
        Dim keyFieldValue As String = key.ToString
        Return keyFieldValue.Substring(0, keyFieldValue.Length - 1)
    End Function

    ''' <summary>
    ''' Same construction as GenerateKeyField, but from the Original version. For an added row it
    ''' equals the current key, so comparing the two reports no change for new rows.
    ''' </summary>
    Private Function GenerateOriginalKeyField(ByVal row As DataRow, ByVal keyFields As String) As String
        Dim keys() As String = keyFields.Split(",")
        Dim key As New Text.StringBuilder()
        For Each field As String In keys
            key.Append(GetOriginalStringValue(row, field.Trim).ToUpper & ",")
        Next
        Dim keyFieldValue As String = key.ToString
        Return keyFieldValue.Substring(0, keyFieldValue.Length - 1)
    End Function

    ''' <summary>
    ''' Builds a one-row placeholder table whose columns name the fields an AdditionalCriteria
    ''' expression may refer to. ValidateLimitType runs the expression through Select on this table,
    ''' and the single row of dummy values gives the filter something to be evaluated against.
    ''' </summary>
    Private Function GetAdditionalCriteriaColumns() As DataTable
        Dim tableAdditionalCriteriaColumns As New DataTable()
        With tableAdditionalCriteriaColumns.Columns
            .Add("ItemName", System.Type.GetType("System.String"))
            .Add("FullPath", System.Type.GetType("System.String"))
            .Add("NetWt", System.Type.GetType("System.Decimal"))
            .Add("IDC", System.Type.GetType("System.String"))
            .Add("Attractiveness", System.Type.GetType("System.String"))
            .Add("DMT", System.Type.GetType("System.String"))
        End With
        tableAdditionalCriteriaColumns.Rows.Add(New Object() {" ", " ", 1.1, " ", " ", " "})
        Return tableAdditionalCriteriaColumns
    End Function

    Protected Function GetDateValue(ByVal row As DataRow, ByVal fieldName As String) As DateTime
        Return EvalDateForNull(GetValue(row, fieldName))
    End Function

    Protected Function GetDoubleValue(ByVal row As DataRow, ByVal fieldName As String) As Double
        Return EvalDoubleForNull(GetValue(row, fieldName))
    End Function

    Protected Function GetIntValue(ByVal row As DataRow, ByVal fieldName As String) As Integer
        Return EvalIntForNull(GetValue(row, fieldName))
    End Function

    ''' <summary>
    ''' For Modified, Unchanged and Deleted rows the value comes from DataRowVersion.Original, the
    ''' only version a deleted row still exposes. Convert.ToString turns DBNull into an empty string
    ''' before trimming.
    ''' </summary>
    Protected Function GetOriginalStringValue(ByVal row As DataRow, ByVal fieldName As String) As String
        If row.RowState <> DataRowState.Added Then
            Return Convert.ToString(row(fieldName, DataRowVersion.Original)).Trim
        Else
            ' Added rows have no original version, so use the current value
            Return GetStringValue(row, fieldName)
        End If
    End Function

    Protected Function GetStringValue(ByVal row As DataRow, ByVal fieldName As String) As String
        Return EvalStringForNull(GetValue(row, fieldName)).Trim
    End Function

    ''' <summary>
    ''' Cache-first lookup. LSInterface.DataCache.GetTable is asked first; only when it returns
    ''' Nothing is the table fetched from the data tier, added to the local DataCache, and written
    ''' out through WriteTableToDisk. The returned table is the cached instance, not a copy, so a
    ''' caller that edits it edits the cache.
    ''' </summary>
    Protected Function GetTable(ByVal tableName As String) As DataTable
        Dim tempTable As DataTable

        tempTable = LSInterface.DataCache.GetTable(tableName, DataCache, DataService)
        If tempTable Is Nothing Then
            tempTable = DataService.GetTable(tableName)
            DataCache.Tables.Add(tempTable)
            LSInterface.DataCache.WriteTableToDisk(tableName, DataCache)
        End If

        Return tempTable
    End Function

    ''' <summary>
    ''' Reading a deleted row's Current version throws DeletedRowInaccessibleException. Deleted rows
    ''' therefore yield DBNull.Value, and every Get*Value helper passes DBNull to its Eval
    ''' conversion instead of failing.
    ''' </summary>
    Private Function GetValue(ByVal row As DataRow, ByVal fieldName As String) As Object
        If row.RowState <> DataRowState.Deleted Then
            Return row(fieldName)
        Else
            Return DBNull.Value
        End If
    End Function

    ''' <summary>
    ''' Select returns the rows whose Requestor starts with callingApplication. Only the first match
    ''' is used, and the output is that row's whole trimmed Requestor text. When nothing matches,
    ''' Select returns an empty array, so the length test decides the result.
    ''' </summary>
    Private Function GetVersion(ByVal table As DataTable, ByVal callingApplication As String, ByRef applicationVersion As String) As Boolean
        Dim rows() As DataRow = table.Select("Requestor like '" & callingApplication & "%'")

        If Not rows Is Nothing AndAlso rows.Length > 0 Then
            applicationVersion = rows(0)("Requestor").ToString.Trim
            Return True
        Else
            applicationVersion = EMPTYSTRING
            Return False
        End If
    End Function

    ''' <summary>
    ''' Compares the current and original keys ignoring case, and always returns False for added
    ''' rows. Validators treat True like a deletion and run reference checks on the old values,
    ''' because after the change other tables may still point at a key that no longer exists.
    ''' </summary>
    Protected Function KeyHasChanged(ByVal row As DataRow, ByVal keyFields As String) As Boolean
        If String.Compare(GenerateKeyField(row, keyFields), _
                        GenerateOriginalKeyField(row, keyFields), True) = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Like the upper-bound StringLengthIsWrong, but it also rejects empty input with its own
    ''' message. Example: with upperLength 2, "ABC" gives " can be no more than 2 characters in
    ''' length.", while "  " trims to empty and gives the required-value message.
    ''' </summary>
    Private Function RequiredStringLengthIsWrong(ByVal value As String, ByRef errorMsg As String, ByVal upperLength As Integer) As Boolean
        Dim valueLength As Integer = value.Trim.Length
        If valueLength = 0 Then
            errorMsg = " is a required value."
            Return True
        Else
            If (valueLength > upperLength) Then
                If upperLength = 1 Then
                    errorMsg = " can be no more than 1 character in length."
                Else
                    errorMsg = " can be no more than " & upperLength.ToString & " characters in length."
                End If
                Return True
            End If
        End If
        Return False
    End Function

    Private Function RequiredValueIsMissing(ByVal value As String, ByRef errorMsg As String) As Boolean
        If value.Trim.Length = 0 Then
            errorMsg = " is a required value."
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' For the Integer overload, zero counts as missing.
    ''' </summary>
    Private Function RequiredValueIsMissing(ByVal value As Integer, ByRef errorMsg As String) As Boolean
        If value = 0 Then
            errorMsg = " is a required value."
            Return True
        End If
        Return False
    End Function

    Protected Function RowDeleted(ByVal row As DataRow) As Boolean
        If row.RowState = DataRowState.Deleted Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Both bounds are inclusive and measured after trimming. A lowerLength of 1 makes the field
    ''' required, while 0 only caps the length. Example: with bounds 1 and 4, "" and "ABCDE" both
    ''' get the same combined message.
    ''' </summary>
    Protected Function StringLengthIsWrong(ByVal value As String, ByRef errorMsg As String, ByVal lowerLength As Integer, ByVal upperLength As Integer) As Boolean
        If (value.Trim.Length < lowerLength) OrElse (value.Trim.Length > upperLength) Then
            errorMsg = " must be at least " & lowerLength.ToString & " and no more than " & upperLength.ToString & " characters in length."
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Upper bound only, so empty values pass. The singular wording is used when the cap is 1.
    ''' </summary>
    Protected Function StringLengthIsWrong(ByVal value As String, ByRef errorMsg As String, ByVal upperLength As Integer) As Boolean
        If (value.Trim.Length > upperLength) Then
            If upperLength = 1 Then
                errorMsg = " can be no more than 1 character in length."
            Else
                errorMsg = " can be no more than " & upperLength.ToString & " characters in length."
            End If
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Formats a key for messages. Known id fields are replaced by display values from cached
    ''' tables: "IDCID,ASCID" with key "12,7" becomes "IDC,ASC (" plus the IDC of 12, a comma, the
    ''' ASCCode of 7, and ")". AccountID and the location id fields show FullPath, and a failed
    ''' lookup shows an empty name, such as "Account ()". Other fields print as given, e.g. "RIS
    ''' (AB)". The id cases need numeric text; Convert.ToInt32 throws FormatException otherwise.
    ''' </summary>
    Private Function TranslateKeyFields(ByVal keyFields As String, ByVal key As String) As String
        Select Case keyFields
            Case "IDCID,ASCID"
                ' return keyFields as (IDCCode,ASCCode)
                Return "IDC,ASC (" & LookupIDCByIDCID(Convert.ToInt32(key.Substring(0, key.IndexOf(",")))) & "," & LookupASCCodeByASCID(Convert.ToInt32(key.Substring(key.IndexOf(",") + 1))) & ")"

            Case "AccountID"
                Return "Account (" & LookupAccountByID(Convert.ToInt32(key)) & ")"

            Case "LocationID", "FromLocationID", "ToLocationID", "ViaLocationID"
                Return "Location (" & LookupLocationByID(Convert.ToInt32(key)) & ")"

            Case Else
                ' Return keyFields and key as (KeyFields (key))
                Return keyFields & " (" & key & ")"
        End Select
    End Function

    ''' <summary>
    ''' The integer overloads build "field = value" without quoting. The string overloads double
    ''' embedded single quotes, so O'Neil is searched as 'O''Neil'. The overloads that take a table
    ''' search that table instead of the cache.
    ''' </summary>
    Protected Function ValueExistsInTable(ByVal tableName As String, ByVal fieldName As String, ByVal value As Integer) As Boolean
        Dim table As DataTable = GetTable(tableName)
        Dim rows() As DataRow = table.Select(fieldName & " = " & value)

        If rows Is Nothing OrElse rows.Length = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Protected Function ValueExistsInTable(ByVal tableName As String, ByVal fieldName As String, ByVal value As Integer, ByVal table As DataTable) As Boolean
        Dim rows() As DataRow = table.Select(fieldName & " = " & value)

        If rows Is Nothing OrElse rows.Length = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Protected Function ValueExistsInTable(ByVal tableName As String, ByVal fieldName As String, ByVal value As String) As Boolean
        Dim table As DataTable = GetTable(tableName)
        Dim rows() As DataRow = table.Select(fieldName & " = '" & Replace(value, "'", "''") & "'")

        If rows Is Nothing OrElse rows.Length = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Protected Function ValueExistsInTable(ByVal tableName As String, ByVal fieldName As String, ByVal value As String, ByVal table As DataTable) As Boolean
        Dim rows() As DataRow = table.Select(fieldName & " = '" & Replace(value, "'", "''") & "'")

        If rows Is Nothing OrElse rows.Length = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Only DBNull counts as null; an empty string passes. Validators run this on the raw column
    ''' before calling GetIntValue or GetStringValue, so a null and a zero or empty value get
    ''' different messages.
    ''' </summary>
    Protected Function ValueIsNull(ByVal value As Object, ByRef errMsg As String) As Boolean
        If value Is System.DBNull.Value Then
            errMsg = " cannot be Null."
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Returns True when the value is valid, the reverse polarity of the other *Is* helpers here.
    ''' Digits are counted as characters on each side of the first '.'. Example: "-123.456" with
    ''' limits 2 and 2 fails both checks, since "-123" is 4 characters and "456" is 3, and the two
    ''' messages are joined with " AND ". A limit of 0 disables that side's check. Without a point,
    ''' the whole string counts as the left part.
    ''' </summary>
    Private Function ValueIsNumeric(ByVal Value As Object, ByVal LeftOfDecimal As Integer, ByVal RightOfDecimal As Integer, ByRef errMsg As String) As Boolean
        Dim PointLoc As Integer

        errMsg = ""
        Dim strValue As String = Value.ToString
        PointLoc = InStr(strValue, ".")
        If PointLoc = 0 Then PointLoc = Len(strValue) + 1

        If Not IsNumeric(strValue) Then
            errMsg = "must be numeric"
        Else
            If LeftOfDecimal > 0 Then
                If Len(Mid(strValue, 1, PointLoc - 1)) > LeftOfDecimal Then
                    errMsg = " can only have " & Str(LeftOfDecimal) & " digits left of the decimal"
                End If
            End If
            If RightOfDecimal > 0 Then
                If Len(Mid(strValue, PointLoc + 1, 99)) > RightOfDecimal Then
                    If Not errMsg = "" Then
                        errMsg &= " AND "
                    Else
                        errMsg &= " can only have "
                    End If
                    errMsg &= Str(RightOfDecimal) & " digits right of the decimal"
                End If
            End If
        End If

        If Not errMsg = "" Then
            errMsg &= "."
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Appends and never replaces, so several checks can flag the same row; each message ends with
    ''' a semicolon. Example: two failures leave "A...;B...;" in RowError. A non-empty RowError is
    ''' what Validate detects through HasErrors.
    ''' </summary>
    Protected Sub WriteError(ByRef row As DataRow, ByVal errMsg As String)
        row.RowError &= errMsg & ";"
    End Sub

    ''' <summary>
    ''' The Lookup helpers return an empty string when no row matches. TranslateKeyFields prints
    ''' that empty name inside its parentheses.
    ''' </summary>
    Private Function LookupAccountByID(ByVal accountID As Integer) As String
        Dim table As DataTable = GetTable("Account")
        Dim rows() As DataRow = table.Select("AccountID = " & accountID)

        If rows Is Nothing OrElse rows.Length = 0 Then Return String.Empty

        Return GetStringValue(rows(0), "FullPath")
    End Function

    Private Function LookupASCCodeByASCID(ByVal ASCID As Integer) As String
        Dim table As DataTable = GetTable("ANSIScrapCode")
        Dim rows() As DataRow = table.Select("ASCID = " & ASCID)

        If rows Is Nothing OrElse rows.Length = 0 Then Return String.Empty

        Return GetStringValue(rows(0), "ASCCode")
    End Function

    Private Function LookupIDCByIDCID(ByVal IDCID As Integer) As String
        Dim table As DataTable = GetTable("ItemDescrCode")
        Dim rows() As DataRow = table.Select("IDCID = " & IDCID)

        If rows Is Nothing OrElse rows.Length = 0 Then Return String.Empty

        Return GetStringValue(rows(0), "IDC")
    End Function

    Private Function LookupLocationByID(ByVal locationID As Integer) As String
        Dim table As DataTable = GetTable("Location")
        Dim rows() As DataRow = table.Select("LocationID = " & locationID)

        If rows Is Nothing OrElse rows.Length = 0 Then Return String.Empty

        Return GetStringValue(rows(0), "FullPath")
    End Function

    ''' <summary>
    ''' Used by ValidateDMTsHaveSameSMT. The DMT is quote-escaped because it is compared as a string
    ''' in the filter.
    ''' </summary>
    Private Function LookupSMTByDMT(ByVal DMT As String) As String
        Dim table As DataTable = GetTable("DetailMaterialType")
        Dim rows() As DataRow = table.Select("DMT = '" & Replace(DMT, "'", "''") & "'")

        If rows Is Nothing OrElse rows.Length = 0 Then Return String.Empty

        Return GetStringValue(rows(0), "SMT")
    End Function

    ''' <summary>
    ''' The single-value Validate helpers below check one value against a cached lookup table. When
    ''' the value is absent, they flag the row with a "does not exist" message.
    ''' </summary>
    Private Sub ValidateAccountID(ByRef row As DataRow, ByVal accountID As Integer)
        If Not ValueExistsInTable("Account", "AccountID", accountID) Then
            Call WriteError(row, "AccountID (" & accountID & ") does not exist.")
        End If
    End Sub

    Private Sub ValidateAttractivenessCode(ByRef row As DataRow, ByVal attractivenessCode As String)
        If Not ValueExistsInTable("Attractiveness", "AttractivenessCode", attractivenessCode) Then
            Call WriteError(row, "Attractiveness Code (" & attractivenessCode & ") does not exist.")
        End If
    End Sub

    Private Sub ValidateCalcMethodCode(ByRef row As DataRow, ByVal CalcMethodCode As String)
        If Not ValueExistsInTable("CalcMethod", "CalcMethodCode", CalcMethodCode) Then
            Call WriteError(row, "CalcMethodCode (" & CalcMethodCode & ") does not exist.")
        End If
    End Sub

    ''' <summary>
    ''' Searches the caller's submitted table first, so a CalcMethod added in the same DataSet
    ''' counts. Only on a miss does it fall back to the cached check, which is the one that writes
    ''' the error.
    ''' </summary>
    Private Sub ValidateCalcMethodCode(ByRef row As DataRow, ByVal CalcMethodCode As String, ByVal table As DataTable)
        If Not ValueExistsInTable("CalcMethod", "CalcMethodCode", CalcMethodCode, table) Then
            Call ValidateCalcMethodCode(row, CalcMethodCode)
        End If
    End Sub

    Private Sub ValidateChemicalSymbol(ByRef row As DataRow, ByVal ChemicalSymbol As String)
        If Not ValueExistsInTable("ElementType", "ChemicalSymbol", ChemicalSymbol) Then
            Call WriteError(row, "ChemicalSymbol (" & ChemicalSymbol & ") does not exist (in ElementType).")
        End If
    End Sub

    Private Sub ValidateCOEI(ByRef row As DataRow, ByVal COEI As String)
        If Not ValueExistsInTable("COEI", "COEI", COEI) Then
            Call WriteError(row, "COEI (" & COEI & ") does not exist.")
        End If
    End Sub

    Private Sub ValidateDMT(ByRef row As DataRow, ByVal DMT As String)
        If Not ValueExistsInTable("DetailMaterialType", "DMT", DMT) Then
            Call WriteError(row, "DetailMaterialType (" & DMT & ") does not exist.")
        End If
    End Sub

    ''' <summary>
    ''' Compares, ignoring case, the SMT that each DMT maps to in the cached DetailMaterialType
    ''' table. An unknown DMT maps to an empty string, so two unknown DMTs compare equal and pass,
    ''' while one unknown against a known one fails.
    ''' </summary>
    Private Function ValidateDMTsHaveSameSMT(ByRef row As DataRow, ByVal DMT1 As String, ByVal DMT2 As String) As Boolean
        If String.Compare(LookupSMTByDMT(DMT1), LookupSMTByDMT(DMT2), True) = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub ValidateElementTypeID(ByRef row As DataRow, ByVal elementTypeID As Integer)
        If Not ValueExistsInTable("ElementType", "ElementTypeID", elementTypeID) Then
            Call WriteError(row, "ElementTypeID (" & elementTypeID & ") does not exist.")
        End If
    End Sub

    Private Sub ValidateIDC(ByRef row As DataRow, ByVal IDC As String)
        If Not ValueExistsInTable("ItemDescrCode", "IDC", IDC) Then
            Call WriteError(row, "IDC (" & IDC & ") does not exist.")
        End If
    End Sub

    Private Sub ValidateLimitMemberID(ByRef row As DataRow, ByVal LimitMemberID As Integer)
        If Not ValueExistsInTable("LimitMember", "LimitMemberID", LimitMemberID) Then
            Call WriteError(row, "LimitMemberID (" & LimitMemberID & ") does not exist.")
        End If
    End Sub

    Private Sub ValidateLimitTypeID(ByRef row As DataRow, ByVal LimitTypeID As Integer)
        If Not ValueExistsInTable("LimitType", "LimitTypeID", LimitTypeID) Then
            Call WriteError(row, "LimitTypeID (" & LimitTypeID & ") does not exist.")
        End If
    End Sub

    Private Sub ValidateIsotopeTypeID(ByRef row As DataRow, ByVal isotopeTypeID As Integer)
        If Not ValueExistsInTable("IsotopeType", "IsotopeTypeID", isotopeTypeID) Then
            Call WriteError(row, "IsotopeTypeID (" & isotopeTypeID & ") does not exist.")
        End If
    End Sub

    Private Sub ValidateLocationID(ByRef row As DataRow, ByVal locationID As Integer)
        If Not ValueExistsInTable("Location", "LocationID", locationID) Then
            Call WriteError(row, "LocationID (" & locationID & ") does not exist.")
        End If
    End Sub

    Private Sub ValidateLocationID(ByRef row As DataRow, ByVal locationID As Integer, ByVal table As DataTable)
        If Not ValueExistsInTable("Location", "LocationID", locationID, table) Then
            Call ValidateLocationID(row, locationID)
        End If
    End Sub

    ''' <summary>
    ''' Stricter than ValidateAccountID: the account must exist and have AccountType 'M'.
    ''' ValidateAccountLocation calls both, so an id missing from Account gets two messages.
    ''' </summary>
    Private Sub ValidateMBAAccountID(ByRef row As DataRow, ByVal accountID As Integer)
        Dim table As DataTable = GetTable("Account")
        Dim rows() As DataRow = table.Select("AccountID = " & accountID & " And AccountType = 'M'")

        If rows Is Nothing OrElse rows.Length = 0 Then
            Call WriteError(row, "AccountID (" & accountID & ") is not an MBA.")
        End If
    End Sub

    Private Sub ValidateMeasureBasis(ByRef row As DataRow, ByVal MeasureBasis As String)
        If Not ValueExistsInTable("MeasureBasis", "MeasureBasisCode", MeasureBasis) Then
            Call WriteError(row, "MeasureBasis (" & MeasureBasis & ") does not exist.")
        End If
    End Sub

    Private Sub ValidateMeasureMethod(ByRef row As DataRow, ByVal MeasureMethod As String)
        If Not ValueExistsInTable("MeasureMethod", "MeasureMethodCode", MeasureMethod) Then
            Call WriteError(row, "MeasureMethod (" & MeasureMethod & ") does not exist.")
        End If
    End Sub

    Private Sub ValidateMeasurePoint(ByRef row As DataRow, ByVal MeasurePoint As String)
        If Not ValueExistsInTable("MeasurePoint", "MeasurePointCode", MeasurePoint) Then
            Call WriteError(row, "MeasurePoint (" & MeasurePoint & ") does not exist.")
        End If
    End Sub

    Private Sub ValidateOperationID(ByRef row As DataRow, ByVal operationID As Integer)
        If Not ValueExistsInTable("SecurityOperation", "OperationID", operationID) Then
            Call WriteError(row, "OperationID (" & operationID & ") does not exist.")
        End If
    End Sub

    Private Sub ValidatePartType(ByRef row As DataRow, ByVal partType As String)
        If Not ValueExistsInTable("PartType", "PartType", partType) Then
            Call WriteError(row, "Part Type (" & partType & ") does not exist.")
        End If
    End Sub

    ''' <summary>
    ''' RIS values are looked up in the RIS column of the cached Account table.
    ''' </summary>
    Private Sub ValidateRIS(ByRef row As DataRow, ByVal RIS As String)
        If Not ValueExistsInTable("Account", "RIS", RIS) Then
            Call WriteError(row, "RIS (" & RIS & ") does not exist.")
        End If
    End Sub

    Private Sub ValidateRIS(ByRef row As DataRow, ByVal RIS As String, ByVal table As DataTable)
        If Not ValueExistsInTable("Account", "RIS", RIS, table) Then
            Call ValidateRIS(row, RIS)
        End If
    End Sub

    Private Sub ValidateSecurityUserID(ByRef row As DataRow, ByVal securityUserID As Integer)
        If Not ValueExistsInTable("SecurityUser", "SecurityUserID", securityUserID) Then
            Call WriteError(row, "SecurityUserID (" & securityUserID & ") does not exist.")
        End If
    End Sub

    Private Sub ValidateSMT(ByRef row As DataRow, ByVal SMT As String)
        If Not ValueExistsInTable("SummaryMaterialType", "SMT", SMT) Then
            Call WriteError(row, "SummaryMaterialType (" & SMT & ") does not exist.")
        End If
    End Sub

    Private Sub ValidateTIC(ByRef row As DataRow, ByVal TIC As String)
        If Not ValueExistsInTable("TypeInventoryChange", "TIC", TIC) Then
            Call WriteError(row, "TypeInventoryChange (" & TIC & ") does not exist.")
        End If
    End Sub

    Private Sub ValidateTIDType(ByRef row As DataRow, ByVal TIDTypeID As Integer)
        If Not ValueExistsInTable("TIDType", "TIDTypeID", GetIntValue(row, "TIDTypeID")) Then
            Call WriteError(row, "TID Type ID " & TIDTypeID & "is invalid.")
        End If
    End Sub

    Private Sub ValidateTIDRole(ByRef row As DataRow, ByVal TIDRoleID As Integer)
        If Not ValueExistsInTable("TIDRole", "TIDRoleID", TIDRoleID) Then
            Call WriteError(row, "TID Role ID " & TIDRoleID & "is invalid.")
        End If
    End Sub

    Private Sub ValidateTIDUser(ByRef row As DataRow, ByVal TIDUserID As Integer)
        If Not ValueExistsInTable("TIDUser", "TIDUserID", GetIntValue(row, "TIDUserID")) Then
            Call WriteError(row, "TID User ID " & TIDUserID & "is invalid.")
        End If
    End Sub

    Private Sub ValidateTIDStatus(ByRef row As DataRow, ByVal TIDStatusCode As Integer)
        If Not ValueExistsInTable("TIDStatus", "TIDStatusCode", GetIntValue(row, "TIDStatusCode")) Then
            Call WriteError(row, "TID Status Code " & TIDStatusCode & "is invalid.")
        End If
    End Sub

    Private Sub ValidateUnitID(ByRef row As DataRow, ByVal unitID As Integer)
        If Not ValueExistsInTable("Unit", "UnitID", unitID) Then
            Call WriteError(row, "UnitID (" & unitID & ") does not exist.")
        End If
    End Sub

    ''' <summary>
    ''' Validates Account rows: FullPath uniqueness, type-dependent RIS, MBA and SubMBA rules, field
    ''' lengths, and AccountCode. Deleted rows and rows whose FullPath changed both set boolDeleted,
    ''' which runs reference checks on the original values. A still-referenced account therefore can
    ''' neither be removed nor renamed.
    ''' </summary>
    Private Sub ValidateAccount(ByRef table As DataTable)
        Dim errMsg, AccountType, FullMBAPath, RIS, MBA, SubMBA, FacilAttach, AccountCode As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        ' Runs once, before the row loop, against the cached copy of the Account table. A row
        ' flagged there can pick up more messages from the loop.
        Call CheckForDuplicates(table, "FullPath")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
                ' A deleted row's current values cannot be read, so AccountType comes from the
                ' Original version. It decides below whether the RIS reference checks run.
                AccountType = GetOriginalStringValue(row, "AccountType")

            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "FullPath") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                ' For live rows AccountType is the current value, so an account whose type and
                ' FullPath both change is reference-checked under its new type.
                AccountType = GetStringValue(row, "AccountType")
                RIS = GetStringValue(row, "RIS")
                MBA = GetStringValue(row, "MBA")
                SubMBA = GetStringValue(row, "SubMBA")

                If StringLengthIsWrong(AccountType, errMsg, 1) Then
                    errMsg = "Account Type" & errMsg
                    Call WriteError(row, errMsg)
                End If

                ' The match is case-sensitive, so "r" falls to Case Else. An empty AccountType
                ' passes the length check above and also lands in Case Else.
                Select Case AccountType
                    Case "R"
                        ' For RISs, RIS is required, MBA & SubMBA are disallowed
                        If StringLengthIsWrong(RIS, errMsg, 1, 4) Then
                            errMsg = "RIS" & errMsg
                            Call WriteError(row, errMsg)
                        End If
                        If MBA.Length > 0 Then
                            errMsg = "MBA must be empty for RIS Account Types."
                            Call WriteError(row, errMsg)
                        End If
                        If SubMBA.Length > 0 Then
                            errMsg = "SubMBA must be empty for RIS Account Types."
                            Call WriteError(row, errMsg)
                        End If

                    Case "M"
                        ' For MBAs, SubMBA is disallowed, RIS and MBA are required
                        If StringLengthIsWrong(RIS, errMsg, 1, 4) Then
                            errMsg = "RIS" & errMsg
                            Call WriteError(row, errMsg)
                        End If
                        If StringLengthIsWrong(MBA, errMsg, 1, 10) Then
                            errMsg = "MBA" & errMsg
                            Call WriteError(row, errMsg)
                        End If
                        If SubMBA.Length > 0 Then
                            errMsg = "SubMBA must be empty for MBA Account Types."
                            Call WriteError(row, errMsg)
                        End If

                    Case "S"
                        ' For SubMBAs, RIS, MBA, and SubMBA are required
                        If StringLengthIsWrong(RIS, errMsg, 1, 4) Then
                            errMsg = "RIS" & errMsg
                            Call WriteError(row, errMsg)
                        End If
                        If StringLengthIsWrong(MBA, errMsg, 1, 10) Then
                            errMsg = "MBA" & errMsg
                            Call WriteError(row, errMsg)
                        End If
                        If StringLengthIsWrong(SubMBA, errMsg, 1, 10) Then
                            errMsg = "SubMBA" & errMsg
                            Call WriteError(row, errMsg)
                        End If

                    Case Else
                        errMsg = "Invalid Account Type (" & AccountType & "). Account Type must be either 'R', 'M', or 'S'."
                        Call WriteError(row, errMsg)

                End Select

                If StringLengthIsWrong(GetStringValue(row, "FullPath"), errMsg, 1, 30) Then
                    errMsg = "Account FullPath" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "AccountComment"), errMsg, 80) Then
                    errMsg = "Account Comment" & errMsg
                    Call WriteError(row, errMsg)
                End If

                AccountCode = GetStringValue(row, "AccountCode")
                ' The upper-bound check lets an empty AccountCode through; the allowed-values test
                ' that follows rejects it.
                If StringLengthIsWrong(AccountCode, errMsg, 1) Then
                    errMsg = "Account Code" & errMsg
                    Call WriteError(row, errMsg)
                End If
                If Not (AccountCode = "1" OrElse AccountCode = "2") Then
                    errMsg = "Invalid Account Code (" & AccountCode & "). Account Code must be either '1' or '2'."
                    Call WriteError(row, errMsg)
                End If

            End If

            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                ' The original FullPath is the value searched for in the RIS columns of other
                ' tables, and only for "R" accounts. AndAlso stops at the first table still
                ' holding it, so at most one "in use" message comes from the chain. The Then block
                ' is empty; the chain is evaluated only for the errors it writes.
                FullMBAPath = GetOriginalStringValue(row, "FullPath")

                If AccountType = "R" Then
                    If CheckReferentialIntegrityForTable("COEIMaterialType", row, "RIS", FullMBAPath) _
                        AndAlso CheckReferentialIntegrityForTable("ItemDescrCode", row, "RIS", FullMBAPath) _
                        AndAlso CheckObligationReferentialIntegrity(row, "RIS", FullMBAPath) _
                        AndAlso CheckReferentialIntegrityForTable("PartNumber", row, "RIS", FullMBAPath) _
                        AndAlso CheckReferentialIntegrityForTable("UniqueNameReview", row, "RIS", FullMBAPath) Then
                    End If
                End If

                ' AccountID is read as text from the Original version and used as the lookup
                ' value. The final check matches TID rows on two fields, TIDOwnerID equal to this
                ' id and TIDOwnerCode "A". TranslateKeyFields shows the account's FullPath in the
                ' message.
                FacilAttach = GetOriginalStringValue(row, "AccountID")

                If CheckReferentialIntegrityForTable("AccountLocation", row, "AccountID", FacilAttach) _
                        AndAlso CheckReferentialIntegrityForTable("ConfigurationParameters", row, "AccountID", FacilAttach) _
                        AndAlso CheckReferentialIntegrityForTable("FacilityAttachment", row, "AccountID", FacilAttach) _
                        AndAlso CheckItemReferentialIntegrity(row, "AccountID", FacilAttach) _
                        AndAlso CheckReferentialIntegrityForTable("MeasureMethod", row, "AccountID", FacilAttach) _
                        AndAlso CheckReferentialIntegrityForTable("MeasurePoint", row, "AccountID", FacilAttach) _
                        AndAlso CheckReferentialIntegrityForTable("ReviewRequired", row, "AccountID", FacilAttach) _
                        AndAlso CheckReferentialIntegrityForTable("SecurityPermission", row, "AccountID", FacilAttach) _
                        AndAlso CheckReferentialIntegrityForTable("TIDAllowStatusChange", row, "AccountID", FacilAttach) _
                        AndAlso CheckReferentialIntegrityForTable("TIDOperationReview", row, "AccountID", FacilAttach) _
                        AndAlso CheckReferentialIntegrityForTable("TID", row, "TIDOwnerID", FacilAttach, "TIDOwnerCode", "A") Then

                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' AccountLocation rows need both ids present and non-zero, the account must be an 'M' account,
    ''' and the location must exist. No reference check runs when a row is deleted.
    ''' </summary>
    Private Sub ValidateAccountLocation(ByRef table As DataTable)
        Dim row As DataRow
        Dim boolDeleted As Boolean
        Dim errMsg As String
        Dim AccountID, LocationID As Integer

        errMsg = ""
        Call CheckForDuplicates(table, "AccountID,LocationID")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "AccountID,LocationID") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                AccountID = GetIntValue(row, "AccountID")
                LocationID = GetIntValue(row, "LocationID")

                ' The null test reads the raw column, while AccountID above went through
                ' GetIntValue. Zero is tested separately, so a real null and a zero id get
                ' different messages.
                If ValueIsNull(row("AccountID"), errMsg) Then
                    errMsg = "Account ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If GetIntValue(row, "AccountID") = 0 Then
                        errMsg = "MBA is required."
                        Call WriteError(row, errMsg)
                    Else
                        Call ValidateAccountID(row, AccountID)
                        Call ValidateMBAAccountID(row, AccountID)
                    End If
                End If

                If ValueIsNull(row("LocationID"), errMsg) Then
                    errMsg = "Location ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If LocationID = 0 Then
                        errMsg = "Location is required."
                        Call WriteError(row, errMsg)
                    Else
                        Call ValidateLocationID(row, LocationID)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Account periods: date range, an existing RIS, OpenStatus, two Y/N flags and a fixed period
    ''' type. A deleted or re-keyed period is blocked while Transactions still reference its
    ''' AcctPeriodID.
    ''' </summary>
    Private Sub ValidateAccountPeriod(ByRef table As DataTable, ByVal accountTable As DataTable)
        Dim errMsg, checkValue As String
        Dim row As DataRow
        Dim boolDeleted As Boolean
        Dim dtmStart, dtmEnd As Date
        errMsg = ""
        Call CheckForDuplicates(table, "RIS,AcctPeriodBegin")
        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "RIS,AcctPeriodBegin") Then
                    boolDeleted = True
                End If
                Call ValidateBaseRecord(row)
                dtmStart = GetDateValue(row, "AcctPeriodBegin")
                dtmEnd = GetDateValue(row, "AcctPeriodEnd")
                If DateIsEarly(dtmStart, errMsg) Then
                    errMsg = "Account Period Begin Date" & errMsg
                    Call WriteError(row, errMsg)
                End If
                If DateIsEarly(dtmEnd, errMsg) Then
                    errMsg = "Account Period End Date" & errMsg
                    Call WriteError(row, errMsg)
                End If

                ' Order is checked only when both dates are present; equal begin and end dates are
                ' accepted.
                If (Not dtmStart = EMPTYDATE) AndAlso (Not dtmEnd = EMPTYDATE) Then
                    If dtmStart > dtmEnd Then
                        errMsg = "Account Period Begin Date must be before the Account Period End Date."
                        Call WriteError(row, errMsg)
                    End If
                End If

                ' accountTable is the Account table from the same DataSet when one was submitted.
                ' With it, a RIS belonging to an account added in the same save passes.
                If accountTable Is Nothing Then
                    Call ValidateRIS(row, GetStringValue(row, "RIS"))
                Else
                    Call ValidateRIS(row, GetStringValue(row, "RIS"), accountTable)
                End If

                checkValue = GetStringValue(row, "OpenStatus")
                If RequiredValueIsMissing(checkValue, errMsg) Then
                    errMsg = "Open Status" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    ' The comparison is case-insensitive. The message names Open, Closed and
                    ' Locked, but the values stored and compared are the letters O, C and L.
                    If String.Compare(checkValue, "O", True) <> 0 AndAlso String.Compare(checkValue, "C", True) <> 0 AndAlso String.Compare(checkValue, "L", True) <> 0 Then
                        Call WriteError(row, "Acceptable values for Open Status are 'Open', 'Closed', or 'Locked'.")
                    End If
                End If

                If BooleanFieldIsInvalid(GetStringValue(row, "Decayed"), errMsg) Then
                    errMsg = "Decayed" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If BooleanFieldIsInvalid(GetStringValue(row, "Rounded"), errMsg) Then
                    errMsg = "Rounded" & errMsg
                    Call WriteError(row, errMsg)
                End If

                ' AcctPeriodType must be 'N'
                If String.Compare(GetStringValue(row, "AcctPeriodType"), "N", True) <> 0 Then
                    Call WriteError(row, "Account Period Type must be 'N'.")
                End If

            End If

            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                If CheckReferentialIntegrityForTable("Transactions", row, "AcctPeriodID", GetOriginalStringValue(row, "AcctPeriodID")) Then
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shared checks for tables with StartDate and EndDate columns. Such a table must have both
    ''' columns, because row(fieldName) throws ArgumentException for a missing one. An empty date
    ''' skips the order test, and equal dates pass.
    ''' </summary>
    Protected Sub ValidateActiveRecord(ByRef row As DataRow)
        Dim errMsg As String
        Dim dtmStart As Date
        Dim dtmEnd As Date

        errMsg = ""
        Call ValidateBaseRecord(row)
        dtmStart = GetDateValue(row, "StartDate")
        dtmEnd = GetDateValue(row, "EndDate")
        If DateIsEarly(dtmStart, errMsg) Then
            errMsg = "Start Date" & errMsg
            Call WriteError(row, errMsg)
        End If
        If DateIsEarly(dtmEnd, errMsg) Then
            errMsg = "End Date" & errMsg
            Call WriteError(row, errMsg)
        End If

        If (Not dtmStart = EMPTYDATE) AndAlso (Not dtmEnd = EMPTYDATE) Then
            If dtmStart > dtmEnd Then
                errMsg = "Start Date must be before the End Date."
                Call WriteError(row, errMsg)
            End If
        End If
    End Sub

    ''' <summary>
    ''' ANSI scrap codes. Duplicates are keyed on the code text, while removal is checked by the
    ''' original ASCID against IDCASC and Item.
    ''' </summary>
    Private Sub ValidateANSIScrapCode(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean
        Dim ASCID As String

        errMsg = ""
        Call CheckForDuplicates(table, "ANSIScrapCode")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "ANSIScrapCode") Then
                    boolDeleted = True
                End If
                Call ValidateBaseRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "ANSIScrapCode"), errMsg, 1, 4) Then
                    errMsg = "ANSI Scrap Code" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "ASCDescr"), errMsg, 1, 40) Then
                    errMsg = "ANSI Scrap Code Description" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If

            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                ASCID = GetOriginalStringValue(row, "ASCID")

                If CheckReferentialIntegrityForTable("IDCASC", row, "ASCID", ASCID) _
                AndAlso CheckItemReferentialIntegrity(row, "ASCID", ASCID) Then
                End If
            End If
        Next


    End Sub

    ''' <summary>
    ''' Assay methods. A deleted or re-coded method is blocked while Element or Isotope rows still
    ''' carry its AssayMethodID.
    ''' </summary>
    Private Sub ValidateAssayMethod(ByRef table As DataTable)
        Dim errMsg, assayMethodUseCode As String
        Dim row As DataRow
        Dim boolDeleted As Boolean
        Dim assayMethodID As String

        errMsg = ""
        Call CheckForDuplicates(table, "AssayMethodCode")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "AssayMethodCode") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                ' AssayMethodUseCode can be 'I', 'E', or 'B'
                assayMethodUseCode = GetStringValue(row, "AssayMethodUseCode")
                If RequiredValueIsMissing(assayMethodUseCode, errMsg) Then
                    errMsg = "Assay Method Use Code" & errMsg
                    Call WriteError(row, errMsg)
                End If
                ' Skipped when empty, so a missing code gets only the required-value message and
                ' not a second invalid-value one. The comparison ignores case.
                If assayMethodUseCode.Length <> 0 Then
                    If String.Compare(assayMethodUseCode, "E", True) <> 0 AndAlso String.Compare(assayMethodUseCode, "I", True) <> 0 AndAlso String.Compare(assayMethodUseCode, "B", True) <> 0 Then
                        Call WriteError(row, "Acceptable values for Assay Method Use Code are 'E', 'I', or 'B'.")
                    End If
                End If

                If StringLengthIsWrong(GetStringValue(row, "AssayMethodCode"), errMsg, 1, 10) Then
                    errMsg = "Assay Method Code" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "AssayMethodDescr"), errMsg, 1, 80) Then
                    errMsg = "Assay Method Description" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If

            'Ensure that the AssayMethodID reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                assayMethodID = GetOriginalStringValue(row, "AssayMethodID")

                If CheckElementReferentialIntegrity(row, "AssayMethodID", assayMethodID) _
                AndAlso CheckIsotopeReferentialIntegrity(row, "AssayMethodID", assayMethodID) Then
                End If
            End If
        Next
    End Sub

    Private Sub ValidateAttractiveness(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean
        Dim attractivenessCode As String

        errMsg = ""
        Call CheckForDuplicates(table, "AttractivenessCode")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "AttractivenessCode") Then
                    boolDeleted = True
                End If
                Call ValidateBaseRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "AttractivenessCode"), errMsg, 1) Then
                    errMsg = "Attractiveness Code" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "AttractivenessDescr"), errMsg, 1, 80) Then
                    errMsg = "Attractiveness Description" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If

            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                attractivenessCode = GetOriginalStringValue(row, "AttractivenessCode")

                If CheckReferentialIntegrityForTable("PartNumber", row, "AttractivenessCode", attractivenessCode) _
                AndAlso CheckReferentialIntegrityForTable("ItemDescrCode", row, "AttractivenessCode", attractivenessCode) _
                AndAlso CheckItemReferentialIntegrity(row, "AttractivenessCode", attractivenessCode) Then
                End If
            End If
        Next
    End Sub

    Private Sub ValidateBaseRecord(ByRef row As DataRow)
        ' The base record is a place-holder for future use only.
        Return
    End Sub

    ''' <summary>
    ''' CalcMethod rows get only length checks, with both code and description capped at 10
    ''' characters.
    ''' </summary>
    Private Sub ValidateCalcMethod(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "CalcMethodCode")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "CalcMethodCode") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "CalcMethodCode"), errMsg, 1, 10) Then
                    errMsg = "CalcMethodCode" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "CalcMethodDescr"), errMsg, 1, 10) Then
                    errMsg = "CalcMethodDescr" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' CalcMethod steps, unique per CalcMethodCode and StepNumber. The space after the comma in the
    ''' key list is harmless because GenerateKeyField trims field names. The parent code is accepted
    ''' if it appears in the submitted CalcMethod table or in the cache.
    ''' </summary>
    Private Sub ValidateCalcMethodStep(ByRef table As DataTable, ByRef calcMethodTable As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean
        errMsg = ""
        Call CheckForDuplicates(table, "CalcMethodCode, StepNumber")
        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "CalcMethodCode, StepNumber") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "CalcMethodCode"), errMsg, 1, 10) Then
                    errMsg = "CalcMethodCode" & errMsg
                    Call WriteError(row, errMsg)
                End If

                ' StepNumber must be a positive integer; 0 and negatives are flagged.
                If GetIntValue(row, "StepNumber") <= 0 Then
                    errMsg = "StepNumber" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "StepDescr"), errMsg, 1, 80) Then
                    errMsg = "StepDescr" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "VariableName"), errMsg, 1, 16) Then
                    errMsg = "VariableName" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "StepType"), errMsg, 1, 1) Then
                    errMsg = "StepType" & errMsg
                    Call WriteError(row, errMsg)
                End If

                ' A lower bound of 0 makes Equation optional, capped at 255 characters.
                If StringLengthIsWrong(GetStringValue(row, "Equation"), errMsg, 0, 255) Then
                    errMsg = "Equation" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If calcMethodTable Is Nothing Then
                    Call ValidateCalcMethodCode(row, GetStringValue(row, "CalcMethodCode"))
                Else
                    Call ValidateCalcMethodCode(row, GetStringValue(row, "CalcMethodCode"), calcMethodTable)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' The length check and the existence check run independently, so one bad SMT can produce both
    ''' a length message and a "does not exist" message.
    ''' </summary>
    Private Sub ValidateCCNMaterialType(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "CCN,SMT")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "CCN,SMT") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "CCN"), errMsg, 1, 8) Then
                    errMsg = "CountryControlNumber" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "SMT"), errMsg, 1, 2) Then
                    errMsg = "SMT" & errMsg
                    Call WriteError(row, errMsg)
                End If

                Call ValidateSMT(row, GetStringValue(row, "SMT"))
            End If
        Next

    End Sub

    ''' <summary>
    ''' RIS, COEI and SMT each get a length check and an existence lookup, so several messages can
    ''' stack on one row.
    ''' </summary>
    Private Sub ValidateCOEIMaterialType(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "RIS,COEI,SMT")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "RIS,COEI,SMT") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "RIS"), errMsg, 1, 4) Then
                    errMsg = "RIS" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "COEI"), errMsg, 1, 4) Then
                    errMsg = "COEI" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "SMT"), errMsg, 1, 2) Then
                    errMsg = "SMT" & errMsg
                    Call WriteError(row, errMsg)
                End If

                Call ValidateRIS(row, GetStringValue(row, "RIS"))
                Call ValidateCOEI(row, GetStringValue(row, "COEI"))
                Call ValidateSMT(row, GetStringValue(row, "SMT"))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Configuration parameters need an existing, non-zero AccountID; a zero id is reported under
    ''' the AccountFullPath label.
    ''' </summary>
    Private Sub ValidateConfigurationParameter(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean
        Dim lngAccountID As Integer
        errMsg = ""
        Call CheckForDuplicates(table, "AccountID,CfgParamKeyField,SequenceNumber")
        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "AccountID,CfgParamKeyField,SequenceNumber") Then
                    boolDeleted = True
                End If
                Call ValidateBaseRecord(row)

                lngAccountID = GetIntValue(row, "AccountID")
                If lngAccountID <> 0 Then
                    Call ValidateAccountID(row, lngAccountID)
                Else
                    Call WriteError(row, "AccountFullPath must be populated.")
                End If


                If StringLengthIsWrong(GetStringValue(row, "CfgParamKeyField"), errMsg, 1, 20) Then
                    errMsg = "KeyField" & errMsg
                    Call WriteError(row, errMsg)
                End If
                If StringLengthIsWrong(GetStringValue(row, "CfgParamValue"), errMsg, 1, 30) Then
                    errMsg = "Value" & errMsg
                    Call WriteError(row, errMsg)
                End If
                If StringLengthIsWrong(GetStringValue(row, "CfgParamDescr"), errMsg, 1, 255) Then
                    errMsg = "Description" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Removing or re-coding a container type is blocked while Item rows hold its original
    ''' ContainerTypeID.
    ''' </summary>
    Private Sub ValidateContainerType(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "ContainerType")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "ContainerType") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "ContainerType"), errMsg, 1, 12) Then
                    errMsg = "Container Type Code" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "ContainerTypeDescr"), errMsg, 1, 40) Then
                    errMsg = "Container Type Description" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If

            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                If CheckItemReferentialIntegrity(row, "ContainerTypeID", GetOriginalStringValue(row, "ContainerTypeID")) Then
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Data dictionary entries, keyed by library and field name. A deleted or re-keyed entry is
    ''' blocked while a Gridset row uses the same original pair.
    ''' </summary>
    Private Sub ValidateDataDictionary(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "LibraryName,DataFieldName")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "LibraryName,DataFieldName") Then
                    boolDeleted = True
                End If
                Call ValidateBaseRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "LibraryName"), errMsg, 1, 15) Then
                    errMsg = "Library Name" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "DataFieldName"), errMsg, 1, 50) Then
                    errMsg = "Data Field Name" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "VBCaption"), errMsg, 1, 30) Then
                    errMsg = "VB Caption" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "DictionaryDescr"), errMsg, 255) Then
                    errMsg = "Description" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "ADODataType"), errMsg, 20) Then
                    errMsg = "ADO Data Type" & errMsg
                    Call WriteError(row, errMsg)
                End If

                ' Null and non-positive widths get separate messages, and a width of 0 is
                ' rejected.
                If ValueIsNull(row("DataWidth"), errMsg) Then
                    errMsg = "Data Width" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If GetIntValue(row, "DataWidth") < 1 Then
                        Call WriteError(row, "Data Width must be greater than 0.")
                    End If
                End If

                Dim strJustify As String = GetStringValue(row, "Justify")
                ' Justify is optional; when present it must be Left, Right or Center, in any case.
                If strJustify.Length <> 0 Then
                    If String.Compare(strJustify, "LEFT", True) <> 0 AndAlso String.Compare(strJustify, "RIGHT", True) <> 0 AndAlso String.Compare(strJustify, "CENTER", True) <> 0 Then
                        Call WriteError(row, "Acceptable values for Justify are 'Left', 'Right', or 'Center'.")
                    End If
                End If

                If StringLengthIsWrong(GetStringValue(row, "SQLDataType"), errMsg, 20) Then
                    errMsg = "SQL Data Type" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If

            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                If CheckReferentialIntegrityForTable("Gridset", row, "LibraryName", GetOriginalStringValue(row, "LibraryName"), "DataFieldName", GetOriginalStringValue(row, "DataFieldName")) Then
                End If
            End If


        Next

    End Sub

    ''' <summary>
    ''' Deleted rows are skipped entirely. DistributionCode must lie between 1 and 9 inclusive, and
    ''' RIS and DistributionName are length-checked.
    ''' </summary>
    Private Sub ValidateDP741RISDistribution(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow

        errMsg = ""
        Call CheckForDuplicates(table, "RIS,DistributionCode")

        For Each row In table.Rows
            If Not RowDeleted(row) Then
                Call ValidateBaseRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "RIS"), errMsg, 1, 4) Then
                    errMsg = "RIS" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If ValueIsNull(row("DistributionCode"), errMsg) Then
                    errMsg = "Distribution Code" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If GetIntValue(row, "DistributionCode") < 1 Or GetIntValue(row, "DistributionCode") > 9 Then
                        Call WriteError(row, "DistributionCode must be between 1 and 9.")
                    End If
                End If

                If StringLengthIsWrong(GetStringValue(row, "DistributionName"), errMsg, 1, 15) Then
                    errMsg = "Distribution Name" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Facility attachments. The account must exist, and the four code lookups run for every live
    ''' row, including those whose codes are empty. IAEAMaterialDescrCode is optional, up to 4
    ''' characters. Deleted rows are skipped.
    ''' </summary>
    Private Sub ValidateFacilityAttachment(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean
        errMsg = ""
        Call CheckForDuplicates(table, "AccountID,IDC,MeasurePointCode,MeasureBasisCode,MeasureMethodCode")
        For Each row In table.Rows
            boolDeleted = False
            If Not RowDeleted(row) Then
                Call ValidateActiveRecord(row)

                If ValueIsNull(row("AccountID"), errMsg) Then
                    errMsg = "Account ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Call ValidateAccountID(row, GetIntValue(row, "AccountID"))
                End If

                Call ValidateIDC(row, GetStringValue(row, "IDC"))
                Call ValidateMeasurePoint(row, GetStringValue(row, "MeasurePointCode"))
                Call ValidateMeasureBasis(row, GetStringValue(row, "MeasureBasisCode"))
                Call ValidateMeasureMethod(row, GetStringValue(row, "MeasureMethodCode"))

                If StringLengthIsWrong(GetStringValue(row, "IAEAMaterialDescrCode"), errMsg, 4) Then
                    errMsg = "IAEA Material Description Code " & errMsg
                    Call WriteError(row, errMsg)
                End If

            End If

        Next
    End Sub 'ValidateFacilityAttachment

    ''' <summary>
    ''' Global parameters. Key, value and description are required, with the caps shown, and
    ''' duplicates are keyed on key field plus sequence number.
    ''' </summary>
    Private Sub ValidateGlobalParameters(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow

        errMsg = ""
        Call CheckForDuplicates(table, "GblParamKeyField,SequenceNumber")

        For Each row In table.Rows
            If Not RowDeleted(row) Then
                Call ValidateBaseRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "GblParamKeyField"), errMsg, 1, 30) Then
                    errMsg = "KeyField" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "GblParamValue"), errMsg, 1, 100) Then
                    errMsg = "Value" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "GblParamDescr"), errMsg, 1, 100) Then
                    errMsg = "Description" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If
        Next
    End Sub 'ValidateGlobalParameters

    ''' <summary>
    ''' Grid layout rows; all five key columns are required and length-checked.
    ''' </summary>
    Private Sub ValidateGridSet(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow

        errMsg = ""
        Call CheckForDuplicates(table, "Application,FormName,GridName,LibraryName,DataFieldName")

        For Each row In table.Rows
            If Not RowDeleted(row) Then
                Call ValidateBaseRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "Application"), errMsg, 1, 20) Then
                    errMsg = "Application" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "FormName"), errMsg, 1, 50) Then
                    errMsg = "Form Name" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "GridName"), errMsg, 1, 50) Then
                    errMsg = "Grid Name" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "LibraryName"), errMsg, 1, 15) Then
                    errMsg = "Library Name" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "DataFieldName"), errMsg, 1, 50) Then
                    errMsg = "Data Field Name" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If
        Next

    End Sub 'ValidateGridSet

    ''' <summary>
    ''' Checks each IDC/ASC pair against the COEI of its IDC. The IDC row is found by IDCID in the
    ''' submitted ItemDescrCode table first, then in the cached one, which is fetched at most once
    ''' per call. Pairs whose IDC has no COEI are not checked further.
    ''' </summary>
    Private Sub ValidateIDCASC(ByRef table As DataTable, ByRef IDCTable As DataTable)
        Dim COEI As String
        Dim ASCCode As String = ""
        Dim row As DataRow
        Dim findRow() As DataRow
        Dim searchCriteria As String = ""
        Dim borrowedTable As DataTable = Nothing

        COEI = ""
        Call CheckForDuplicates(table, "IDCID,ASCID")
        For Each row In table.Rows
            If Not RowDeleted(row) Then
                Call ValidateBaseRecord(row)
                searchCriteria = "IDCID = " & GetIntValue(row, "IDCID")
                If IDCTable Is Nothing Then
                    findRow = New DataRow() {}
                Else
                    findRow = IDCTable.Select(searchCriteria)
                End If
                If findRow.Length = 0 Then
                    If borrowedTable Is Nothing Then
                        borrowedTable = GetTable("ItemDescrCode")
                    End If
                    findRow = borrowedTable.Select(searchCriteria)
                End If
                If findRow.Length <> 0 Then
                    COEI = GetStringValue(findRow(0), "COEI")
                Else
                    COEI = ""
                End If
                If Not COEI Is Nothing AndAlso (COEI <> String.Empty) Then
                    ' The range test compares strings, not numbers. Example: COEI "723" falls
                    ' inside "721" to "729" but has no Case below, so it passes without a prefix
                    ' check, while "730" is outside and is flagged.
                    If String.Compare(COEI, "721") >= 0 AndAlso String.Compare(COEI, "729") <= 0 Then
                        ' An ASCID with no cached scrap code yields an empty string, which fails
                        ' every StartsWith test below.
                        ASCCode = LookupASCCodeByASCID(GetIntValue(row, "ASCID"))
                        ' Each COEI requires one case-sensitive first letter: 721 A, 722 B, 725 C,
                        ' 726 D, 727 E, 728 F, 729 G.
                        Select Case COEI
                            Case "721"
                                If Not ASCCode.StartsWith("A") Then
                                    Call WriteError(row, "Scrap Codes with a COEI of 721 must start with 'A'.")
                                End If
                            Case "722"
                                If Not ASCCode.StartsWith("B") Then
                                    Call WriteError(row, "Scrap Codes with a COEI of 722 must start with 'B'.")
                                End If
                            Case "725"
                                If Not ASCCode.StartsWith("C") Then
                                    Call WriteError(row, "Scrap Codes with a COEI of 725 must start with 'C'.")
                                End If
                            Case "726"
                                If Not ASCCode.StartsWith("D") Then
                                    Call WriteError(row, "Scrap Codes with a COEI of 726 must start with 'D'.")
                                End If
                            Case "727"
                                If Not ASCCode.StartsWith("E") Then
                                    Call WriteError(row, "Scrap Codes with a COEI of 727 must start with 'E'.")
                                End If
                            Case "728"
                                If Not ASCCode.StartsWith("F") Then
                                    Call WriteError(row, "Scrap Codes with a COEI Number of 728 must start with 'F'.")
                                End If
                            Case "729"
                                If Not ASCCode.StartsWith("G") Then
                                    Call WriteError(row, "Scrap Codes with a COEI Number of 729 must start with 'G'.")
                                End If
                        End Select
                    Else
                        Call WriteError(row, "Scrap Codes are only valid for COEI Numbers between 721 and 729.")
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Instruments, unique by InstrumentName. Removal or renaming is blocked while WtMeasure rows
    ''' carry the original InstrumentID.
    ''' </summary>
    Private Sub ValidateInstrument(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "InstrumentName")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "InstrumentName") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "InstrumentCode"), errMsg, 1, 10) Then
                    errMsg = "Instrument Code" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "InstrumentName"), errMsg, 1, 30) Then
                    errMsg = "Instrument Name" & errMsg
                    Call WriteError(row, errMsg)
                End If

                Dim dtmDate As Date = GetDateValue(row, "CalibrationDate")
                If DateIsEarly(dtmDate, errMsg) Then
                    errMsg = "Calibration Date" & errMsg
                    Call WriteError(row, errMsg)
                End If

                ' A calibration date after the current clock is rejected. The early and future
                ' checks write separate messages.
                If DateIsFuture(dtmDate, errMsg) Then
                    errMsg = "Calibration Date" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If

            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                If CheckWtMeasureReferentialIntegrity(row, "InstrumentID", GetOriginalStringValue(row, "InstrumentID")) Then
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Isotope types. Duplicates are keyed on ChemicalSymbol, while the reference check fires on
    ''' deletion or on a change of IsotopeTypeID. An ElementTypeID of 0 and a null
    ''' DecaysToIsotopeTypeID are treated as not set and are not looked up.
    ''' </summary>
    Private Sub ValidateIsotopeType(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean
        errMsg = ""
        Call CheckForDuplicates(table, "ChemicalSymbol")
        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "IsotopeTypeID") Then
                    boolDeleted = True
                End If
                Call ValidateBaseRecord(row)


                If GetIntValue(row, "ElementTypeID") <> 0 Then
                    Call ValidateElementTypeID(row, GetIntValue(row, "ElementTypeID"))
                End If


                If StringLengthIsWrong(GetStringValue(row, "IsotopeDescr"), errMsg, 1, 40) Then
                    errMsg = "Isotope Description" & errMsg
                    Call WriteError(row, errMsg)
                End If


                If StringLengthIsWrong(GetStringValue(row, "VariableName"), errMsg, 1, 16) Then
                    errMsg = "Variable Name" & errMsg
                    Call WriteError(row, errMsg)
                End If


                If StringLengthIsWrong(GetStringValue(row, "ChemicalSymbol"), errMsg, 1, 10) Then
                    errMsg = "Chemical Symbol" & errMsg
                    Call WriteError(row, errMsg)
                End If

                ' UnitID has no zero exemption, so an id of 0 must itself exist in Unit to pass.
                Call ValidateUnitID(row, GetIntValue(row, "UnitID"))

                ' GetValue is used directly so that a DBNull can be told apart from a real 0 id.
                If Not GetValue(row, "DecaysToIsotopeTypeID") Is DBNull.Value Then
                    Call ValidateIsotopeTypeID(row, GetIntValue(row, "DecaysToIsotopeTypeID"))
                End If
            End If

            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                If CheckIsotopeReferentialIntegrity(row, "IsotopeTypeID", GetOriginalStringValue(row, "IsotopeTypeID")) Then
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Item description codes, unique per RIS and IDC. A deleted or re-keyed code is blocked while
    ''' IDCASC uses its IDCID or FacilityAttachment uses its IDC text.
    ''' </summary>
    Private Sub ValidateItemDescrCode(ByRef table As DataTable)
        Dim errMsg, checkValue As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "RIS,IDC")
        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "RIS,IDC") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)
                If StringLengthIsWrong(GetStringValue(row, "IDC"), errMsg, 1, 6) Then
                    errMsg = "IDC" & errMsg
                    Call WriteError(row, errMsg)
                End If

                Call ValidateCOEI(row, GetStringValue(row, "COEI"))

                If StringLengthIsWrong(GetStringValue(row, "ItemDescr"), errMsg, 1, 50) Then
                    errMsg = "Item Description" & errMsg
                    Call WriteError(row, errMsg)
                End If
                ' AttractivenessCode is optional; only non-empty values are looked up.
                checkValue = GetStringValue(row, "AttractivenessCode")
                If checkValue.Length <> 0 Then
                    Call ValidateAttractivenessCode(row, checkValue)
                End If
                Call ValidateRIS(row, GetStringValue(row, "RIS"))
                If BooleanFieldIsInvalid(GetStringValue(row, "IDCFlag"), errMsg) Then
                    errMsg = "IDCFlag" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If

            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                If CheckReferentialIntegrityForTable("IDCASC", row, "IDCID", GetOriginalStringValue(row, "IDCID")) AndAlso _
                   CheckReferentialIntegrityForTable("FacilityAttachment", row, "IDC", GetOriginalStringValue(row, "IDC")) Then
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Limit details: one-character StopWarn and Basis, a required message, existing type and
    ''' member ids, and a LimitWt with at most 28 digits before the point and 16 after it.
    ''' </summary>
    Private Sub ValidateLimitDetail(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "LimitTypeID, LimitMemberID, StopWarn")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "LimitTypeID, LimitMemberID, StopWarn") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "StopWarn"), errMsg, 1, 1) Then
                    errMsg = "Stop Warn" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "Basis"), errMsg, 1, 1) Then
                    errMsg = "Basis" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "LimitMessage"), errMsg, 1, 255) Then
                    errMsg = "Limit Message" & errMsg
                    Call WriteError(row, errMsg)
                End If

                Call ValidateLimitTypeID(row, GetIntValue(row, "LimitTypeID"))
                Call ValidateLimitMemberID(row, GetIntValue(row, "LimitMemberID"))

                If ValueIsNull(row("LimitWt"), errMsg) Then
                    errMsg = "LimitWt" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    ' ValueIsNumeric returns True when the value is valid, hence the Not.
                    If Not ValueIsNumeric(row("LimitWt"), 28, 16, errMsg) Then
                        errMsg = "LimitWt" & errMsg
                        Call WriteError(row, errMsg)
                    End If
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Limit group rows: a one-character member type, an existing LocationID, and a length-checked
    ''' name and description.
    ''' </summary>
    Private Sub ValidateLimitGroup(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "LimitGroup")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "LimitMemberID") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "LimitMemberType"), errMsg, 1, 1) Then
                    errMsg = "Limit Member Type" & errMsg
                    Call WriteError(row, errMsg)
                End If

                Call ValidateLocationID(row, GetIntValue(row, "LocationID"))

                If StringLengthIsWrong(GetStringValue(row, "LimitMemberName"), errMsg, 1, 54) Then
                    errMsg = "Limit Member Name" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "LimitMemberDescr"), errMsg, 1, 255) Then
                    errMsg = "Limit Member Descr" & errMsg
                    Call WriteError(row, errMsg)
                End If

                'Ensure that the reference doesn't exist in other tables (for deleted references)
                If boolDeleted Then
                    If CheckReferentialIntegrityForTable("LimitGroup", row, "LimitMemberID", GetOriginalStringValue(row, "LimitMemberID")) Then
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Limit members: a one-character type, an existing LocationID, a name of up to 54 characters
    ''' and a description of up to 255.
    ''' </summary>
    Private Sub ValidateLimitMember(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "LimitMemberID")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "LimitMemberID") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "LimitMemberType"), errMsg, 1, 1) Then
                    errMsg = "Limit Member Type" & errMsg
                    Call WriteError(row, errMsg)
                End If

                Call ValidateLocationID(row, GetIntValue(row, "LocationID"))

                If StringLengthIsWrong(GetStringValue(row, "LimitMemberName"), errMsg, 1, 54) Then
                    errMsg = "Limit Member Name" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "LimitMemberDescr"), errMsg, 1, 255) Then
                    errMsg = "Limit Member Descr" & errMsg
                    Call WriteError(row, errMsg)
                End If

                'Ensure that the reference doesn't exist in other tables (for deleted references)
                If boolDeleted Then
                    If CheckReferentialIntegrityForTable("LimitGroup", row, "LimitMemberID", GetOriginalStringValue(row, "LimitMemberID")) Then
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Limit types. Multiplier must be numeric within 28 and 16 digits. AdditionalCriteria, if
    ''' given, must be a valid DataTable filter over the columns from GetAdditionalCriteriaColumns.
    ''' A deleted or re-keyed type is blocked while LimitDetail references its LimitTypeID.
    ''' </summary>
    Private Sub ValidateLimitType(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "LimitTypeName, SequenceNumber")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "LimitTypeName, SequenceNumber") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "LimitTypeName"), errMsg, 1, 30) Then
                    errMsg = "Type Name" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "Basis"), errMsg, 1, 1) Then
                    errMsg = "Basis" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "ChemicalSymbol"), errMsg, 1, 10) Then
                    errMsg = "Chemical Symbol" & errMsg
                    Call WriteError(row, errMsg)
                End If

                Call ValidateUnitID(row, GetIntValue(row, "UnitID"))

                If ValueIsNull(row("Multiplier"), errMsg) Then
                    errMsg = "Multiplier" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If Not ValueIsNumeric(row("Multiplier"), 28, 16, errMsg) Then
                        errMsg = "Multiplier" & errMsg
                        Call WriteError(row, errMsg)
                    End If
                End If

                Dim addnlCriteria As String = GetStringValue(row, "AdditionalCriteria")
                If addnlCriteria.Length > 0 Then
                    If StringLengthIsWrong(addnlCriteria, errMsg, 1, 255) Then
                        errMsg = "Additional Criteria" & errMsg
                        Call WriteError(row, errMsg)
                    End If

                    ' SyntaxErrorException and EvaluateException both derive from
                    ' InvalidExpressionException, so malformed text such as "NetWt >" and an
                    ' unknown column such as "Foo = 1" are both reported. A filter like "NetWt > 5
                    ' AND DMT = 'X'" passes. Other exception types propagate out of Validate.
                    Try
                        Call GetAdditionalCriteriaColumns().Select(addnlCriteria)
                    Catch ex As InvalidExpressionException
                        Call WriteError(row, "Additional Criteria (" & addnlCriteria & ") contains invalid SQL.")
                    End Try
                End If
            End If


            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                If CheckReferentialIntegrityForTable("LimitDetail", row, "LimitTypeID", GetOriginalStringValue(row, "LimitTypeID")) Then
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removing or re-coding a local owner is blocked while Item rows hold its original
    ''' LocalOwnerCode.
    ''' </summary>
    Private Sub ValidateLocalOwner(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "LocalOwnerCode")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "LocalOwnerCode") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "LocalOwnerCode"), errMsg, 1, 5) Then
                    errMsg = "Local Owner Code" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "LocalOwnerDescr"), errMsg, 1, 80) Then
                    errMsg = "Local Owner Description" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If

            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                If CheckItemReferentialIntegrity(row, "LocalOwnerCode", GetOriginalStringValue(row, "LocalOwnerCode")) Then
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Locations: FullPath uniqueness, name and path lengths, an Inventoryable of Y, N or S
    ''' (case-sensitive), a non-zero LocationID, and no deactivation while items are present.
    ''' Removal or a LocationID change is blocked while any of eight references remain, including
    ''' the three LocationRouting columns and TIDApplied entries of object type "L".
    ''' </summary>
    Private Sub ValidateLocation(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "FullPath")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "LocationID") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "LocationName"), errMsg, 1, 10) Then
                    errMsg = "Location Name" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "FullPath"), errMsg, 1, 54) Then
                    errMsg = "Location FullPath" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "Inventoryable"), errMsg, 1) Then

                    errMsg = "Location FullPath" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Dim inventoryable As String = GetStringValue(row, "Inventoryable")
                    If inventoryable <> "Y" And inventoryable <> "N" And inventoryable <> "S" Then
                        errMsg = "Inventoryable must be ('Y','N' or 'S')."
                        Call WriteError(row, errMsg)
                    End If
                End If

                If ValueIsNull(row("LocationID"), errMsg) Then
                    errMsg = "Location ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If GetIntValue(row, "LocationID") = 0 Then
                        errMsg = "Location ID is required."
                        Call WriteError(row, errMsg)
                    Else
                        ' The submitted Location table is searched before the cache.
                        Call ValidateLocationID(row, GetIntValue(row, "LocationID"), table)
                    End If
                End If

                ' Only the exact value "N" triggers this check. The data tier is asked whether any
                ' Item still holds this LocationID, with False passed as a third argument.
                If GetStringValue(row, "Active") = "N" Then
                    If DataService.KeyFieldExistsInItem("LocationID", GetStringValue(row, "LocationID"), False) Then
                        errMsg = "Location cannot be deactivated because it contains inventory."
                        Call WriteError(row, errMsg)
                    End If
                End If
            End If


            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                Dim locationID As String = GetOriginalStringValue(row, "LocationID")

                If CheckReferentialIntegrityForTable("AccountLocation", row, "LocationID", locationID) _
                    AndAlso CheckReferentialIntegrityForTable("BuildingLocation", row, "LocationID", locationID) _
                    AndAlso CheckItemReferentialIntegrity(row, "LocationID", locationID) _
                    AndAlso CheckReferentialIntegrityForTable("LimitMember", row, "LocationID", locationID) _
                    AndAlso CheckReferentialIntegrityForTable("LocationRouting", row, "FromLocationID", locationID) _
                    AndAlso CheckReferentialIntegrityForTable("LocationRouting", row, "ToLocationID", locationID) _
                    AndAlso CheckReferentialIntegrityForTable("LocationRouting", row, "ViaLocationID", locationID) _
                    AndAlso CheckTIDAppliedReferentialIntegrity(row, "ObjectID", locationID, "L") Then
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Routing rows: From, To and Via location ids must each be non-null, non-zero and existing. No
    ''' reference check runs when a route is removed.
    ''' </summary>
    Private Sub ValidateLocationRouting(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "FromLocationID,ToLocationID,ViaLocationID")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "FromLocationID,ToLocationID,ViaLocationID") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If ValueIsNull(row("FromLocationID"), errMsg) Then
                    errMsg = "From Location ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If GetIntValue(row, "FromLocationID") = 0 Then
                        errMsg = "From Location ID is required."
                        Call WriteError(row, errMsg)
                    Else
                        Call ValidateLocationID(row, GetIntValue(row, "FromLocationID"))
                    End If
                End If

                If ValueIsNull(row("ToLocationID"), errMsg) Then
                    errMsg = "To Location ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If GetIntValue(row, "ToLocationID") = 0 Then
                        errMsg = "To Location ID is required."
                        Call WriteError(row, errMsg)
                    Else
                        Call ValidateLocationID(row, GetIntValue(row, "ToLocationID"))
                    End If
                End If

                If ValueIsNull(row("ViaLocationID"), errMsg) Then
                    errMsg = "Via Location ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If GetIntValue(row, "ViaLocationID") = 0 Then
                        errMsg = "Via Location ID is required."
                        Call WriteError(row, errMsg)
                    Else
                        Call ValidateLocationID(row, GetIntValue(row, "ViaLocationID"))
                    End If
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Material type ranges: an existing account, plus LowerDMT and UpperDMT, each required, at
    ''' most 2 characters and existing, with the lower bound first and both bounds sharing one SMT.
    ''' </summary>
    Private Sub ValidateMaterialTypeRange(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "AccountID,LowerDMT,UpperDMT")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                If KeyHasChanged(row, "AccountID,LowerDMT,UpperDMT") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If ValueIsNull(row("AccountID"), errMsg) Then
                    errMsg = "Account ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Call ValidateAccountID(row, GetIntValue(row, "AccountID"))
                End If

                Dim lowDMT As String = GetStringValue(row, "LowerDMT")
                Dim highDMT As String = GetStringValue(row, "UpperDMT")

                If RequiredStringLengthIsWrong(lowDMT, errMsg, 2) Then
                    errMsg = "LowerDMT" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Call ValidateDMT(row, lowDMT)
                End If

                If RequiredStringLengthIsWrong(highDMT, errMsg, 2) Then
                    errMsg = "UpperDMT" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Call ValidateDMT(row, highDMT)
                End If

                ' Ordering compares the codes as strings, character by character, so "A1" to "A2"
                ' passes while equal bounds or "B1" to "A9" are rejected.
                If lowDMT >= highDMT Then
                    errMsg = "Lower DMT (" & lowDMT & ") must be less than UpperDMT(" & highDMT & ")."
                    Call WriteError(row, errMsg)
                End If

                ' Runs even when a bound failed above, so an unknown DMT can also add this
                ' message.
                If Not ValidateDMTsHaveSameSMT(row, lowDMT, highDMT) Then
                    errMsg = "Lower DMT (" & lowDMT & ") and UpperDMT (" & highDMT & ") must be of same SMT."
                    Call WriteError(row, errMsg)
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Measure methods, unique per AccountID and code. Removal is checked against
    ''' FacilityAttachment by the original code alone, not by account.
    ''' </summary>
    Private Sub ValidateMeasureMethod(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "AccountID,MeasureMethodCode")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "AccountID,MeasureMethodCode") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If ValueIsNull(row("AccountID"), errMsg) Then
                    errMsg = "Account ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Call ValidateAccountID(row, GetIntValue(row, "AccountID"))
                End If

                If RequiredStringLengthIsWrong(GetStringValue(row, "MeasureMethodCode"), errMsg, 1) Then
                    errMsg = "Measure Method Code" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "MeasureMethodDescr"), errMsg, 1, 80) Then
                    errMsg = "Measure Method Description" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If

            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                If CheckReferentialIntegrityForTable("FacilityAttachment", row, "MeasureMethodCode", GetOriginalStringValue(row, "MeasureMethodCode")) Then
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Measure points, unique per AccountID and code, with the code required and at most 2
    ''' characters. Removal is checked against FacilityAttachment by the original code.
    ''' </summary>
    Private Sub ValidateMeasurePoint(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "AccountID,MeasurePointCode")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "AccountID,MeasurePointCode") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If ValueIsNull(row("AccountID"), errMsg) Then
                    errMsg = "Account ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Call ValidateAccountID(row, GetIntValue(row, "AccountID"))
                End If

                If RequiredStringLengthIsWrong(GetStringValue(row, "MeasurePointCode"), errMsg, 2) Then
                    errMsg = "Measure Point Code" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "MeasurePointDescr"), errMsg, 1, 80) Then
                    errMsg = "Measure Point Description" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If

            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                If CheckReferentialIntegrityForTable("FacilityAttachment", row, "MeasurePointCode", GetOriginalStringValue(row, "MeasurePointCode")) Then
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Removing or re-coding a country is blocked while the data tier reports obligations using its
    ''' original CountryCode.
    ''' </summary>
    Private Sub ValidateObligationCountry(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "CountryCode")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "CountryCode") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "CountryCode"), errMsg, 1, 2) Then
                    errMsg = "Country Code" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "CountryDescr"), errMsg, 1, 40) Then
                    errMsg = "Country Description" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If

            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                If CheckObligationReferentialIntegrity(row, "CountryCode", GetOriginalStringValue(row, "CountryCode")) Then
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Before removal or re-coding, the original PackingID is checked against ObjectID in the
    ''' object tree.
    ''' </summary>
    Private Sub ValidatePackingMaterial(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "PackingCode")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "PackingCode") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "PackingCode"), errMsg, 1, 12) Then
                    errMsg = "Packing Code" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "PackingDescr"), errMsg, 1, 40) Then
                    errMsg = "Packing Description" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If

            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                If CheckObjectTreeReferentialIntegrity(row, "ObjectID", GetOriginalStringValue(row, "PackingID")) Then
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Part numbers, unique per RIS. The RIS must exist in Account; PartType and AttractivenessCode
    ''' are optional lookups; Category is at most one character.
    ''' </summary>
    Private Sub ValidatePartNumber(ByRef table As DataTable)
        Dim errMsg, PartType, AttractCode As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "RIS,PartNumber")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "RIS,PartNumber") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                Call ValidateRIS(row, GetStringValue(row, "RIS"))

                If StringLengthIsWrong(GetStringValue(row, "PartNumber"), errMsg, 1, 16) Then
                    errMsg = "Part Number" & errMsg
                    Call WriteError(row, errMsg)
                End If

                PartType = GetStringValue(row, "PartType")
                If PartType.Length <> 0 Then
                    Call ValidatePartType(row, PartType)
                End If

                If StringLengthIsWrong(GetStringValue(row, "Category"), errMsg, 1) Then
                    errMsg = "Category" & errMsg
                    Call WriteError(row, errMsg)
                End If

                AttractCode = GetStringValue(row, "AttractivenessCode")
                If AttractCode.Length <> 0 Then
                    Call ValidateAttractivenessCode(row, AttractCode)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Part types. Noun is optional and at most two characters. Removal or re-coding is blocked
    ''' while PartNumber rows use the original type.
    ''' </summary>
    Private Sub ValidatePartType(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "PartType")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "PartType") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "PartType"), errMsg, 1, 5) Then
                    errMsg = "Part Type" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "PartTypeDescr"), errMsg, 1, 80) Then
                    errMsg = "Part Type Description" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "Noun"), errMsg, 2) Then
                    errMsg = "Noun" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If

            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                If CheckReferentialIntegrityForTable("PartNumber", row, "PartType", GetOriginalStringValue(row, "PartType")) Then
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Projects; code and description are required, with the caps shown.
    ''' </summary>
    Private Sub ValidateProject(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "Project")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "Project") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "Project"), errMsg, 1, 10) Then
                    errMsg = "Project Code" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "ProjectDescr"), errMsg, 1, 40) Then
                    errMsg = "Project Description" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Review rules keyed on operation, user, account and TIC. A zero SecurityUserID or AccountID
    ''' skips its existence check, as does a TIC of "*". OperationID and LevelsOfReview must not be
    ''' null.
    ''' </summary>
    Private Sub ValidateReviewRequired(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "OperationID,SecurityUserID,AccountID,TIC")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "OperationID,SecurityUserID,AccountID,TIC") Then
                    boolDeleted = True
                End If
                Call ValidateBaseRecord(row)

                If ValueIsNull(row("OperationID"), errMsg) Then
                    errMsg = "Operation ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Call ValidateOperationID(row, GetIntValue(row, "OperationID"))
                End If

                If ValueIsNull(row("SecurityUserID"), errMsg) Then
                    errMsg = "Security User ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If GetIntValue(row, "SecurityUserID") <> 0 Then
                        Call ValidateSecurityUserID(row, GetIntValue(row, "SecurityUserID"))
                    End If
                End If

                If ValueIsNull(row("AccountID"), errMsg) Then
                    errMsg = "Account ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If GetIntValue(row, "AccountID") <> 0 Then
                        Call ValidateAccountID(row, GetIntValue(row, "AccountID"))
                    End If
                End If

                If GetStringValue(row, "TIC") <> "*" Then
                    Call ValidateTIC(row, GetStringValue(row, "TIC"))
                End If

                If BooleanFieldIsInvalid(GetStringValue(row, "PeerVerification"), errMsg) Then
                    errMsg = "PeerVerification" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If ValueIsNull(row("LevelsOfReview"), errMsg) Then
                    errMsg = "Levels Of Review" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' RIS directory entries: RIS and SiteName are required, and the address and contact fields are
    ''' optional up to the caps shown.
    ''' </summary>
    Private Sub ValidateRISDirectory(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "RIS")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "RIS") Then
                    boolDeleted = True
                End If
                Call ValidateBaseRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "RIS"), errMsg, 1, 4) Then
                    errMsg = "RIS" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "SiteName"), errMsg, 1, 36) Then
                    errMsg = "Site Name" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "City"), errMsg, 20) Then
                    errMsg = "City" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "State"), errMsg, 2) Then
                    errMsg = "State" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "Zip"), errMsg, 9) Then
                    errMsg = "Zip" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "LicenseNumber"), errMsg, 20) Then
                    errMsg = "License Number" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "SiteAddress"), errMsg, 50) Then
                    errMsg = "Site Address" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "Attention"), errMsg, 25) Then
                    errMsg = "Attention" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "Telephone"), errMsg, 20) Then
                    errMsg = "Telephone" & errMsg
                    Call WriteError(row, errMsg)
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Users need a SecurityUserType of U or G (case-sensitive) and a required name of up to 128
    ''' characters. Duplicates are keyed on SecurityUserName. Reference checks against SecurityGroup
    ''' and SecurityPermission fire on deletion or on a change of SecurityUserID.
    ''' </summary>
    Private Sub ValidateSecurityUser(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "SecurityUserName")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                If KeyHasChanged(row, "SecurityUserID") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If RequiredStringLengthIsWrong(GetStringValue(row, "SecurityUserType"), errMsg, 1) Then
                    errMsg = "Security User Type" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If GetStringValue(row, "SecurityUserType") <> "U" AndAlso GetStringValue(row, "SecurityUserType") <> "G" Then
                        errMsg = "Security User Type must be 'U' or 'G'."
                        Call WriteError(row, errMsg)
                    End If
                End If

                If RequiredStringLengthIsWrong(GetStringValue(row, "SecurityUserName"), errMsg, 128) Then
                    errMsg = "Security User Name" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "SecurityUserDescr"), errMsg, 255) Then
                    errMsg = "Security User Description" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If

            If boolDeleted Then
                Dim securityUserID As String = GetOriginalStringValue(row, "SecurityUserID")

                If CheckReferentialIntegrityForTable("SecurityGroup", row, "SecurityUserID", securityUserID) _
                        AndAlso CheckReferentialIntegrityForTable("SecurityPermission", row, "SecurityUserID", securityUserID) Then
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' Group membership rows. Both SecurityGroupID and SecurityUserID are looked up in the
    ''' SecurityUserID column of SecurityUser, so each must exist there.
    ''' </summary>
    Private Sub ValidateSecurityGroup(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "SecurityGroupID,SecurityUserID")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "SecurityGroupID,SecurityUserID") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If ValueIsNull(row("SecurityGroupID"), errMsg) Then
                    errMsg = "Security Group ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Call ValidateSecurityUserID(row, GetIntValue(row, "SecurityGroupID"))
                End If

                If ValueIsNull(row("SecurityUserID"), errMsg) Then
                    errMsg = "Security User ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Call ValidateSecurityUserID(row, GetIntValue(row, "SecurityUserID"))
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Operations need a name of up to 50 characters. Removal or an OperationID change is blocked
    ''' while SecurityPermission rows use the original id.
    ''' </summary>
    Private Sub ValidateSecurityOperation(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "OperationName")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "OperationID") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If RequiredStringLengthIsWrong(GetStringValue(row, "OperationName"), errMsg, 50) Then
                    errMsg = "Operation Name" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "OperationDescr"), errMsg, 255) Then
                    errMsg = "Operation Description" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "Usage"), errMsg, 20) Then
                    errMsg = "Usage" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If


            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                If CheckReferentialIntegrityForTable("SecurityPermission", row, "OperationID", GetOriginalStringValue(row, "OperationID")) Then
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Permission rows. A zero user or account id and a TIC of "*" skip their lookups, but a null
    ''' TIC is rejected. AllowRestrictCode must be exactly A or R.
    ''' </summary>
    Private Sub ValidateSecurityPermission(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "OperationID,SecurityUserID,AccountID,TIC")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "OperationID,SecurityUserID,AccountID,TIC") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If ValueIsNull(row("OperationID"), errMsg) Then
                    errMsg = "Operation ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Call ValidateOperationID(row, GetIntValue(row, "OperationID"))
                End If

                If ValueIsNull(row("SecurityUserID"), errMsg) Then
                    errMsg = "Security User ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If GetIntValue(row, "SecurityUserID") <> 0 Then
                        Call ValidateSecurityUserID(row, GetIntValue(row, "SecurityUserID"))
                    End If
                End If

                If ValueIsNull(row("AccountID"), errMsg) Then
                    errMsg = "Account ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If GetIntValue(row, "AccountID") <> 0 Then
                        Call ValidateAccountID(row, GetIntValue(row, "AccountID"))
                    End If
                End If

                If ValueIsNull(row("TIC"), errMsg) Then
                    errMsg = "TIC" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If GetStringValue(row, "TIC") <> "*" Then
                        Call ValidateTIC(row, GetStringValue(row, "TIC"))
                    End If
                End If

                If RequiredStringLengthIsWrong(GetStringValue(row, "AllowRestrictCode"), errMsg, 1) Then
                    errMsg = "Allow Restrict Code" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If GetStringValue(row, "AllowRestrictCode") <> "A" AndAlso GetStringValue(row, "AllowRestrictCode") <> "R" Then
                        errMsg = "Allow Restrict Code must be 'A' or 'R'."
                        Call WriteError(row, errMsg)
                    End If
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Status-change rules: the account and TID type must exist, From and To status are required
    ''' single characters, and NumberofEmployees must not be null.
    ''' </summary>
    Private Sub ValidateTIDAllowStatusChange(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "AccountID, TIDTypeID, FromTIDStatus, ToTIDStatus")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "AccountID, TIDTypeID, FromTIDStatus, ToTIDStatus") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If ValueIsNull(row("AccountID"), errMsg) Then
                    errMsg = "TID Account ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Call ValidateAccountID(row, GetIntValue(row, "AccountID"))
                End If

                If ValueIsNull(row("TIDTypeID"), errMsg) Then
                    errMsg = "TID Operation ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Call ValidateTIDType(row, GetIntValue(row, "TIDTypeID"))
                End If

                If RequiredStringLengthIsWrong(GetStringValue(row, "FromTIDStatus"), errMsg, 1) Then
                    errMsg = "From TID Status Change" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If RequiredStringLengthIsWrong(GetStringValue(row, "ToTIDStatus"), errMsg, 1) Then
                    errMsg = "To TID Status Change" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If ValueIsNull(row("NumberofEmployees"), errMsg) Then
                    errMsg = "Number of Employees" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' TID group rows: TIDGroupID must not be null, and TIDUserID must not be null and must pass
    ''' the TID user lookup.
    ''' </summary>
    Private Sub ValidateTIDGroup(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "TIDGroupID, TIDUserID")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "TIDGroupID, TIDUserID") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If ValueIsNull(row("TIDGroupID"), errMsg) Then
                    errMsg = "TID Group ID" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If ValueIsNull(row("TIDUserID"), errMsg) Then
                    errMsg = "TID User ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Call ValidateTIDUser(row, GetIntValue(row, "TIDUserID"))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Unlike ReviewRequired, SecurityUserID and AccountID are always looked up, so a zero id must
    ''' itself exist. TIC is required, at most 3 characters, and must exist.
    ''' </summary>
    Private Sub ValidateTIDOperationReview(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "OperationID, SecurityUserID, AccountID, TIC")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                'CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "OperationID, SecurityUserID, AccountID, TIC") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If ValueIsNull(row("OperationID"), errMsg) Then
                    errMsg = "TID Operation ID" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If ValueIsNull(row("SecurityUserID"), errMsg) Then
                    errMsg = "TID Security User ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Call ValidateSecurityUserID(row, GetIntValue(row, "SecurityUserID"))
                End If

                If ValueIsNull(row("AccountID"), errMsg) Then
                    errMsg = "TID Account ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Call ValidateAccountID(row, GetIntValue(row, "AccountID"))
                End If

                If RequiredStringLengthIsWrong(GetStringValue(row, "TIC"), errMsg, 3) Then
                    errMsg = "TID Type Inventory Change" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Call ValidateTIC(row, GetStringValue(row, "TIC"))
                End If

                If StringLengthIsWrong(GetStringValue(row, "RestrictionLevelCode"), errMsg, 1) Then
                    errMsg = "TID Restricition Level Code" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "AllowApply"), errMsg, 1) Then
                    errMsg = "TID Allow Apply" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' TID permissions: role, user and account ids are required lookups, TIC is required and must
    ''' exist, and AllowRestrictCode is at most one character.
    ''' </summary>
    Private Sub ValidateTIDPermission(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "TIDRoleID, TIDUserID, AccountID, TIC")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                'CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "TIDRoleID, TIDUserID, AccountID, TIC") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If ValueIsNull(row("TIDRoleID"), errMsg) Then
                    errMsg = "TID Role ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Call ValidateTIDRole(row, GetIntValue(row, "TIDRoleID"))
                End If

                If ValueIsNull(row("TIDUserID"), errMsg) Then
                    errMsg = "TID TID User ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Call ValidateTIDUser(row, GetIntValue(row, "TIDUserID"))
                End If

                If ValueIsNull(row("AccountID"), errMsg) Then
                    errMsg = "TID Account ID" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Call ValidateAccountID(row, GetIntValue(row, "AccountID"))
                End If

                If RequiredStringLengthIsWrong(GetStringValue(row, "TIC"), errMsg, 3) Then
                    errMsg = "TID Type Inventory Change" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    Call ValidateTIC(row, GetStringValue(row, "TIC"))
                End If

                If StringLengthIsWrong(GetStringValue(row, "AllowRestrictCode"), errMsg, 1) Then
                    errMsg = "TID Restricition Level Code" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removal or a TIDRoleID change is blocked while TIDStatus uses the role in either role column
    ''' or TIDPermission references it.
    ''' </summary>
    Private Sub ValidateTIDRole(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "TIDRoleID")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                'CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "TIDRoleID") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If ValueIsNull(row("TIDRoleID"), errMsg) Then
                    errMsg = "TID Role ID" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If RequiredStringLengthIsWrong(GetStringValue(row, "TIDRoleName"), errMsg, 50) Then
                    errMsg = "TID Role Name" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "TIDRoleDescr"), errMsg, 1, 255) Then
                    errMsg = "TID Role Description" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If ValueIsNull(row("SortOrder"), errMsg) Then
                    errMsg = "TID Sort Order" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If


            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                Dim TIDRoleID As String = GetOriginalStringValue(row, "TIDRoleID")

                If CheckReferentialIntegrityForTable("TIDStatus", row, "TIDRoleID1", TIDRoleID) _
                        AndAlso CheckReferentialIntegrityForTable("TIDStatus", row, "TIDRoleID2", TIDRoleID) _
                        AndAlso CheckReferentialIntegrityForTable("TIDPermission", row, "TIDRoleID", TIDRoleID) Then
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' TID types. Description and mask are required, and MultiLock, AutoGenerate and Reuseable must
    ''' each be Y or N. Removal is blocked while TID or TIDAllowStatusChange rows use the TIDTypeID.
    ''' </summary>
    Private Sub ValidateTIDType(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "TIDTypeID")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                'CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "TIDTypeID") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If ValueIsNull(row("TIDTypeID"), errMsg) Then
                    errMsg = "TID Type ID" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "TIDTypeDescr"), errMsg, 1, 40) Then
                    errMsg = "TID Type Description" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "Mask"), errMsg, 1, 21) Then
                    errMsg = "TID Mask" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If BooleanFieldIsInvalid(GetStringValue(row, "MultiLock"), errMsg) Then
                    errMsg = "TID Multiple Use" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If BooleanFieldIsInvalid(GetStringValue(row, "AutoGenerate"), errMsg) Then
                    errMsg = "TID Auto Generate" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If BooleanFieldIsInvalid(GetStringValue(row, "Reuseable"), errMsg) Then
                    errMsg = "TID Resusable" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If

            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                Dim TIDTypeID As String = GetOriginalStringValue(row, "TIDTypeID")
                If CheckTIDReferentialIntegrity(row, "TIDTypeID", TIDTypeID) _
                        AndAlso CheckReferentialIntegrityForTable("TIDAllowStatusChange", row, "TIDTypeID", TIDTypeID) Then
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' TID statuses need a one-character code and a description of up to 40 characters. Removal is
    ''' blocked while TID rows or either status column of TIDAllowStatusChange use the original
    ''' code.
    ''' </summary>
    Private Sub ValidateTIDStatus(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "TIDStatus")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                'CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "TIDStatus") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If RequiredStringLengthIsWrong(GetStringValue(row, "TIDStatus"), errMsg, 1) Then
                    errMsg = "TID Status Code" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If RequiredStringLengthIsWrong(GetStringValue(row, "TIDStatusDescr"), errMsg, 40) Then
                    errMsg = "TID Status Description" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If ValueIsNull(row("TIDStatus"), errMsg) Then
                    errMsg = "TID Type ID" & errMsg
                    Call WriteError(row, errMsg)
                End If

                ' Role 1 is optional, Role 2 is allowed only alongside Role 1, and the two must
                ' differ. Example: 3 and 3 is rejected; 3 and 4 looks up both roles; an empty Role
                ' 1 with a Role 2 of 4 is rejected.
                If Not ValueIsNull(row("TIDRoleID1"), errMsg) Then
                    Call ValidateTIDRole(row, GetIntValue(row, "TIDRoleID1"))
                    If Not ValueIsNull(row("TIDRoleID2"), errMsg) Then
                        If GetIntValue(row, "TIDRoleID1") <> GetIntValue(row, "TIDRoleID2") Then
                            Call ValidateTIDRole(row, GetIntValue(row, "TIDRoleID2"))
                        Else
                            errMsg = "TID Roles Can Not Match"
                            Call WriteError(row, errMsg)
                        End If
                    End If
                Else
                    If Not ValueIsNull(row("TIDRoleID2"), errMsg) Then
                        errMsg = "TID Role 2 may not be assigned if TID Role 1 is empty"
                        Call WriteError(row, errMsg)
                    End If
                End If
            End If

            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                Dim TIDStatus As String = GetOriginalStringValue(row, "TIDStatus")
                If CheckTIDReferentialIntegrity(row, "TIDStatus", TIDStatus) _
                        AndAlso CheckReferentialIntegrityForTable("TIDAllowStatusChange", row, "FromTIDStatus", TIDStatus) _
                        AndAlso CheckReferentialIntegrityForTable("TIDAllowStatusChange", row, "ToTIDStatus", TIDStatus) Then
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Removal or a TIDUserID change is blocked while TID rows hold the user in either user column,
    ''' or while TIDPermission or TIDGroup reference it.
    ''' </summary>
    Private Sub ValidateTIDUser(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "TIDUserID")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                'CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "TIDUserID") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If ValueIsNull(row("TIDUserID"), errMsg) Then
                    errMsg = "TID User ID" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If RequiredStringLengthIsWrong(GetStringValue(row, "TIDUserCode"), errMsg, 1) Then
                    errMsg = "TID User Code" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If RequiredStringLengthIsWrong(GetStringValue(row, "TIDUserName"), errMsg, 128) Then
                    errMsg = "TID User Name" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "EmployeeID"), errMsg, 11) Then
                    errMsg = "TID Employee ID" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If


            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                Dim TIDUserID As String = GetOriginalStringValue(row, "TIDUserID")

                ' check references in TID table
                If CheckTIDReferentialIntegrity(row, "TIDUserID1", TIDUserID) _
                        AndAlso CheckTIDReferentialIntegrity(row, "TIDUserID2", TIDUserID) _
                        AndAlso CheckReferentialIntegrityForTable("TIDPermission", row, "TIDUserID", TIDUserID) _
                        AndAlso CheckReferentialIntegrityForTable("TIDGroup", row, "TIDUserID", TIDUserID) Then
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Transfer authorities, unique by contract order number, which is required and at most 17
    ''' characters.
    ''' </summary>
    Private Sub ValidateTransferAuthority(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "ContractOrderNumber")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "ContractOrderNumber") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "ContractOrderNumber"), errMsg, 1, 17) Then
                    errMsg = "Contract Order Number" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Transfer licenses, unique by license text, which is required and at most 10 characters.
    ''' </summary>
    Private Sub ValidateTransferLicense(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "ExportImportLicense")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "ExportImportLicense") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "ExportImportLicense"), errMsg, 1, 10) Then
                    errMsg = "Export Import License" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If
        Next

    End Sub



    ''' <summary>
    ''' Rules per RIS and ObjectType. The RIS must exist, and each code column accepts a fixed,
    ''' case-sensitive set of letters.
    ''' </summary>
    Private Sub ValidateUniqueNameReview(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "RIS,ObjectType")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                If KeyHasChanged(row, "RIS,ObjectType") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                Call ValidateRIS(row, GetStringValue(row, "RIS"))

                If ValueIsNull(row("ObjectType"), errMsg) Then
                    errMsg = "Object Code" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If GetStringValue(row, "ObjectType") <> "C" AndAlso GetStringValue(row, "ObjectType") <> "M" Then
                        errMsg = "Object Code must be 'C' or 'M'."
                        Call WriteError(row, errMsg)
                    End If
                End If

                If ValueIsNull(row("ContainerApplicabilityCode"), errMsg) Then
                    errMsg = "Container Applicability Code" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If GetStringValue(row, "ContainerApplicabilityCode") <> "A" AndAlso GetStringValue(row, "ContainerApplicabilityCode") <> "C" AndAlso GetStringValue(row, "ContainerApplicabilityCode") <> "N" Then
                        errMsg = "Container Applicability Code must be 'A', 'C' or 'N'."
                        Call WriteError(row, errMsg)
                    End If
                End If

                If ValueIsNull(row("MaterialApplicabilityCode"), errMsg) Then
                    errMsg = "Material Applicability Code" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If GetStringValue(row, "MaterialApplicabilityCode") <> "A" AndAlso GetStringValue(row, "MaterialApplicabilityCode") <> "C" AndAlso GetStringValue(row, "MaterialApplicabilityCode") <> "N" Then
                        errMsg = "Material Applicability Code must be 'A', 'C' or 'N'."
                        Call WriteError(row, errMsg)
                    End If
                End If

                If ValueIsNull(row("RestrictionLevelCode"), errMsg) Then
                    errMsg = "Restriction Level Code" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If GetStringValue(row, "RestrictionLevelCode") <> "I" AndAlso GetStringValue(row, "RestrictionLevelCode") <> "W" AndAlso GetStringValue(row, "RestrictionLevelCode") <> "S" Then
                        errMsg = "Restriction Level Code must be 'I', 'W' or 'S'."
                        Call WriteError(row, errMsg)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Units: description and abbreviation lengths, Y/N flags, and EquivalentGrams present exactly
    ''' when MassConvertible is set, with EMPTYDOUBLE marking "not provided".
    ''' </summary>
    Private Sub ValidateUnit(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "UnitDescr")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "UnitID") Then
                    boolDeleted = True
                End If
                Call ValidateActiveRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "UnitDescr"), errMsg, 1, 12) Then
                    errMsg = "Unit Description" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "Abbreviation"), errMsg, 4) Then
                    errMsg = "Abbreviation" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If BooleanFieldIsInvalid(GetStringValue(row, "SystemRequired"), errMsg) Then
                    errMsg = "System Required" & errMsg
                    Call WriteError(row, errMsg)
                End If

                ' Converted before the Y/N check but used only when that check passes, so an
                ' invalid flag yields just the invalid-value message.
                Dim massConvertible As Boolean = ConvertToBoolean(GetStringValue(row, "MassConvertible"))
                If BooleanFieldIsInvalid(GetStringValue(row, "MassConvertible"), errMsg) Then
                    errMsg = "Mass Convertible" & errMsg
                    Call WriteError(row, errMsg)
                Else
                    If massConvertible AndAlso GetDoubleValue(row, "EquivalentGrams") = EMPTYDOUBLE Then
                        errMsg = "Equivalent Grams must be provided for items marked as Mass Convertible."
                        Call WriteError(row, errMsg)
                    End If

                    If Not massConvertible AndAlso Not GetDoubleValue(row, "EquivalentGrams") = EMPTYDOUBLE Then
                        errMsg = "Items must be marked as Mass Convertible when Equivalent Grams are provided."
                        Call WriteError(row, errMsg)
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Weight measure types. Type and description are required, and removal is blocked while
    ''' WtMeasure rows use the original WtMeasureTypeID.
    ''' </summary>
    Private Sub ValidateWtMeasureType(ByRef table As DataTable)
        Dim errMsg As String
        Dim row As DataRow
        Dim boolDeleted As Boolean

        errMsg = ""
        Call CheckForDuplicates(table, "WtMeasureTypeID")

        For Each row In table.Rows
            boolDeleted = False
            If RowDeleted(row) Then
                boolDeleted = True
            Else
                ' CheckForDuplicates takes care of added and modified rows
                If KeyHasChanged(row, "WtMeasureTypeID") Then
                    boolDeleted = True
                End If
                Call ValidateBaseRecord(row)

                If StringLengthIsWrong(GetStringValue(row, "WtMeasureType"), errMsg, 1, 16) Then
                    errMsg = "Wt Measure Type" & errMsg
                    Call WriteError(row, errMsg)
                End If

                If StringLengthIsWrong(GetStringValue(row, "WtMeasureTypeDescr"), errMsg, 1, 80) Then
                    errMsg = "Wt Measure Type Description" & errMsg
                    Call WriteError(row, errMsg)
                End If
            End If

            'Ensure that the reference doesn't exist in other tables (for deleted references)
            If boolDeleted Then
                If CheckWtMeasureReferentialIntegrity(row, "WtMeasureTypeID", GetOriginalStringValue(row, "WtMeasureTypeID")) Then
                End If
            End If
        Next

    End Sub 'ValidateWtMeasureType

End Class
