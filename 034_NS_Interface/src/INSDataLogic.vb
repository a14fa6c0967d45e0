Imports System.Data.SqlClient

Namespace Global.NS_Interface

    ''' <summary>
    ''' The NS data tier, as NS_DataLogic.NSDataLogic implements it over LSDataLogic.DataLogic.
    ''' </summary>
    Public Interface INSDataLogic
        Inherits LSInterface.IDataLogic

        ''' <summary>
        ''' Both overloads take the form or report name and the locking process name and return a
        ''' Boolean. The second inserts a ProcName_AddInfo string between them, so
        ''' LockingProcessName is the third argument in one overload and the fourth in the other.
        ''' </summary>
        Function LogAction(ByVal myLogActionType As NS_Utility.Utility.LogActionType, ByVal Form_ReportName As String, ByVal LockingProcessName As String) As Boolean
        Function LogAction(ByVal myLogActionType As NS_Utility.Utility.LogActionType, ByVal Form_ReportName As String, ByVal ProcName_AddInfo As String, ByVal LockingProcessName As String) As Boolean
        ''' <summary>
        ''' ProcessNotLocked and UnlockedProcess each take only a process name and answer with a
        ''' Boolean.
        ''' </summary>
        Function ProcessNotLocked(ByVal ProcessName As String) As Boolean
        Function UnlockedProcess(ByVal ProcessName As String) As Boolean
        Function CurrentVersionGood() As String
        Sub LogFormOpen(ByVal FormName As String)
        Sub LogFormClose(ByVal FormName As String)
        Function GetConnectionString() As String
        ''' <summary>
        ''' Same signature as INSBusinessLogic.RunStoredProcedure, so either tier can be handed a
        ''' prepared SqlCommand and give back an Integer.
        ''' </summary>
        Function RunStoredProcedure(ByVal SqlCommand As SqlCommand) As Integer
        Sub ReloadLogUserAction()

        ''' <summary>
        ''' These eleven Find methods match INSBusinessLogic's eleven one for one, by name and
        ''' criteria type, and each returns a DataSet.
        ''' </summary>
        Function FindAuditedData(ByVal dataSelectCriteria As AuditedDataSelectionCriteria) As DataSet
        Function FindBatchReporting(ByVal dataSelectCriteria As BatchReportingSelectionCriteria) As DataSet
        Function FindIAEA(ByVal dataSelectCriteria As IAEASelectionCriteria) As DataSet
        Function FindIAEAData(ByVal dataSelectCriteria As IAEADataSelectionCriteria) As DataSet
        Function FindInventory(ByVal dataSelectCriteria As InventorySelectionCriteria) As DataSet
        Function FindAuditInventory(ByVal dataSelectCriteria As AuditInventorySelectionCriteria) As DataSet
        Function FindMaterialBalance(ByVal dataSelectCriteria As MaterialBalanceSelectionCriteria) As DataSet
        Function FindAuditMaterialBalance(ByVal dataSelectCriteria As MaterialBalanceAuditSelectionCriteria) As DataSet
        Function FindTransaction(ByVal dataSelectCriteria As TransactionSelectionCriteria) As DataSet
        Function FindCommunications(ByVal dataSelectCriteria As CommunicationsSelectionCriteria) As DataSet
        Function FindAuditTransaction(ByVal dataSelectCriteria As AuditTransactionSelectionCriteria) As DataSet

        ''' <summary>
        ''' ds is ByRef here too, so an implementation that replaces the DataSet changes the
        ''' caller's variable.
        ''' </summary>
        Sub SaveDataSet(ByRef ds As DataSet)
        ''' <summary>
        ''' BeginTransaction returns a String, the same type CommitTransaction and
        ''' RollbackTransaction take as Xac_Name.
        ''' </summary>
        Function BeginTransaction() As String
        Sub CommitTransaction(ByVal Xac_Name As String)
        Sub RollbackTransaction(ByVal Xac_Name As String)
    End Interface

End Namespace
