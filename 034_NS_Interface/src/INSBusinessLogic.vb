Imports System.Data.SqlClient

Namespace Global.NS_Interface

    ''' <summary>
    ''' The NS business tier, as NS_BusinessLogic.NSBusinessLogic implements it over
    ''' LSBusinessLogic.BusinessLogic.
    ''' </summary>
    Public Interface INSBusinessLogic
        Inherits LSInterface.IBusinessLogic

        ''' <summary>
        ''' A handler of this shape receives one message string and returns nothing.
        ''' </summary>
        Delegate Sub StatusMessage(ByVal message As String)

        ''' <summary>
        ''' The interface fixes only the operationType key and the handler it is paired with; it
        ''' says nothing of how many handlers one key may hold.
        ''' </summary>
        Sub AddStatusMessageHandler(ByVal operationType As String, ByVal methodToCall As StatusMessage)
        ''' <summary>
        ''' Each Find here has a twin of the same name and criteria type on INSDataLogic, which
        ''' MyDataService exposes, and each returns a DataSet.
        ''' </summary>
        Function FindIAEA(ByVal dataSelectCriteria As IAEASelectionCriteria) As DataSet
        Function FindIAEAData(ByVal dataSelectCriteria As IAEADataSelectionCriteria) As DataSet
        Function FindInventory(ByVal dataSelectCriteria As InventorySelectionCriteria) As DataSet
        Function FindAuditInventory(ByVal dataSelectCriteria As AuditInventorySelectionCriteria) As DataSet
        Function FindAuditMaterialBalance(ByVal dataSelectCriteria As MaterialBalanceAuditSelectionCriteria) As DataSet
        Function FindMaterialBalance(ByVal dataSelectCriteria As MaterialBalanceSelectionCriteria) As DataSet
        Function FindTransaction(ByVal dataSelectCriteria As TransactionSelectionCriteria) As DataSet
        Function FindCommunications(ByVal dataSelectCriteria As CommunicationsSelectionCriteria) As DataSet
        Function FindAuditTransaction(ByVal dataSelectCriteria As AuditTransactionSelectionCriteria) As DataSet
        Function FindAuditedData(ByVal dataSelectCriteria As AuditedDataSelectionCriteria) As DataSet
        Function FindBatchReporting(ByVal dataSelectCriteria As BatchReportingSelectionCriteria) As DataSet
        ReadOnly Property MyDataService() As INSDataLogic
        Function RunStoredProcedure(ByVal sqlCommand As SqlCommand) As Integer
        ''' <summary>
        ''' ds is ByRef, so the implementation may leave a different DataSet in the caller's
        ''' variable; the three Validate methods below pass their data the same way.
        ''' </summary>
        Sub SaveDataSet(ByRef ds As DataSet)
        ''' <summary>
        ''' Takes a run number and work date, the same pair the short constructors of
        ''' InventorySelectionCriteria and MaterialBalanceSelectionCriteria accept.
        ''' </summary>
        Sub ValidateCompatability(ByRef data As DataSet, ByVal ProcessPeriod As Integer, ByVal RunNumber As Integer, ByVal WorkDate As Date, ByVal IsActualClosing As Boolean)
        Sub ValidateBackReference(ByRef data As DataSet)
        Sub ValidateTRED(ByRef data As DataSet, ByVal TRed As String)
    End Interface

End Namespace
