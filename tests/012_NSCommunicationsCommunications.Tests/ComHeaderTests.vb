Imports System.Data.SqlClient
Imports GalnoNix
Imports NS_Communications.Communications

''' <summary>
''' The communications screen's collection (ComHeader.Collection) as mdiMain's COMEDIT and
''' CommunicationsForm use it, loaded through the business tier from the SQL Server stand-in
''' (stubs/start.sh).
''' </summary>
Public Class ComHeaderTests

    ''' <summary>
    ''' Runs the screen's search on a new collection, attaching an error collection first. FindData
    ''' gets the serial range, the current time, empty dates and the user name, and Refresh(False)
    ''' follows before the collection is read. With returnNoRows "Y" the result is empty, as the Add
    ''' tests show.
    ''' </summary>
    Private Shared Function Search(ByVal serialFrom As String, ByVal serialTo As String, ByVal returnNoRows As String) As ComHeader.Collection
        Dim headers As New ComHeader.Collection
        headers.Errors = New TelmeNo.Errors.Collection
        ' As CommunicationsForm.LoadClick (and btnAdd_Click with "Y") searches.
        headers.FindData("", Now, "", "", serialFrom, serialTo, Utility.EMPTYDATE, Utility.EMPTYDATE, Utility.EMPTYDATE, Utility.EMPTYDATE, Utility.USERNAME, returnNoRows)
        headers.Refresh(False)
        Return headers
    End Function

    Private Shared Function Scalar(ByVal connection As SqlConnection, ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Dim command As New SqlCommand(sql, connection)
        For i As Integer = 0 To values.Length - 1
            command.Parameters.AddWithValue("@p" & i, values(i))
        Next
        Return command.ExecuteScalar()
    End Function

    <Fact>
    Public Sub FindData_LoadsTheHeadersOfTheSerialRangeWithTheirOwnChildren()
        ' The serial is "T" plus twelve uppercase hex digits, 13 characters and new each run, so
        ' rows left by other runs cannot fall in the range searched.
        Dim serial As String = "T" & Guid.NewGuid().ToString("N").Substring(0, 12).ToUpper
        Using connection As New SqlConnection(NS_DataLogic.NSDataLogic.GetNSDataLogic().GetConnectionString())
            connection.Open()
            Try
                ' Creates two headers with one batch each: serial with batch B, and serial & "Z"
                ' with batch BZ. The second lies past the upper end of the range, so the test
                ' checks both the range and that batches stay with their own header.
                For Each suffix As String In {"", "Z"}
                    Scalar(connection, "Insert Into ComHeader (DocumentID, SerialNumber, RevisionNumber, DocumentType, ActiveRecord) Values ('D', @p0, 0, 'X', 'T')", serial & suffix)
                    ' HeaderId is not inserted, so it is read back by serial before the batch can
                    ' point at it.
                    Dim id As Object = Scalar(connection, "Select HeaderId From ComHeader Where SerialNumber = @p0", serial & suffix)
                    Scalar(connection, "Insert Into ComBatch (HeaderId, Batch, MaterialType, ElementWeight, IsotopeWeight) Values (@p0, @p1, '20', 1, 0)", id, "B" & suffix)
                Next

                Dim headers As ComHeader.Collection = Search(serial, serial, "N")

                Assert.Equal(1, headers.Count)
                Assert.Equal(serial, headers(0).SerialNumber)
                ' The stored 'T' comes back as True.
                Assert.True(headers(0).ActiveRecord)
                Assert.Equal(1, headers(0).ComBatchs.Count)
                Assert.Equal("B", headers(0).ComBatchs(0).Batch)
            Finally
                ' Batches are deleted first, while their headers are still there for the subquery
                ' to find; the Like pattern takes both serials.
                Scalar(connection, "Delete From ComBatch Where HeaderId In (Select HeaderId From ComHeader Where SerialNumber Like @p0)", serial & "%")
                Scalar(connection, "Delete From ComHeader Where SerialNumber Like @p0", serial & "%")
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The Add button on an empty screen: a search for no rows gives the tables, the new header gets
    ''' a new (negative) id, and a batch added under it carries that id.
    ''' </summary>
    <Fact>
    Public Sub AddDefault_AfterAnEmptySearch_GivesANewHeaderItsChildrenFollow()
        Dim headers As ComHeader.Collection = Search("", "", "Y")
        Assert.Equal(0, headers.Count)

        headers.AddDefault()

        With headers(0)
            ' A header added in memory gets a negative id, and a batch added under it takes that
            ' same id.
            Assert.True(.HeaderId < 0)
            Assert.Equal("", .SerialNumber)
            .ComBatchs.AddDefault()
            Assert.Equal(1, .ComBatchs.Count)
            Assert.Equal(.HeaderId, .ComBatchs(0).HeaderId)
        End With
        Assert.True(headers.Dirty)
    End Sub

    <Fact>
    Public Sub ActivityDate_SetsTheActivityPeriodToYearAndMonth()
        Dim headers As ComHeader.Collection = Search("", "", "Y")
        headers.AddDefault()

        headers(0).ActivityDate = New Date(2024, 7, 15)

        ' The period is the year times 100 plus the month, so 2024 and 7 give 202407.
        Assert.Equal(202407, headers(0).ActivityPeriod)
    End Sub

    <Fact>
    Public Sub ActivityDate_ClearedLeavesTheActivityPeriodEmpty()
        Dim headers As ComHeader.Collection = Search("", "", "Y")
        headers.AddDefault()
        headers(0).ActivityDate = New Date(2024, 7, 15)

        headers(0).ActivityDate = Utility.EMPTYDATE

        ' The empty date clears the period to 0.
        Assert.Equal(0, headers(0).ActivityPeriod)
    End Sub

    <Fact>
    Public Sub Delete_TakesTheHeadersChildrenAlongAndUnDeleteBringsThemBack()
        Dim headers As ComHeader.Collection = Search("", "", "Y")
        headers.AddDefault()
        headers(0).ComBatchs.AddDefault()
        headers(0).ComMaterials.AddDefault()
        ' AcceptChanges makes the added rows Unchanged first. Deleting a row still in the Added
        ' state would remove it outright, leaving nothing to undelete.
        headers.Data.AcceptChanges()

        headers(0).Delete()
        Assert.True(headers(0).ComBatchs(0).IsDeleted)
        Assert.True(headers(0).ComMaterials(0).IsDeleted)

        headers(0).UnDelete()
        Assert.False(headers(0).ComBatchs(0).IsDeleted)
        Assert.False(headers(0).ComMaterials(0).IsDeleted)
    End Sub

    ''' <summary>
    ''' The save check of CommunicationsForm (CheckForDuplicates): the new and edited headers go to the
    ''' "work" temp table and Get_CommunicationDuplicates names those whose document (serial,
    ''' revision, type) another header already holds.
    ''' </summary>
    <Fact>
    Public Sub DuplicateCheck_NamesOnlyTheDocumentsAnotherHeaderHolds()
        Dim serial As String = "T" & Guid.NewGuid().ToString("N").Substring(0, 12).ToUpper
        Dim dataLogic As NS_DataLogic.NSDataLogic = NS_DataLogic.NSDataLogic.GetNSDataLogic()
        Using connection As New SqlConnection(dataLogic.GetConnectionString())
            connection.Open()
            Try
                ' The stored header holds revision 1 of the serial.
                Scalar(connection, "Insert Into ComHeader (DocumentID, SerialNumber, RevisionNumber, DocumentType, ActiveRecord) Values ('D', @p0, 1, 'X', 'T')", serial)
                Dim work As New DataTable("work")
                With work.Columns
                    .Add("HeaderId", GetType(Integer))
                    .Add("SerialNumber", GetType(String))
                    .Add("RevisionNumber", GetType(Integer))
                    .Add("DocumentType", GetType(String))
                End With
                ' Row -1 repeats the stored serial, revision and type, so it is a duplicate; row
                ' -2 is revision 2, which no header holds.
                work.Rows.Add(-1, serial, 1, "X")
                work.Rows.Add(-2, serial, 2, "X")

                ' The table goes to a temp table for the user under its own name, "work". The
                ' procedure then reads it, and the temp table is dropped afterwards.
                dataLogic.SaveDataTableToTemp(work, Utility.USERNAME, work.TableName)
                Dim found As DataTable = dataLogic.GetReport(New LSInterface.ReportRequest("Get_CommunicationDuplicates") With {.ProcedureName = "Get_CommunicationDuplicates"}).Tables(0)
                dataLogic.DropTemporaryTable(work.TableName)

                Assert.Equal(1, found.Rows.Count)
                Assert.Equal(serial, found.Rows(0)("SerialNumber"))
                ' Convert.ToInt32 accepts whatever integer type the procedure returns for the
                ' revision.
                Assert.Equal(1, Convert.ToInt32(found.Rows(0)("RevisionNumber")))
            Finally
                Scalar(connection, "Delete From ComHeader Where SerialNumber = @p0", serial)
            End Try
        End Using
    End Sub

End Class
