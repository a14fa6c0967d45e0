''' <summary>
''' The contract of the data tier, as LSDataLogic.DataLogic implements it. Served in-process or,
''' when remoting is configured, through a MarshalByRefObject proxy.
''' </summary>
Public Interface IDataLogic
    ''' <summary>
    ''' Read-only, so the database and server behind the tier can be read but not changed through
    ''' this contract.
    ''' </summary>
    ReadOnly Property DatabaseName() As String
    ReadOnly Property ServerName() As String

    Function TestConnection() As Boolean
    Sub ClearDataCache()
    ''' <summary>
    ''' table is ByRef, so the implementation may replace the caller's DataTable variable.
    ''' </summary>
    Sub SaveDataTableToTemp(ByRef table As DataTable, ByVal userName As String, ByVal tempTableName As String)
    Sub ExecuteExternal(ByRef data As DataSet, ByVal userName As String, ByVal storedProcedureName As String)
    Function FindMatches(ByVal dataSelectCriteria As DataSelectCriteria) As DataSet
    Function GetLogins() As DataSet
    Function GetReport(ByVal reportRequest As ReportRequest) As DataSet
    ''' <summary>
    ''' DataCache.GetTable calls the second overload with the cached table's DataSignature, which is
    ''' String.Empty when the table lacks that property. A Nothing result keeps the cached table.
    ''' Any other result replaces the cached table and is written to disk when its signature
    ''' differs.
    ''' </summary>
    Function GetTable(ByVal tableName As String) As DataTable
    Function GetTable(ByVal tableName As String, ByVal dataSignature As String) As DataTable

    ''' <summary>
    ''' Each KeyFieldExistsIn overload from here through WtMeasure comes as a pair, one form without
    ''' checkHistory and one with it. All of them take the value as a String whatever the column
    ''' type, so callers turn numbers or dates into text first.
    ''' </summary>
    Function KeyFieldExistsInElement(ByVal fieldName As String, ByVal value As String) As Boolean
    Function KeyFieldExistsInElement(ByVal fieldName As String, ByVal value As String, ByVal checkHistory As Boolean) As Boolean
    Function KeyFieldExistsInIsotope(ByVal fieldName As String, ByVal value As String) As Boolean
    Function KeyFieldExistsInIsotope(ByVal fieldName As String, ByVal value As String, ByVal checkHistory As Boolean) As Boolean
    Function KeyFieldExistsInItem(ByVal fieldName As String, ByVal value As String) As Boolean
    Function KeyFieldExistsInItem(ByVal fieldName As String, ByVal value As String, ByVal checkHistory As Boolean) As Boolean
    Function KeyFieldExistsInObjectTree(ByVal fieldName As String, ByVal value As String) As Boolean
    Function KeyFieldExistsInObjectTree(ByVal fieldName As String, ByVal value As String, ByVal checkHistory As Boolean) As Boolean
    Function KeyFieldExistsInObligation(ByVal fieldName As String, ByVal value As String) As Boolean
    Function KeyFieldExistsInObligation(ByVal fieldName As String, ByVal value As String, ByVal checkHistory As Boolean) As Boolean
    Function KeyFieldExistsInTID(ByVal fieldName As String, ByVal value As String) As Boolean
    Function KeyFieldExistsInTID(ByVal fieldName As String, ByVal value As String, ByVal checkHistory As Boolean) As Boolean
    ''' <summary>
    ''' Adds an objectType argument after the field and value, ahead of checkHistory in the second
    ''' overload.
    ''' </summary>
    Function KeyFieldExistsInTIDApplied(ByVal fieldName As String, ByVal value As String, ByVal objectType As String) As Boolean
    Function KeyFieldExistsInTIDApplied(ByVal fieldName As String, ByVal value As String, ByVal objectType As String, ByVal checkHistory As Boolean) As Boolean
    Function KeyFieldExistsInWtMeasure(ByVal fieldName As String, ByVal value As String) As Boolean
    Function KeyFieldExistsInWtMeasure(ByVal fieldName As String, ByVal value As String, ByVal checkHistory As Boolean) As Boolean
    ''' <summary>
    ''' The table name is an argument here. The second overload takes two field/value pairs rather
    ''' than one, and neither form takes checkHistory.
    ''' </summary>
    Function KeyFieldExistsInTable(ByVal tableName As String, ByVal fieldName As String, ByVal value As String) As Boolean
    Function KeyFieldExistsInTable(ByVal tableName As String, ByVal field1Name As String, ByVal value1 As String, ByVal field2Name As String, ByVal value2 As String) As Boolean

    Function RefreshConnection() As String
    Function SaveData(ByVal data As DataSet, ByVal userName As String) As Boolean
    Sub DropTemporaryTable(ByVal tableName As String)
End Interface
