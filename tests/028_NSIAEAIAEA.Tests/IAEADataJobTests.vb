Imports System.Data.SqlClient
Imports System.Xml
Imports LSInterface
Imports NS_IAEA.IAEA

''' <summary>
''' The 2015 IAEA data jobs through the data tier as their screens call it (SQL Server stand-in,
''' stubs/start.sh): data generation (IAEAProcessForm), the 207 view (IAEA207DataForm), exclusion
''' (IAEA2015ExclusionForm), delete (DeleteIAEA2015DataForm) and XML export (IAEAXMLExportForm).
''' Sample transactions ZZ028nnn of facility ZZV280 dated May 1991 belong to these tests only.
''' </summary>
<Collection("IAEAData")>
Public Class IAEADataJobTests
    Implements IDisposable

    ''' <summary>
    ''' ZZV280 is the facility under test, and ZZV281 is always the receiver. CleanUp removes RIS
    ''' and report-number rows for both.
    ''' </summary>
    Private Const Ris As String = "ZZV280"
    Private ReadOnly Data As NS_DataLogic.NSDataLogic = NS_DataLogic.NSDataLogic.GetNSDataLogic()
    ''' <summary>
    ''' Both sample activity dates, 10 and 20 May 1991, fall inside this period. FirstDay also
    ''' identifies the 'ALL' report-number row that CleanUp deletes.
    ''' </summary>
    Private ReadOnly FirstDay As Date = #5/1/1991#, LastDay As Date = #5/31/1991#

    ''' <summary>
    ''' The constructor runs before each test because xUnit makes a new instance per test. It seeds
    ''' two shipments and an IAEAAttachedSelected row for ZZV280 starting on FirstDay.
    ''' </summary>
    Public Sub New()
        ' Leftovers of an aborted earlier run are cleared first. Otherwise they would add batches
        ' to the exact arrays asserted below.
        CleanUp()
        Ship("ZZ028001", "B-1")
        Ship("ZZ028002", "B-2")
        Exec("Insert Into IAEAAttachedSelected (RIS, StartDate) Values (@p0, @p1)", Ris, FirstDay)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CleanUp()
    End Sub

    Private Function Exec(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Using connection As New SqlConnection(Data.GetConnectionString())
            connection.Open()
            Dim command As New SqlCommand(sql, connection)
            For i As Integer = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Rows are deleted children first: generated data and exclusions, then isotope, element,
    ''' material, process, header and finally series. Each child is found through joins back to
    ''' TransferSeries by the ZZ028 prefix, so deleting the series earlier would leave later
    ''' subqueries matching nothing.
    ''' </summary>
    Private Sub CleanUp()
        Exec("Delete From IAEA207Data Where TransferNumber Like 'ZZ028%'")
        Exec("Delete From IAEA288Data Where TransferNumber Like 'ZZ028%'")
        Exec("Delete From IAEA2015Exclusion Where TransferNumber Like 'ZZ028%'")
        Exec("Delete From IAEAAttachedSelected Where RIS = @p0", Ris)
        Exec("Delete From RIS Where RIS In ('ZZV280', 'ZZV281')")
        ' This removes report numbers of both facilities, plus the 'ALL' row that an "All"
        ' generation records for this period, identified by BeginDate = FirstDay.
        Exec("Delete From IAEA2015ReportNumber Where RIS In (@p0, 'ZZV281') Or (RIS = 'ALL' And BeginDate = @p1)", Ris, FirstDay)
        Exec("Delete From TransactionIsotope Where ElementID In (Select e.ElementID From TransactionElement e Join TransactionMaterial m On m.MaterialID = e.MaterialID Join TransactionHeader h On h.VersionID = m.VersionID Join TransferSeries s On s.SeriesID = h.SeriesID Where s.TransferNumber Like 'ZZ028%')")
        Exec("Delete From TransactionElement Where MaterialID In (Select m.MaterialID From TransactionMaterial m Join TransactionHeader h On h.VersionID = m.VersionID Join TransferSeries s On s.SeriesID = h.SeriesID Where s.TransferNumber Like 'ZZ028%')")
        Exec("Delete From TransactionMaterial Where VersionID In (Select h.VersionID From TransactionHeader h Join TransferSeries s On s.SeriesID = h.SeriesID Where s.TransferNumber Like 'ZZ028%')")
        Exec("Delete From TransactionProcess Where VersionID In (Select h.VersionID From TransactionHeader h Join TransferSeries s On s.SeriesID = h.SeriesID Where s.TransferNumber Like 'ZZ028%')")
        Exec("Delete From TransactionHeader Where SeriesID In (Select SeriesID From TransferSeries Where TransferNumber Like 'ZZ028%')")
        Exec("Delete From TransferSeries Where TransferNumber Like 'ZZ028%'")
    End Sub

    ''' <summary>
    ''' Ship builds one transfer: a series from ZZV280 to ZZV281 and one header version with action
    ''' code A, dated 10 May 1991, in process period 199105. It adds a process row for the shipper
    ''' and one material line carrying the batch. No element or isotope is created; Weigh adds
    ''' those.
    ''' </summary>
    Private Sub Ship(ByVal transfer As String, ByVal batch As String)
        Exec("Insert Into TransferSeries (ShipperRIS, ReceiverRIS, TransferNumber) Values (@p0, 'ZZV281', @p1)", Ris, transfer)
        ' INSERT…SELECT keyed on the transfer number picks up the SeriesID just created. @p0 is
        ' the transfer and @p1 the date, following the order of the values passed.
        Exec("Insert Into TransactionHeader (SeriesID, ActionCode, ActivityDate, ProcessPeriod) Select SeriesID, 'A', @p1, 199105 From TransferSeries Where TransferNumber = @p0", transfer, #5/10/1991#)
        ' Transaction Processing records the shipper (action code A) on the run's process row.
        Exec("Insert Into TransactionProcess (VersionID, RIS) Select h.VersionID, @p1 From TransactionHeader h Join TransferSeries s On s.SeriesID = h.SeriesID Where s.TransferNumber = @p0", transfer, Ris)
        ' The material line is number 1 of the header. Its BatchNumber is the value that Batches
        ' later reads back from the generated tables.
        Exec("Insert Into TransactionMaterial (VersionID, LineNumber, BatchNumber) Select h.VersionID, 1, @p1 From TransactionHeader h Join TransferSeries s On s.SeriesID = h.SeriesID Where s.TransferNumber = @p0", transfer, batch)
    End Sub

    ''' <summary>The transfer's line: its element weight, an isotope of that (generic) material type.</summary>
    Private Sub Weigh(ByVal transfer As String, ByVal materialType As String, ByVal weight As Double)
        ' The element and the isotope are both found through the transfer's material line. The
        ' isotope's MaterialType and GenericMaterialType both receive @p1, and its IsotopeWeight
        ' is fixed at 1.
        Exec("Insert Into TransactionElement (MaterialID, ElementWeight) Select m.MaterialID, @p1 From TransactionMaterial m Join TransactionHeader h On h.VersionID = m.VersionID Join TransferSeries s On s.SeriesID = h.SeriesID Where s.TransferNumber = @p0", transfer, weight)
        Exec("Insert Into TransactionIsotope (ElementID, MaterialType, GenericMaterialType, IsotopeWeight) Select e.ElementID, @p1, @p1, 1 From TransactionElement e Join TransactionMaterial m On m.MaterialID = e.MaterialID Join TransactionHeader h On h.VersionID = m.VersionID Join TransferSeries s On s.SeriesID = h.SeriesID Where s.TransferNumber = @p0", transfer, materialType)
    End Sub

    ''' <summary>IAEAProcessForm.Generate207Data / Generate288Data.</summary>
    Private Function Generate(ByVal iaeaRis As String, ByVal reportType As String) As DataSet
        ' The parameters mirror the screen's call: report number 0, period FirstDay to LastDay,
        ' generated on LastDay. The first test shows that "ICR-207" fills IAEA207Data and
        ' "ICR-288" fills IAEA288Data.
        Dim request As New ReportRequest("Com_IAEA_DataGen")
        With request
            .ProcedureName = "Com_IAEA_DataGen"
            .Parameters.Add("IAEARIS", iaeaRis, ParameterDirection.Input)
            .Parameters.Add("IAEAReportNumber", 0, ParameterDirection.Input)
            .Parameters.Add("StartDate", FirstDay, ParameterDirection.Input)
            .Parameters.Add("EndDate", LastDay, ParameterDirection.Input)
            .Parameters.Add("GeneratedDate", LastDay, ParameterDirection.Input)
            .Parameters.Add("ReportType", reportType, ParameterDirection.Input)
        End With
        Return Data.GetReport(request)
    End Function

    ''' <summary>
    ''' Batches returns the batches of the ZZ028 rows in the given table, sorted by Batch, so
    ''' assertions can compare fixed arrays regardless of insert order. The table name is
    ''' concatenated into the SQL text.
    ''' </summary>
    Private Function Batches(ByVal table As String) As String()
        Dim list As New List(Of String)
        Using connection As New SqlConnection(Data.GetConnectionString())
            connection.Open()
            Dim reader As SqlDataReader = New SqlCommand("Select Batch From " & table & " Where TransferNumber Like 'ZZ028%' Order By Batch", connection).ExecuteReader()
            While reader.Read()
                list.Add(reader.GetString(0))
            End While
        End Using
        Return list.ToArray()
    End Function

    ''' <summary>The screen's save; the name keeps SaveDataSet's "Saved Successfully" box away (it
    ''' is not shown under a ProcessForm).</summary>
    Private Sub SaveAsAProcessFormDoes(ByVal grid As DataSet)
        ' The data set is passed through unchanged; any rows marked Added or Modified are what the
        ' save acts on.
        Data.SaveDataSet(grid)
    End Sub

    <Fact>
    Public Sub DataGeneration207And288_TakesThePeriodsTransactionsOnceAndTheViewShowsThem()
        ' An empty RIS must add nothing, since later assertions expect exactly two batches in each
        ' table.
        Generate("", "ICR-288")    ' no facility chosen: nothing to take
        ' "All" with ICR-207 fills only the 207 table. The 288 table is filled by the ZZV280 runs
        ' below.
        Generate("All", "ICR-207")
        Generate(Ris, "ICR-288")
        ' The repeated run must neither duplicate lines nor record a second report-number row. The
        ' count of 1 below checks the latter.
        Generate(Ris, "ICR-288")   ' a second run finds nothing new
        Assert.Equal({"B-1", "B-2"}, Batches("IAEA207Data"))
        Assert.Equal({"B-1", "B-2"}, Batches("IAEA288Data"))
        Assert.Equal(1, CInt(Exec("Select Count(*) From IAEA2015ReportNumber Where RIS = @p0 And ReportGroup = 'ICR-288'", Ris)))

        ' IAEA2015VIEW207: IAEA207DataForm's Find.
        Dim reportNumber As Integer = CInt(Exec("Select Max(IAEAReportNumber) From IAEA207Data Where TransferNumber = 'ZZ028001'"))
        ' The view is searched by shipper ZZV280, receiver ZZV281 and the period. The
        ' report-number range is bounded at both ends by the number just read.
        Dim view As New IAEA207Data.Collection
        ' Every collection in these tests gets an errors collection before FindData is called.
        view.Errors = New TelmeNo.Errors.Collection
        view.FindData("IAEA207Data", Ris, "ZZV281", FirstDay, LastDay, "", 0, 0, 0, 0, reportNumber, reportNumber, 0, 0, "")
        view.Refresh()
        ' Both sample transfers fall in the one generated report, so the view holds both lines.
        Assert.Equal(2, view.Count)
    End Sub

    <Fact>
    Public Sub Generated207Report_ExportsEveryFacilitysLinesWithTheirQuantitiesInActivityDateOrder()
        ' ZZ028001 moves to 20 May, after ZZ028002 on 10 May. Activity-date order then puts B-2
        ' before B-1 in the entries asserted below.
        Exec("Update TransactionHeader Set ActivityDate = @p0 Where SeriesID In (Select SeriesID From TransferSeries Where TransferNumber = 'ZZ028001')", #5/20/1991#)
        ' Each RIS gets an MBA and the country ZQ. The assertions expect these in each Entry's CC,
        ' FAC and MBA and in FromMBA and ToMBA.
        Exec("Insert Into RIS (RIS, IAEAMBA, IAEACountry) Values ('ZZV280', 'MB80', 'ZQ'), ('ZZV281', 'MB81', 'ZQ')")
        ' ZZ028001 gets element weight 1000 and an isotope of type 21 (generic 20) weighing 40.
        ' The test expects E and U of 1000 and U235 of 40 on the B-1 entry.
        Exec("Insert Into TransactionElement (MaterialID, ElementWeight) Select m.MaterialID, 1000 From TransactionMaterial m Join TransactionHeader h On h.VersionID = m.VersionID Join TransferSeries s On s.SeriesID = h.SeriesID Where s.TransferNumber = 'ZZ028001'")
        Exec("Insert Into TransactionIsotope (ElementID, MaterialType, GenericMaterialType, IsotopeWeight) Select e.ElementID, '21', '20', 40 From TransactionElement e Join TransactionMaterial m On m.MaterialID = e.MaterialID Join TransactionHeader h On h.VersionID = m.VersionID Join TransferSeries s On s.SeriesID = h.SeriesID Where s.TransferNumber = 'ZZ028001'")
        ' ZZ028002 filed by the receiver as well: its line goes under ZZV281.
        Exec("Insert Into TransactionProcess (VersionID, RIS) Select h.VersionID, 'ZZV281' From TransactionHeader h Join TransferSeries s On s.SeriesID = h.SeriesID Where s.TransferNumber = 'ZZ028002'")
        ' The later process row now names ZZV281, so the B-2 entry is expected under FAC ZZV281
        ' with MBA MB81.
        Generate("All", "ICR-207")

        ' IAEAXMLExportForm: the report as recorded (RIS ALL), its lines, written as XML.
        Dim report As Integer = CInt(Exec("Select ReportNumber From IAEA2015ReportNumber Where RIS = 'ALL' And BeginDate = @p0", FirstDay))
        ' Shipper, receiver and dates are left empty. The report number and the final 'ALL'
        ' argument select the lines of the report the generation recorded.
        Dim lines As New IAEA207Data.Collection
        lines.Errors = New TelmeNo.Errors.Collection
        lines.FindData("IAEA207Data", "", "", Nothing, Nothing, "", 0, 0, 0, 0, report, report, 0, 0, "ALL")
        lines.Refresh()
        ' The file is named by report number, and the Finally block deletes it even when an
        ' assertion fails.
        Dim file As String = Path.Combine(Path.GetTempPath(), "IAEADataJobTests" & report & ".xml")
        Try
            Assert.True(New NS_IAEA.Export(Nothing).Export207ToXML(file, lines, "U"))
            Dim doc As New XmlDocument
            doc.Load(file)
            Assert.Null(doc.SelectSingleNode("/InventoryChangeReport/FAC"))    ' two facilities: each Entry names its own
            Dim entries As XmlNodeList = doc.SelectNodes("/InventoryChangeReport/Entry")
            ' Each entry is flattened to "Batch CC FAC MBA". B-2 (10 May, ZZV281) must precede B-1
            ' (20 May, ZZV280).
            Assert.Equal({"B-2 ZQ ZZV281 MB81", "B-1 ZQ ZZV280 MB80"}, entries.Cast(Of XmlNode).Select(Function(n) String.Join(" ", {"Batch", "CC", "FAC", "MBA"}.Select(Function(f) n.SelectSingleNode(f).InnerText))).ToArray())
            ' entries(1) is B-1. EN is 2, its place in the report; E and U are 1000 from the
            ' element weight; U235 is 40 from the isotope; and it runs from MB80 to MB81.
            Assert.Equal({"2", "1000", "1000", "40", "MB80", "MB81"}, {"EN", "E", "U", "U235", "FromMBA", "ToMBA"}.Select(Function(f) entries(1).SelectSingleNode(f).InnerText).ToArray())
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub Generated207Data_FilesEachLineUnderTheFacilityItsLatestProcessRowIsReportedFor()
        ' ZZ028002 run again as the receiver's report (action code R): its latest process row.
        Exec("Insert Into TransactionProcess (VersionID, RIS) Select h.VersionID, 'ZZV281' From TransactionHeader h Join TransferSeries s On s.SeriesID = h.SeriesID Where s.TransferNumber = 'ZZ028002'")
        ' Only the 207 data is regenerated. ZZ028002's newer process row now names ZZV281, while
        ' ZZ028001 keeps ZZV280's.
        Generate("All", "ICR-207")

        ' IAEA2015VIEW207: IAEA207DataForm's Find by reporting RIS.
        Dim view As New IAEA207Data.Collection
        view.Errors = New TelmeNo.Errors.Collection
        ' The search uses the reporting RIS in the last argument, the period and no shipper,
        ' receiver or report numbers. Only B-2 is expected under ZZV281.
        view.FindData("IAEA207Data", "", "", FirstDay, LastDay, "", 0, 0, 0, 0, 0, 0, 0, 0, "ZZV281")
        view.Refresh()
        Assert.Equal({"B-2"}, Enumerable.Range(0, view.Count).Select(Function(i) view.Item(i).Batch).ToArray())
        ' ZZ028001 has only its shipper's process row, so its line must stay under ZZV280.
        Assert.Equal(Ris, CStr(Exec("Select RIS From IAEA207Data Where TransferNumber = 'ZZ028001'")))
    End Sub

    <Fact>
    Public Sub Generated288Data_HoldsEachFilingOnceUnderTheFacilityItsLatestProcessRowIsReportedFor()
        ' ZZ028001 filed again by the receiver (action code R): a second version of the series.
        Exec("Insert Into TransactionHeader (SeriesID, ActionCode, ActivityDate, ProcessPeriod) Select SeriesID, 'R', @p0, 199105 From TransferSeries Where TransferNumber = 'ZZ028001'", #5/10/1991#)
        ' The highest VersionID of ZZ028001's series is taken as the version just inserted.
        Dim version As Object = Exec("Select Max(h.VersionID) From TransactionHeader h Join TransferSeries s On s.SeriesID = h.SeriesID Where s.TransferNumber = 'ZZ028001'")
        ' The new version gets its own process row naming ZZV281 and its own material line, B-1R.
        Exec("Insert Into TransactionProcess (VersionID, RIS) Values (@p0, 'ZZV281')", version)
        Exec("Insert Into TransactionMaterial (VersionID, LineNumber, BatchNumber) Values (@p0, 1, 'B-1R')", version)
        ' There is one run per facility. The expected string shows that ZZV280 keeps B-1 and B-2
        ' of the original versions, and ZZV281 holds only B-1R, each exactly once.
        Generate(Ris, "ICR-288")
        Generate("ZZV281", "ICR-288")
        ' The "RIS Batch" pairs are joined in RIS-then-batch order, so the whole slice is checked
        ' with one string comparison.
        Assert.Equal("ZZV280 B-1, ZZV280 B-2, ZZV281 B-1R", CStr(Exec("Select Group_Concat(Concat(RIS, ' ', Batch) Order By RIS, Batch Separator ', ') From IAEA288Data Where TransferNumber Like 'ZZ028%'")))
    End Sub

    <Fact>
    Public Sub XMLExportList_OffersTheGeneratedReportsOnly()
        ' This generation records ZZV280's report 1, the only number the list below may offer.
        Generate(Ris, "ICR-288")
        ' The IAEA 288 Report screen records its report too; its lines are in IAEA288DataNew.
        Exec("Insert Into IAEA2015ReportNumber (RIS, ReportGroup, ReportNumber, ReportName, DateGenerated) Values (@p0, 'ICR-288', 2, 'ICR-288', @p1)", Ris, LastDay)

        ' IAEAXMLExportForm.LoadIAEAReportGrid
        Dim reports As New ReportNumber2015.Collection
        reports.Errors = New TelmeNo.Errors.Collection
        ' This lists the distinct reports of the RIS in ExportXML mode. The hand-inserted report 2
        ' has no IAEA288Data lines, and the expected {1} shows it is not offered.
        reports.FindDistinctXMLData("IAEAReportNumber", "ExportXML", Ris)
        reports.Refresh()
        ' Each grid item is converted through Object to ReportNumber2015.Obj so its ReportNumber
        ' can be read.
        Assert.Equal({1}, Enumerable.Range(0, reports.Count).Select(Function(i) CType(CObj(reports.GridItem(i)), ReportNumber2015.Obj).ReportNumber).ToArray())
    End Sub

    <Fact>
    Public Sub Generated288Report_ExportsTheFacilitysMBA_TheCountries_AndTheNDPTWeights()
        ' There are four transfers in all, one per weight element checked below.
        Ship("ZZ028003", "B-3")
        Ship("ZZ028004", "B-4")
        ' ZZV281 gets country ZR, unlike ZQ, so FromCC and ToCC can be told apart.
        Exec("Insert Into RIS (RIS, IAEAMBA, IAEACountry) Values ('ZZV280', 'MB80', 'ZQ'), ('ZZV281', 'MB81', 'ZR')")
        ' Material types 10, 50, 81 and 88 get weights 100 to 400. Traced through the expected
        ' strings, they land in D, P, N and T respectively.
        Weigh("ZZ028001", "10", 100)
        Weigh("ZZ028002", "50", 200)
        Weigh("ZZ028003", "81", 300)
        Weigh("ZZ028004", "88", 400)
        Generate(Ris, "ICR-288")

        ' IAEAXMLExportForm: the facility's report, its lines, written as XML.
        Dim report As Integer = CInt(Exec("Select Max(ReportNumber) From IAEA2015ReportNumber Where RIS = @p0 And ReportGroup = 'ICR-288'", Ris))
        Dim lines As New IAEA288Data.Collection
        lines.Errors = New TelmeNo.Errors.Collection
        ' The last argument limits the lines to ZZV280's report.
        lines.FindData("IAEA288Data", "", "", Nothing, Nothing, "", 0, 0, 0, 0, report, report, 0, 0, Ris)
        lines.Refresh()
        Dim file As String = Path.Combine(Path.GetTempPath(), "IAEADataJobTests288-" & report & ".xml")
        Try
            Assert.True(New NS_IAEA.Export(Nothing).Export288ToXML(file, lines, "U"))
            Dim doc As New XmlDocument
            doc.Load(file)
            ' The report-level MBA is the facility's, MB80 from the RIS row.
            Assert.Equal("MB80", doc.SelectSingleNode("/InventoryChangeReport/MBA").InnerText)
            Dim entries As XmlNode() = doc.SelectNodes("/InventoryChangeReport/Entry").Cast(Of XmlNode).ToArray()
            ' The first entry is shipped from ZZV280 (ZQ) to ZZV281 (ZR).
            Assert.Equal({"ZQ", "ZR"}, {"FromCC", "ToCC"}.Select(Function(f) entries(0).SelectSingleNode(f).InnerText).ToArray())
            ' Each entry is reduced to the names and values of whichever of N, D, P and T it
            ' carries. Each expected string holds exactly one, for example "D100" for material
            ' type 10.
            Assert.Equal({"D100", "P200", "N300", "T400"}, entries.Select(Function(n) String.Concat({"N", "D", "P", "T"}.Where(Function(f) n.SelectSingleNode(f) IsNot Nothing).Select(Function(f) f & n.SelectSingleNode(f).InnerText))).ToArray())
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub ExcludedTransfer_IsLeftOutOfThe288Data_AndDeletingTheReportRemovesItsLines()
        ' IAEA2015ExclusionForm (288: facilities selected for IAEA reporting): find the transfer, edit its row, save it as a new exclusion.
        Dim request As New ReportRequest("Get_IAEA2015ExclusionData")
        ' ProcedureName is set as well as the constructor argument, as in Generate.
        request.ProcedureName = "Get_IAEA2015ExclusionData"
        ' Here the report type is "288", not "ICR-288", and the parameters are added without a
        ' direction.
        request.Parameters.Add("ReportType", "288")
        request.Parameters.Add("IAEARIS", Ris)
        request.Parameters.Add("ShipperRIS", Ris)
        request.Parameters.Add("ReceiverRIS", "ZZV281")
        ' PadLeft(8, "0"c) leaves "ZZ028002" unchanged because it is already 8 characters long.
        request.Parameters.Add("TransferNumber", "ZZ028002".PadLeft(8, "0"c))
        Dim grid As DataSet = Data.GetReport(request)
        ' The result table is renamed and its first extended property is set to IAEAExclusionID
        ' before the save below.
        grid.Tables(0).TableName = "IAEA2015Exclusion"
        grid.Tables(0).ExtendedProperties.Item(0) = "IAEAExclusionID"
        ' The exclusion lookup must find exactly this one transfer.
        Assert.Equal(1, grid.Tables(0).Rows.Count)
        ' Accepting first makes the note edit the only change, so the row shows as ModifiedCurrent
        ' in the loop below.
        grid.Tables(0).AcceptChanges()
        grid.Tables(0).Rows(0)("mnotes") = "not safeguarded"
        For Each row As DataRow In grid.Tables(0).Select(Nothing, Nothing, DataViewRowState.ModifiedCurrent)
            ' A negative ID means the row is not yet in IAEA2015Exclusion. SetAdded only works on
            ' an unchanged row, hence AcceptChanges first, and an Added row is inserted rather
            ' than updated.
            If CInt(row("IAEAExclusionID")) < 0 Then row.AcceptChanges() : row.SetAdded()
        Next
        SaveAsAProcessFormDoes(grid)
        ' A positive ID shows the saved exclusion received a real key.
        Assert.True(CInt(Exec("Select Max(IAEAExclusionID) From IAEA2015Exclusion Where TransferNumber = 'ZZ028002' And ReportType = '288'")) > 0)

        ' Regenerating after the exclusion must leave ZZ028002's B-2 out, keeping only B-1.
        Generate(Ris, "ICR-288")
        Assert.Equal({"B-1"}, Batches("IAEA288Data"))

        ' DeleteIAEA2015DataForm: the latest report of the RIS, deleted by the form's command text.
        Dim id As Integer = CInt(Exec("Select Max(IAEAReportNumberID) From IAEA2015ReportNumber Where RIS = @p0 And ReportName = 'ICR-288'", Ris))
        ' The command has no connection of its own; it is handed to the data tier to run.
        Dim command As New SqlCommand("Com_DeleteIAEA2015Data @IAEAReportNumberID, @ReportName")
        command.Parameters.AddWithValue("@IAEAReportNumberID", id)
        command.Parameters.AddWithValue("@ReportName", "ICR-288")
        Data.RunStoredProcedure(command)
        ' Deleting the report must take its lines with it, and the next assertion checks that its
        ' number row is gone too.
        Assert.Empty(Batches("IAEA288Data"))
        Assert.Equal(0, CInt(Exec("Select Count(*) From IAEA2015ReportNumber Where IAEAReportNumberID = @p0", id)))
    End Sub
End Class
