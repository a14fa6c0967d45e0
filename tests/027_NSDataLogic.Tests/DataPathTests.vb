Imports System.Data.SqlClient
Imports LSInterface
Imports NS_DataLogic

''' <summary>
''' The data path of the program, NS_DataLogic.NSDataLogic over LSDataLogic.DataLogic, against the
''' SQL Server stand-in (stubs/start.sh). The connection comes from MELBERIA.UDL beside the tests.
''' </summary>
Public Class DataPathTests

    Private ReadOnly Property DataLogic() As NSDataLogic
        Get
            Return NSDataLogic.GetNSDataLogic()
        End Get
    End Property

    <Fact>
    Public Sub GetReport_MenuSet_ReturnsTheMenuRows()
        ' As mdiMain.GetMenuDataSet asks for the menu.
        Dim request As New ReportRequest("Get_MenuSet") With {.ProcedureName = "Get_MenuSet"}

        Dim menu As DataTable = DataLogic.GetReport(request).Tables(0)

        Assert.True(menu.Rows.Count > 0)
        For Each column As String In {"MenuName", "MenuItemName", "MenuItemParent", "MenuItemMethodType"}
            Assert.True(menu.Columns.Contains(column), column)
        Next
        Assert.Contains(menu.Rows.Cast(Of DataRow)(), Function(row) Convert.ToString(row("MenuItemName")).Length > 0)
    End Sub

    <Fact>
    Public Sub GetReport_GlobalParameter_ReturnsTheOutputValue()
        Dim stored As String
        Using connection As New SqlConnection(DataLogic.GetConnectionString())
            connection.Open()
            Dim command As New SqlCommand("Select KeyField, Value From GlobalParameters Where KeyField = 'XMLExportPath'", connection)
            Using reader As SqlDataReader = command.ExecuteReader()
                Assert.True(reader.Read(), "GlobalParameters has no XMLExportPath row")
                stored = reader.GetString(1)
            End Using
        End Using

        ' As NS_Utility.Utility.GetGlobalParameter builds the request.
        Dim request As New ReportRequest("Get_GlobalParameter")
        With request
            .ProcedureName = "Get_GlobalParameter"
            .Parameters.Add("KeyField", "XMLExportPath")
            .Parameters.Add("Value", "", ParameterDirection.Output, 100)
        End With
        DataLogic.GetReport(request)

        Assert.Equal(stored, Convert.ToString(request.Parameters("Value").Value))
    End Sub

    ''' <summary>
    ''' Named as a process form's save is: SaveDataSet shows its "Saved Successfully" box only when
    ''' no ProcessForm is on the stack.
    ''' </summary>
    <Fact>
    Public Sub SaveDataSet_FromAProcessForm_AddsUpdatesAndDeletesRows()
        Const list As String = "NSDataLogicTests"

        ' Add: a StaticData row, loaded and keyed as the business tier hands it on.
        Dim data As DataSet = LoadStaticData()
        Dim row As DataRow = data.Tables(0).NewRow()
        row("FieldName") = list
        row("IDCode") = "A"
        row("Description") = "added"
        data.Tables(0).Rows.Add(row)
        DataLogic.SaveDataSet(data)

        data = LoadStaticData()
        Dim saved As DataRow() = data.Tables(0).Select("FieldName = '" & list & "'")
        Assert.Single(saved)
        Assert.Equal("added", saved(0)("Description"))

        ' Update.
        saved(0)("Description") = "changed"
        DataLogic.SaveDataSet(data)

        data = LoadStaticData()
        saved = data.Tables(0).Select("FieldName = '" & list & "'")
        Assert.Single(saved)
        Assert.Equal("changed", saved(0)("Description"))

        ' Delete.
        saved(0).Delete()
        DataLogic.SaveDataSet(data)

        Assert.Empty(LoadStaticData().Tables(0).Select("FieldName = '" & list & "'"))
    End Sub

    ''' <summary>
    ''' The error arrives as the CyviLio.Obj the screens catch, and the one shared connection still
    ''' serves the next call.
    ''' </summary>
    <Fact>
    Public Sub GetReport_DatabaseError_ReachesTheCallerAsCyviLioObj()
        Dim request As New ReportRequest("Get_NoSuchProcedure")

        Dim thrown As CyviLio.Obj = Assert.ThrowsAny(Of CyviLio.Obj)(Sub() DataLogic.GetReport(request))

        Assert.StartsWith("An Error has occured in GetReport", thrown.ErrorText)
        Assert.Contains("Get_NoSuchProcedure", thrown.ErrorText)
        Assert.True(DataLogic.GetReport(New ReportRequest("Get_MenuSet")).Tables(0).Rows.Count > 0)
    End Sub

    ''' <summary>
    ''' A save that fails (its added row's key is already stored) is rolled back with the staging
    ''' tables it made, so the next save on the one shared connection makes them afresh.
    ''' </summary>
    <Fact>
    Public Sub SaveDataSet_FromAProcessForm_SavesAfterAFailedSave()
        Const list As String = "NSDataLogicFailed"
        Dim data As DataSet = LoadStaticData()
        data.Tables(0).Rows.Add(data.Tables(0).Rows(0).ItemArray)
        Assert.ThrowsAny(Of CyviLio.Obj)(Sub() DataLogic.SaveDataSet(data))

        data = LoadStaticData()
        Dim row As DataRow = data.Tables(0).NewRow()
        row("FieldName") = list
        row("IDCode") = "A"
        data.Tables(0).Rows.Add(row)
        DataLogic.SaveDataSet(data)

        data = LoadStaticData()
        Dim saved As DataRow = data.Tables(0).Select("FieldName = '" & list & "'").Single()
        saved.Delete()
        DataLogic.SaveDataSet(data)
    End Sub

    ''' <summary>
    ''' An added row whose ID column is empty is numbered above the IDs already stored.
    ''' </summary>
    <Fact>
    Public Sub SaveDataSet_FromAProcessForm_NumbersAnAddedRowWithoutIDAboveTheStoredRows()
        Const name As String = "NSDataLogicTests"
        Dim data As DataSet = LoadTable("ReportID", "ReportKeyID")
        ' The parameters table comes along, as the parent's new IDs are handed on to it.
        data.Tables.Add(DataLogic.GetTable("ReportIDParameters", String.Empty))
        Dim maxID As Integer = CInt(data.Tables(0).Compute("Max(ReportKeyID)", Nothing))
        Dim row As DataRow = data.Tables(0).NewRow()
        row("ReportID") = name
        data.Tables(0).Rows.Add(row)
        DataLogic.SaveDataSet(data)

        data = LoadTable("ReportID", "ReportKeyID")
        Dim saved As DataRow = data.Tables(0).Select("ReportID = '" & name & "'").Single()
        Assert.Equal(maxID + 1, CInt(saved("ReportKeyID")))
        saved.Delete()
        DataLogic.SaveDataSet(data)
    End Sub

    ''' <summary>
    ''' A row the temporary table refuses (an unset date, before SQL Server's DATETIME range) makes
    ''' the save report no success and keeps its error on that row.
    ''' </summary>
    <Fact>
    Public Sub SaveDataTableToTemp_ARowFailsToInsert_ReportsNoSuccess()
        Dim table As New DataTable("NSDataLogicDates")
        table.Columns.Add("Name", GetType(String))
        table.Columns.Add("WorkDate", GetType(DateTime))
        table.Rows.Add("set", New DateTime(2024, 1, 2))
        table.Rows.Add("unset", DateTime.MinValue)
        Dim success As Boolean
        Dim errorcode As Integer

        DataLogic.SaveDataTableToTemp(table, "user", table.TableName, success, errorcode)

        Assert.False(success)
        Assert.Equal(2, errorcode)
        Assert.True(table.Rows(1).HasErrors)
    End Sub

    ''' <summary>
    ''' Staging a table again under a name the session still holds (as a second file load staging
    ''' its errors) fails, and each overload ends the transaction it began: later transactions on
    ''' the shared connection still run.
    ''' </summary>
    <Fact>
    Public Sub SaveDataTableToTemp_NameAlreadyStaged_FailsAndLaterSavesStillRun()
        Dim table As New DataTable("NSDataLogicStaged")
        table.Columns.Add("Name", GetType(String))
        table.Rows.Add("first")
        Dim success As Boolean
        Dim errorcode As Integer
        DataLogic.SaveDataTableToTemp(table, "user", table.TableName)

        Assert.ThrowsAny(Of Exception)(Sub() DataLogic.SaveDataTableToTemp(table, "user", table.TableName))
        Assert.ThrowsAny(Of Exception)(Sub() DataLogic.SaveDataTableToTemp(table, "user", table.TableName, success, errorcode))
        DataLogic.DropTemporaryTable(table.TableName)

        DataLogic.SaveDataTableToTemp(table, "user", table.TableName)
        DataLogic.DropTemporaryTable(table.TableName)
    End Sub

    ''' <summary>
    ''' A table keyed by a key list and one more key property (FieldName, then IDCode) updates the
    ''' one stored row matched on both keys; the list's other rows keep their values.
    ''' </summary>
    <Fact>
    Public Sub SaveDataSet_FromAProcessForm_KeyListAndKeyProperty_UpdatesOnlyThatRow()
        Const list As String = "FieldName = 'REPORT DESTINATION'"
        Dim data As DataSet = LoadStaticData()
        data.Tables(0).ExtendedProperties(0) = New NS_Utility.Utility.ExtendedProperty_Struct With {
            .EPName = NS_Utility.Utility.ExtendedProperty_Struct.Key_PrimaryKeys, .EPValues = {"FieldName"}}
        data.Tables(0).ExtendedProperties(1) = "IDCode"
        data.Tables(0).Select(list & " And IDCode = 'F'").Single()("Description") = "changed"
        DataLogic.SaveDataSet(data)

        Dim saved As DataTable = LoadStaticData().Tables(0)
        Assert.Equal("changed", saved.Select(list & " And IDCode = 'F'").Single()("Description"))
        Assert.Equal("OUTPUT", saved.Select(list & " And IDCode = 'O'").Single()("Description"))
    End Sub

    ''' <summary>
    ''' A report started under a locking process name holds that lock until it is reported ended.
    ''' </summary>
    <Fact>
    Public Sub LogAction_ReportEnded_ReleasesTheLockTakenAtReportStart()
        Const lockName As String = "NSDataLogicReport"
        Assert.True(DataLogic.LogAction(NS_Utility.Utility.LogActionType.ReportStarted, "Report", lockName))

        DataLogic.LogAction(NS_Utility.Utility.LogActionType.ReportEnded, "Report", lockName)

        Using connection As New SqlConnection(DataLogic.GetConnectionString())
            connection.Open()
            Dim command As New SqlCommand("Select Count(*) From ProcessLock Where ProcessName = @ProcessName", connection)
            command.Parameters.AddWithValue("@ProcessName", lockName)
            Assert.Equal(0, CInt(command.ExecuteScalar()))
        End Using
    End Sub

    Private Function LoadStaticData() As DataSet
        Return LoadTable("StaticData", "StaticDataID")
    End Function

    Private Function LoadTable(ByVal tableName As String, ByVal keyName As String) As DataSet
        Dim table As DataTable = DataLogic.GetTable(tableName, String.Empty)
        table.ExtendedProperties(0) = keyName
        Dim data As New DataSet
        data.Tables.Add(table)
        Return data
    End Function

End Class
