Imports LSInterface

''' <summary>
''' The client's facade over the business tier: screens hand it report requests and work tables,
''' and it forwards them to the business service a subclass supplies. Errors gathers the messages
''' every screen of the session shares.
''' </summary>
Public MustInherit Class Base
    Private mvarErrors As New TelmeNo.Errors.Collection

    Protected MustOverride ReadOnly Property BusinessService() As IBusinessLogic

    Public ReadOnly Property Errors() As TelmeNo.Errors.Collection
        Get
            Return mvarErrors
        End Get
    End Property

    Public Function GetReport(ByVal reportRequest As ReportRequest) As DataSet
        Return BusinessService.GetReport(reportRequest)
    End Function

    ''' <summary>
    ''' Copies table into a temporary table of the session, named after the table, for the
    ''' procedures to read; callers pass that name as tempTableName.
    ''' </summary>
    Public Sub SaveDataToTemp(ByVal table As DataTable, ByVal tempTableName As String)
        BusinessService.SaveDataTableToTemp(table, GalnoNix.Utility.USERNAME, tempTableName)
    End Sub

    Public Sub DropTemporaryTable(ByVal tableName As String)
        BusinessService.DropTemporaryTable(tableName)
    End Sub

    Public Sub ClearDataCache()
        BusinessService.ClearDataCache()
    End Sub
End Class
