''' <summary>
''' The contract of the business tier, as LSBusinessLogic.BusinessLogic implements it.
''' </summary>
Public Interface IBusinessLogic
    Sub ClearDataCache()
    ''' <summary>
    ''' data is ByRef, as in SaveDataTableToTemp and Validate, so the implementation may hand the
    ''' caller back a different object than the one it received.
    ''' </summary>
    Sub ExecuteExternal(ByRef data As DataSet, ByVal userName As String, ByVal storedProcedureName As String)
    Sub DropTemporaryTable(ByVal tableName As String)
    Sub SaveDataTableToTemp(ByRef table As DataTable, ByVal username As String, ByVal temptableName As String)
    Function FindMatches(ByVal dataSelectCriteria As DataSelectCriteria) As DataSet
    Function GetData(ByVal tableName As String, ByVal preFilter As String, ByVal preSort As String) As DataSet
    Function GetLogins() As DataSet
    Function GetReport(ByVal reportRequest As ReportRequest) As DataSet
    ''' <summary>
    ''' Returns a Boolean and passes both version strings back through ByRef parameters, so the
    ''' versions arrive in the caller's variables.
    ''' </summary>
    Function GetVersion(ByVal callingApplication As String, ByRef clientVersion As String, ByRef serverVersion As String) As Boolean
    Function RefreshConnection() As String
    Function SaveData(ByVal data As DataSet, ByVal userName As String) As Boolean
    Function Validate(ByRef data As DataSet, Optional ByVal RunNumber As Integer = 0, Optional ByVal WorkDate As Date = #12:00:00 AM#) As Boolean
End Interface
