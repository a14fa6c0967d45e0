Imports System.Data.SqlClient
Imports NS_Interface

''' <summary>
''' Rules of the NS business tier run through NSBusinessLogic as the presentation creates it
''' (NS_Presentation.Base loads NS_BusinessLogic.dll), over the data path and the SQL Server
''' stand-in (stubs/start.sh). The connection comes from MELBERIA.UDL beside the tests.
''' </summary>
Public Class BusinessRulesTests

    Private Const RIS1 As String = "ZZT1"
    Private Const RIS2 As String = "ZZT2"
    Private Const RIS3 As String = "ZZT3"       ' a UK site: short name RUK...
    Private Const RIS4 As String = "ZZT4"       ' category I
    Private Const RIS5 As String = "ZZT5"       ' category F (foreign)
    Private Const RIS6 As String = "ZZT6"       ' IAEA selected, with no facility attachment
    Private Shared mvarDataReady As Boolean

    Public Sub New()
        If Not mvarDataReady Then
            AddTestData()
            mvarDataReady = True
        End If
    End Sub

    Private Shared ReadOnly Property ConnectionString() As String
        Get
            Return NS_DataLogic.NSDataLogic.GetNSDataLogic().GetConnectionString()
        End Get
    End Property

    Private Shared ReadOnly Property BusinessLogic() As INSBusinessLogic
        Get
            Return New NS_Presentation.Base().MyBusinessService
        End Get
    End Property

    ''' <summary>
    ''' The RIS rows the tests rely on (written afresh once per run): RIS, short name, category.
    ''' Also RIS6's IAEA history (selected from 2019, not attached), material type 10, comp code
    ''' 123 and comp code X of material type 10 with transaction applicability A.
    ''' </summary>
    Private Shared Sub AddTestData()
        Using connection As New SqlConnection(ConnectionString)
            connection.Open()
            For Each ris As String() In {({RIS1, RIS1, "D"}), ({RIS2, RIS2, "D"}), ({RIS3, "RUKT", "D"}), ({RIS4, RIS4, "I"}), ({RIS5, RIS5, "F"}), ({RIS6, RIS6, "D"})}
                Using delete As New SqlCommand("DELETE FROM RIS WHERE RIS = @r", connection)
                    delete.Parameters.AddWithValue("@r", ris(0))
                    delete.ExecuteNonQuery()
                End Using
                Using insert As New SqlCommand("INSERT INTO RIS (RIS, Name, ShortName, Category, RISType, StatusTransaction) VALUES (@r, @n, @s, @c, 'F', 'A')", connection)
                    insert.Parameters.AddWithValue("@r", ris(0))
                    insert.Parameters.AddWithValue("@n", "TEST " & ris(0))
                    insert.Parameters.AddWithValue("@s", ris(1))
                    insert.Parameters.AddWithValue("@c", ris(2))
                    insert.ExecuteNonQuery()
                End Using
            Next
            For Each statement As String In {"DELETE FROM IAEAHistory WHERE RIS = 'ZZT6'", "DELETE FROM MaterialType WHERE MaterialType = '10'",
                                             "DELETE FROM CompCode WHERE CompCode = '123'", "DELETE FROM CompCodeMaterial WHERE CompCode = 'X'",
                                             "INSERT INTO IAEAHistory (RIS, Selected, FacilityAttachment, StartDate, SelectionBeginDate, SelectionEndDate) VALUES ('ZZT6', 'T', 'F', '2019-01-01', '2019-01-01', '2099-12-31')",
                                             "INSERT INTO MaterialType (MaterialType, Name, GenericMaterialType) VALUES ('10', 'TEST 10', '10')",
                                             "INSERT INTO CompCode (CompCode, Description) VALUES ('123', 'TEST 123')",
                                             "INSERT INTO CompCodeMaterial (CompCode, MaterialType, TransactionApplicability) VALUES ('X', '10', 'A')"}
                Using command As New SqlCommand(statement, connection)
                    command.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Empty copies of the tables, keyed with TableIndex as the business tier's Find methods hand
    ''' them on.
    ''' </summary>
    Private Shared Function EmptyTables(ByVal ParamArray names() As String) As DataSet
        Dim data As New DataSet
        Using connection As New SqlConnection(ConnectionString)
            For Each name As String In names
                Using adapter As New SqlDataAdapter("SELECT * FROM " & name & " WHERE 1 = 0", connection)
                    Dim table As New DataTable(name)
                    adapter.Fill(table)
                    table.Columns.Add("TableIndex", GetType(Integer))
                    data.Tables.Add(table)
                End Using
            Next
        End Using
        Return data
    End Function

    ''' <summary>
    ''' Empty copies of the tables a transaction validation reads and writes.
    ''' </summary>
    Private Shared Function TransactionTables() As DataSet
        Return EmptyTables("TransferSeries", "TransactionHeader", "TransactionMaterial", "TransactionElement", "TransactionIsotope",
                           "TransactionProcess", "TransactionProcessDetail", "TransactionObligationMaterial", "TransactionObligationElement",
                           "TransactionObligationIsotope", "TransactionConciseNotes")
    End Function

    ''' <summary>
    ''' TransactionTables with two original (action A) transfers: series 1 (version 11, process
    ''' 101) from shipper1 to receiver1 and series 2 (version 21, process 201) from shipper2 to
    ''' receiver2.
    ''' </summary>
    Private Shared Function TwoTransfers(ByVal shipper1 As String, ByVal receiver1 As String, ByVal shipper2 As String, ByVal receiver2 As String) As DataSet
        Dim data As DataSet = TransactionTables()
        With data
            .Tables("TransferSeries").Rows.Add(1, shipper1, receiver1, "T0000001", 2020)
            .Tables("TransferSeries").Rows.Add(2, shipper2, receiver2, "T0000002", 2020)
            AddHeader(.Tables("TransactionHeader"), 1, 11, " ")
            AddHeader(.Tables("TransactionHeader"), 2, 21, " ")
            AddProcess(.Tables("TransactionProcess"), 101, 11, "A")
            AddProcess(.Tables("TransactionProcess"), 201, 21, "A")
        End With
        Return data
    End Function

    ''' <summary>
    ''' TransactionTables with one original transfer (series 1, version 11, process 101 of the
    ''' shipper) whose line 1 has the comp code and an isotope of material type 10.
    ''' </summary>
    Private Shared Function OneLine(ByVal shipper As String, ByVal compCode As String) As DataSet
        Dim data As DataSet = TransactionTables()
        data.Tables("TransferSeries").Rows.Add(1, shipper, RIS2, "T0000001", 2020)
        AddHeader(data.Tables("TransactionHeader"), 1, 11, " ")
        AddProcess(data.Tables("TransactionProcess"), 101, 11, "A")
        data.Tables("TransactionProcess").Rows(0)("RIS") = shipper
        AddLine(data, 11, 1101, "", "")
        data.Tables("TransactionMaterial").Rows(0)("CompCode") = compCode
        data.Tables("TransactionIsotope").Rows(0)("MaterialType") = "10"
        Return data
    End Function

    <Fact>
    Public Sub Validate_RISPairs_RejectsAnUnknownRISAndPassesKnownOnes()
        Dim data As DataSet = EmptyTables("RISPairs")
        Dim pairs As DataTable = data.Tables("RISPairs")
        Dim good As DataRow = pairs.Rows.Add(RIS1, RIS2)
        Dim bad As DataRow = pairs.Rows.Add(RIS1, "ZZT9")

        Dim valid As Boolean = BusinessLogic.Validate(data)

        Assert.False(valid)
        Assert.False(good.HasErrors, good.RowError)
        Assert.True(bad.HasErrors)
        Assert.Contains("RIS2-value(ZZT9) was not found in the RIS Table.", bad.RowError)
        Assert.DoesNotContain("RIS1", bad.RowError)
    End Sub

    ''' <summary>
    ''' A new RIS row saved with its RIS still empty gets the RIS length error; the category and
    ''' IAEA rules, which read parts of the RIS, leave it alone.
    ''' </summary>
    <Fact>
    Public Sub Validate_RIS_EmptyRIS_LogsTheLengthError()
        Dim data As DataSet = EmptyTables("RIS")
        Dim row As DataRow = data.Tables("RIS").NewRow
        row("RIS") = ""
        row("Name") = "TEST NEW RIS"
        data.Tables("RIS").Rows.Add(row)

        Dim valid As Boolean = BusinessLogic.Validate(data)

        Assert.False(valid)
        Assert.Contains("RIS must be at least 1 and no more than 4 characters in length.", row.RowError)
    End Sub

    ''' <summary>
    ''' A headquarters division row with no start position gets the start position range error.
    ''' </summary>
    <Fact>
    Public Sub Validate_HeadQuartersDivision_NoStartPosition_LogsTheRangeError()
        Dim data As DataSet = EmptyTables("HeadQuartersDivision")
        Dim row As DataRow = data.Tables("HeadQuartersDivision").NewRow
        row("FiscalYear") = 2025
        row("Division") = "903"
        row("Name") = "TEST DIVISION"
        row("KeyLength") = 2
        row("KeyValue") = "ZC"
        row("SortOrder") = "3"
        data.Tables("HeadQuartersDivision").Rows.Add(row)

        Dim valid As Boolean = BusinessLogic.Validate(data)

        Assert.False(valid)
        Assert.Contains("Start Position-value is not between 1 and 10", row.RowError)
    End Sub

    ''' <summary>
    ''' The TR edits of a deletion (process code D): it must follow an earlier version of the same
    ''' series and action code, else error 255 is logged against its process.
    ''' </summary>
    <Fact>
    Public Sub ValidateTRED_DeletionWithoutAnEarlierVersion_Logs255()
        Dim data As DataSet = EmptyTables("TransferSeries", "TransactionHeader", "TransactionMaterial", "TransactionProcess", "TransactionProcessDetail")
        With data
            .Tables("TransferSeries").Rows.Add(1, RIS1, RIS2, "T0000001", 2020)
            .Tables("TransferSeries").Rows.Add(2, RIS1, RIS2, "T0000002", 2020)
            ' Series 1: only the deletion. Series 2: the original, then its deletion.
            AddHeader(.Tables("TransactionHeader"), 1, 11, "1")
            AddHeader(.Tables("TransactionHeader"), 2, 21, " ")
            AddHeader(.Tables("TransactionHeader"), 2, 22, "1")
            AddProcess(.Tables("TransactionProcess"), 101, 11, "D")
            AddProcess(.Tables("TransactionProcess"), 201, 21, "A")
            AddProcess(.Tables("TransactionProcess"), 202, 22, "D")
        End With

        BusinessLogic.ValidateTRED(data, "")

        Dim logged As DataRow() = data.Tables("TransactionProcessDetail").Select("ErrorID = 255")
        Assert.Single(logged)
        Assert.Equal(101, CInt(logged(0)("ProcessID")))
        Assert.Equal("W", data.Tables("TransactionHeader").Select("VersionID = 11")(0)("ErrorCode"))
        Assert.Empty(data.Tables("TransactionProcessDetail").Select("ProcessID = 202"))
    End Sub

    ''' <summary>
    ''' The transaction edit checks Validate runs for a TransferSeries table: a shipper RIS that is
    ''' not in the RIS table logs 263 against the header's process, and a known one does not.
    ''' </summary>
    <Fact>
    Public Sub Validate_Transaction_UnknownShipperRIS_Logs263()
        Dim data As DataSet = TwoTransfers("ZZT9", RIS2, RIS1, RIS2)

        BusinessLogic.Validate(data, 1, #1/20/2020#)

        Dim details As DataTable = data.Tables("TransactionProcessDetail")
        Assert.Single(details.Select("ErrorID = 263"))
        Assert.Single(details.Select("ErrorID = 263 And ProcessID = 101"))
    End Sub

    ''' <summary>
    ''' A transfer from a foreign (F) shipper validated under a day-first culture (en-GB): the
    ''' shipper's date test reads the same dates as under en-US and logs 278.
    ''' </summary>
    <Fact>
    Public Sub Validate_Transaction_ForeignShipperUnderDayFirstCulture_Logs278()
        Dim data As DataSet = TransactionTables()
        With data
            .Tables("TransferSeries").Rows.Add(1, RIS5, RIS2, "T0000001", 2020)
            AddHeader(.Tables("TransactionHeader"), 1, 11, " ")
            AddProcess(.Tables("TransactionProcess"), 101, 11, "A")
        End With

        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            BusinessLogic.Validate(data, 1, #1/20/2020#)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try

        Assert.Single(data.Tables("TransactionProcessDetail").Select("ErrorID = 278 And ProcessID = 101"))
    End Sub

    ''' <summary>
    ''' A material-balance period saved without an end date logs error 17 against the process of
    ''' its material.
    ''' </summary>
    <Fact>
    Public Sub Validate_MaterialBalance_NoEndDate_Logs17()
        Dim data As DataSet = EmptyTables("MaterialBalanceReportDate", "MaterialBalanceMaterial", "MaterialBalanceElement", "MaterialBalanceIsotope",
                                          "MaterialBalanceConciseNotes", "MaterialBalanceProcess", "MaterialBalanceProcessDetail")
        With data
            Dim period As DataRow = .Tables("MaterialBalanceReportDate").NewRow
            period("MaterialBalancePeriodID") = 1
            period("RIS") = RIS1
            period("GeneratedData") = " "
            period("StartDate") = #1/1/2020#
            .Tables("MaterialBalanceReportDate").Rows.Add(period)
            Dim material As DataRow = .Tables("MaterialBalanceMaterial").NewRow
            material("MaterialID") = 11
            material("MaterialBalancePeriodID") = 1
            material("TypeCode") = "3"
            material("MaterialBalanceCategory") = "01"
            material("SequenceNumber") = 1
            .Tables("MaterialBalanceMaterial").Rows.Add(material)
            Dim element As DataRow = .Tables("MaterialBalanceElement").NewRow
            element("MaterialID") = 11
            element("ElementID") = 21
            element("ElementWeight") = 10
            .Tables("MaterialBalanceElement").Rows.Add(element)
            Dim isotope As DataRow = .Tables("MaterialBalanceIsotope").NewRow
            isotope("ElementID") = 21
            isotope("IsotopeID") = 31
            isotope("MaterialType") = "10"
            isotope("GenericMaterialType") = "10"
            isotope("IsotopeWeight") = 1
            .Tables("MaterialBalanceIsotope").Rows.Add(isotope)
            Dim process As DataRow = .Tables("MaterialBalanceProcess").NewRow
            process("MaterialBalancePeriodID") = 1
            process("MaterialID") = 11
            process("ProcessID") = 101
            process("RIS") = RIS1
            process("RunNumber") = 1
            process("WorkDate") = #1/20/2020#
            process("SequenceNumber") = 1
            .Tables("MaterialBalanceProcess").Rows.Add(process)
        End With

        BusinessLogic.Validate(data, 1, #1/20/2020#)

        Assert.Single(data.Tables("MaterialBalanceProcessDetail").Select("ErrorID = 17 And ProcessID = 101"))
    End Sub

    ''' <summary>
    ''' Special IAEA code check 414 (NR must be used when a category is I or R) on transfers of a
    ''' RUK site without a special code: not logged when both categories are ordinary, logged when
    ''' the receiver's category is I.
    ''' </summary>
    <Fact>
    Public Sub Validate_Transaction_RUKTransferWithoutNRCode_Logs414OnlyForAnIRCategory()
        Dim data As DataSet = TwoTransfers(RIS3, RIS2, RIS3, RIS4)

        BusinessLogic.Validate(data, 1, #1/20/2020#)

        Dim details As DataTable = data.Tables("TransactionProcessDetail")
        Assert.Empty(details.Select("ErrorID = 414 And ProcessID = 101"))
        Assert.Single(details.Select("ErrorID = 414 And ProcessID = 201"))
    End Sub

    ''' <summary>
    ''' For-account check 345 (period before 200310, TI code B, owner code S): logged when the
    ''' for account is blank, not when it names a known F-category RIS and the to account is blank.
    ''' </summary>
    <Fact>
    Public Sub Validate_Transaction_TICodeBOwnerSBefore200310_Logs345OnlyForABlankForAccount()
        Dim data As DataSet = TwoTransfers(RIS1, RIS2, RIS1, RIS2)
        For Each header As DataRow In data.Tables("TransactionHeader").Rows
            header("ProcessPeriod") = 200301
            header("TICode") = "B"
        Next
        data.Tables("TransactionHeader").Rows(0)("ForAccount") = RIS5
        data.Tables("TransactionHeader").Rows(0)("ToAccount") = ""
        data.Tables("TransactionHeader").Rows(1)("ForAccount") = ""
        data.Tables("TransactionHeader").Rows(1)("ToAccount") = RIS5
        AddLine(data, 11, 1101, "", "")
        AddLine(data, 21, 2101, "", "")
        For Each line As DataRow In data.Tables("TransactionMaterial").Rows
            line("OwnerCode") = "S"
        Next

        BusinessLogic.Validate(data, 1, #1/20/2020#)

        Dim details As DataTable = data.Tables("TransactionProcessDetail")
        Assert.Empty(details.Select("ErrorID = 345 And ProcessID = 101"))
        Assert.NotEmpty(details.Select("ErrorID = 345 And ProcessID = 201"))
    End Sub

    ''' <summary>
    ''' The back reference of a correction (action M, correction 2) to correction 1 whose
    ''' back-reference line number is blank: no line matches, so 483 is logged against its process.
    ''' </summary>
    <Fact>
    Public Sub ValidateBackReference_BlankBackReferenceLineNumber_Logs483()
        Dim data As DataSet = TransactionTables()
        With data
            .Tables("TransferSeries").Rows.Add(1, RIS1, RIS2, "T0000001", 2020)
            AddHeader(.Tables("TransactionHeader"), 1, 11, "1")
            AddHeader(.Tables("TransactionHeader"), 1, 12, "2")
            For Each header As DataRow In .Tables("TransactionHeader").Rows
                header("ActionCode") = "M"
                header("GeneratedData") = ""
            Next
            AddProcess(.Tables("TransactionProcess"), 111, 11, "A")
            AddProcess(.Tables("TransactionProcess"), 121, 12, "A")
        End With
        AddLine(data, 11, 1101, "", "")
        AddLine(data, 12, 1201, "1", "")

        BusinessLogic.ValidateBackReference(data)

        Assert.Single(data.Tables("TransactionProcessDetail").Select("ErrorID = 483 And ProcessID = 121 And LineNumber = 1"))
    End Sub

    ''' <summary>
    ''' The compatibility edits of a shipper's A and the receiver's B whose line 1 has no element
    ''' rows: the line checks pass over the missing elements and the run goes on.
    ''' </summary>
    <Fact>
    Public Sub ValidateCompatability_PairedLineWithoutElements_CompletesTheRun()
        Dim data As DataSet = TransactionTables()
        With data
            .Tables("TransferSeries").Rows.Add(1, RIS1, RIS2, "T0000001", 2020)
            AddHeader(.Tables("TransactionHeader"), 1, 11, " ")
            AddHeader(.Tables("TransactionHeader"), 1, 12, " ")
            .Tables("TransactionHeader").Rows(1)("ActionCode") = "B"
            For Each header As DataRow In .Tables("TransactionHeader").Rows
                header("NumberofLines") = 1
            Next
            AddProcess(.Tables("TransactionProcess"), 111, 11, "A")
            AddProcess(.Tables("TransactionProcess"), 121, 12, "A")
        End With
        AddLine(data, 11, 1101, "", "")
        AddLine(data, 12, 1201, "", "")
        data.Tables("TransactionIsotope").Rows(1).Delete()
        data.Tables("TransactionElement").Rows(1).Delete()
        data.AcceptChanges()

        BusinessLogic.ValidateCompatability(data, 202001, 1, #1/20/2020#, False)

        Assert.Equal("B", data.Tables("TransactionHeader").Select("VersionID = 11")(0)("PairCode").ToString.Trim)
    End Sub

    ''' <summary>
    ''' Comp code X (one letter) on a material type 10 line, applicability A: the comp code checks
    ''' pass over the short code, and the line's later checks log 666 (a lettered code that is not
    ''' in the comp code table).
    ''' </summary>
    <Fact>
    Public Sub Validate_Transaction_OneLetterCompCodeOfApplicabilityA_Logs666()
        Dim data As DataSet = OneLine(RIS1, "X")

        BusinessLogic.Validate(data, 1, #1/20/2020#)

        Assert.Single(data.Tables("TransactionProcessDetail").Select("ErrorID = 666 And ProcessID = 101"))
    End Sub

    ''' <summary>
    ''' A measurement method on the line of an IAEA-selected shipper that has no facility
    ''' attachment for the material type logs 170.
    ''' </summary>
    <Fact>
    Public Sub Validate_Transaction_MeasurementMethodOfAnUnattachedMaterialType_Logs170()
        Dim data As DataSet = OneLine(RIS6, "123")
        data.Tables("TransactionMaterial").Rows(0)("MeasurementMethod") = "M1"

        BusinessLogic.Validate(data, 1, #1/20/2020#)

        Assert.Single(data.Tables("TransactionProcessDetail").Select("ErrorID = 170 And ProcessID = 101"))
    End Sub

    ''' <summary>
    ''' The edit checks of an inventory line (element and isotope on the material row, as the
    ''' edit-check run loads it) of an IAEA-selected unit with no facility attachment for the
    ''' material type on the inventory date: error 10 (disposition not authorized for the date).
    ''' </summary>
    <Fact>
    Public Sub Validate_Inventory_UnitSelectedWithoutAttachmentOnTheDate_Logs10()
        Dim data As DataSet = EmptyTables("InventoryReportDate", "InventoryMaterial", "InventoryConciseNotes", "InventoryProcess", "InventoryProcessDetail")
        Dim line As DataTable = data.Tables("InventoryMaterial")
        For Each column As String In {"ElementID", "ElementWeight", "IsotopeID", "IsotopeType", "MaterialType", "GenericMaterialType", "IsotopeWeight", "IsotopeWeightPercent", "IsotopeLOE"}
            line.Columns.Add(column)
        Next
        data.Tables("InventoryReportDate").Rows.Add(1, RIS6, " ", #6/30/2020#)
        Dim material As DataRow = line.NewRow
        material("MaterialID") = 11
        material("InventoryPeriodID") = 1
        material("SequenceNumber") = 1
        material("OwnerCode") = "G"
        material("CompCode") = "123"
        material("ElementID") = 21
        material("ElementWeight") = 10
        material("MaterialType") = "10"
        material("IsotopeWeight") = 1
        line.Rows.Add(material)
        Dim process As DataRow = data.Tables("InventoryProcess").NewRow
        process("InventoryPeriodID") = 1
        process("MaterialID") = 11
        process("ProcessID") = 101
        process("RIS") = RIS6
        process("SequenceNumber") = 1
        data.Tables("InventoryProcess").Rows.Add(process)

        BusinessLogic.Validate(data, 1, #7/20/2020#)

        Assert.Single(data.Tables("InventoryProcessDetail").Select("ErrorID = 10 And ProcessID = 101"))
    End Sub

    Private Shared Sub AddHeader(ByVal headers As DataTable, ByVal seriesID As Integer, ByVal versionID As Integer, ByVal correctionNumber As String)
        Dim row As DataRow = headers.NewRow
        row("SeriesID") = seriesID
        row("VersionID") = versionID
        row("CorrectionNumber") = correctionNumber
        row("ActionCode") = "A"
        row("ActivityDate") = #1/15/2020#
        row("ProcessPeriod") = 202001
        row("ErrorCode") = " "
        row("Historical") = "F"
        row("GeneratedData") = " "
        row("GeneratedDetailLines") = " "
        row("ProcessPeriodClosed") = 0
        row("TransactionClosed") = 0
        row("NumberofLines") = 0
        headers.Rows.Add(row)
    End Sub

    Private Shared Sub AddProcess(ByVal processes As DataTable, ByVal processID As Integer, ByVal versionID As Integer, ByVal processCode As String)
        Dim row As DataRow = processes.NewRow
        row("ProcessID") = processID
        row("VersionID") = versionID
        row("ProcessCode") = processCode
        row("RIS") = RIS1
        row("RunNumber") = 1
        row("WorkDate") = #1/20/2020#
        processes.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Material line 1 of a version, with one element and one isotope.
    ''' </summary>
    Private Shared Sub AddLine(ByVal data As DataSet, ByVal versionID As Integer, ByVal materialID As Integer, ByVal backReferenceChangeDigit As String, ByVal backReferenceLineNumber As String)
        Dim line As DataRow = data.Tables("TransactionMaterial").NewRow
        line("VersionID") = versionID
        line("MaterialID") = materialID
        line("LineNumber") = 1
        line("BackReferenceChangeDigit") = backReferenceChangeDigit
        line("BackReferenceLineNumber") = backReferenceLineNumber
        data.Tables("TransactionMaterial").Rows.Add(line)
        data.Tables("TransactionElement").Rows.Add(materialID, materialID, 10)
        Dim isotope As DataRow = data.Tables("TransactionIsotope").NewRow
        isotope("ElementID") = materialID
        isotope("IsotopeID") = materialID
        isotope("IsotopeWeight") = 1
        data.Tables("TransactionIsotope").Rows.Add(isotope)
    End Sub

End Class
