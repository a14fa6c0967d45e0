''' <summary>
''' The report jobs of the Reports menu, run through their screens as the menu opens them
''' (StockJobScreens). The reports are written by ReportGenerator through the SQL Server stand-in
''' into GeneratedReportPath, which is the program's BatchReportPath here (stubs/start.sh).
''' </summary>
Public Class ReportJobTests

    Private Shared Function BatchReportPath() As String
        Return CStr(Query("SELECT Value FROM GlobalParameters WHERE KeyField = 'BatchReportPath'").Rows(0)(0))
    End Function

    Private Shared Function LastLogID() As Integer
        Return CInt(Query("SELECT IFNULL(MAX(ReportLogID), 0) FROM ReportLog").Rows(0)(0))
    End Function

    ''' <summary>The report file of a log row, where the generator wrote it (Destination\yyyymmdd\).</summary>
    Private Shared Function ReportFile(ByVal row As DataRow) As String
        Return Path.Combine(BatchReportPath(), CStr(row("Destination")), CDate(row("RunDate")).ToString("yyyyMMdd"), CStr(row("FileName")))
    End Function

    ''' <summary>
    ''' A Run Report row (TJ-003A): ReportForm sends the grid's parameters to ReportGenerator, which
    ''' writes the report and logs it under the program's user; the form shows it in the Report Browser.
    ''' </summary>
    <Fact>
    Public Sub RunReport_WritesTheReportOfTheParametersAndLogsItUnderTheUser()
        Dim before As Integer = LastLogID()
        Dim screen As ReportForm = OpenFromMenu(Of ReportForm)("Reports/Run Report/TJ-003A - Transactions by RIS and Activity Date")
        Dim parameters = CType(Member(screen, "Grid"), LSGrid.Grid).MyCollection
        CType(parameters.GridItem(0), RalraLor.ReportIDParameters.Obj).DefaultValue = "ZRP1"
        Dim seen As Integer = Answered.Count
        Press(screen, "btnProduceReport")
        screen.Close()

        Dim logged As DataTable = Query("SELECT * FROM ReportLog WHERE ReportLogID > @p0 AND ReportID = 'TJ-003A'", before)
        Assert.Equal(1, logged.Rows.Count)
        Assert.Equal(GalnoNix.Utility.USERNAME, CStr(logged.Rows(0)("GeneratedByUserID")))
        Dim file As String = ReportFile(logged.Rows(0))
        Assert.True(System.IO.File.Exists(file), file)
        Assert.Contains("<?xml-stylesheet", System.IO.File.ReadAllText(file))
        Assert.Contains(Answered.Skip(seen), Function(a) a.StartsWith("Report Browser"))
    End Sub

    ''' <summary>
    ''' Run Report with no BatchReportPath: the Report Browser is given the report in the program's
    ''' folder, where the generator wrote it.
    ''' </summary>
    <Fact>
    Public Sub RunReport_WithoutABatchReportPathShowsTheReportInTheProgramFolder()
        WithoutABatchReportPath(Sub(folder)
                                    Dim screen As ReportForm = OpenFromMenu(Of ReportForm)("Reports/Run Report/TJ-003A - Transactions by RIS and Activity Date")
                                    CType(CType(Member(screen, "Grid"), LSGrid.Grid).MyCollection.GridItem(0), RalraLor.ReportIDParameters.Obj).DefaultValue = "ZRP1"
                                    Dim seen As Integer = Answered.Count
                                    Press(screen, "btnProduceReport")
                                    screen.Close()

                                    Assert.Contains(Answered.Skip(seen), Function(a) a.StartsWith("Report Browser") AndAlso a.Contains(Path.Combine(folder, "PRINT")))
                                End Sub)
    End Sub

    ''' <summary>
    ''' BATCHREPORTS: one report per ReportAutoRun row the search selects, each written and logged
    ''' under the run's batch number.
    ''' </summary>
    <Fact>
    Public Sub BatchReports_WriteOneReportPerAutoRunRowAndLogThemUnderTheBatchNumber()
        Const Responsible As String = "ZRB1"
        Dim batch As String = "B" & (Environment.TickCount And &HFFF).ToString("X3")
        AddFacility(Responsible)
        Execute("DELETE FROM ReportAutoRun WHERE ResponsibleRis = @p0", Responsible)
        For Each report As String In {"TJ-003A", "TJ-003B"}
            Execute("INSERT INTO ReportAutoRun (ReportID, ReportLevel, DestinationCode, NumberOfCopies, ResponsibleRis, Frequency, BatchRun) " &
                    "SELECT @p0, 'HDQ', IDCode, 1, @p1, 'REQ', 'T' FROM StaticData WHERE FieldName = 'REPORT DESTINATION' AND Description = 'PRINT'", report, Responsible)
        Next

        Dim screen As BatchReportForm = OpenFromMenu(Of BatchReportForm)("Reports/Batch Reports")
        CType(Member(screen, "cboResponsibleRIS"), ComboBox).Text = Responsible
        CType(Member(screen, "txtBatchNumber"), TextBox).Text = batch
        CType(Member(screen, "chkboxSaveBlankReport"), CheckBox).Checked = True
        Dim seen As Integer = Answered.Count
        Press(screen, "btnRunReports")
        screen.Close()

        Assert.Contains(Answered.Skip(seen), Function(a) a.Contains("* 2 report(s) saved"))
        Dim logged As DataTable = Query("SELECT * FROM ReportLog WHERE ReportBatchNumber = @p0 ORDER BY ReportID", batch)
        Assert.Equal({"TJ-003A", "TJ-003B"}, logged.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("ReportID"))).ToArray())
        For Each row As DataRow In logged.Rows
            Assert.True(System.IO.File.Exists(ReportFile(row)), ReportFile(row))
        Next
    End Sub

    ''' <summary>
    ''' BATCHREPORTS without "save blank": a report without data is counted as a blank report not
    ''' saved (the generator's "No Data" answer), not as an error, and nothing is logged.
    ''' </summary>
    <Fact>
    Public Sub BatchReports_WithoutSaveBlank_CountAReportWithoutDataAsBlank()
        Const Responsible As String = "ZRN1"
        Dim batch As String = "N" & (Environment.TickCount And &HFFF).ToString("X3")
        AddFacility(Responsible)
        Execute("DELETE FROM ReportAutoRun WHERE ResponsibleRis = @p0", Responsible)
        Execute("INSERT INTO ReportAutoRun (ReportID, ReportLevel, DestinationCode, NumberOfCopies, ResponsibleRis, Frequency, BatchRun) " &
                "SELECT 'TJ-003A', 'HDQ', IDCode, 1, @p0, 'REQ', 'T' FROM StaticData WHERE FieldName = 'REPORT DESTINATION' AND Description = 'PRINT'", Responsible)
        Execute("INSERT INTO ReportAutoRunParameters (ReportAutoRunID, ReportIDParametersID, Value) SELECT a.ReportAutoRunID, p.ReportIDParametersID, @p0 " &
                "FROM ReportAutoRun a JOIN ReportID r ON r.ReportID = a.ReportID JOIN ReportIDParameters p ON p.ReportKeyID = r.ReportKeyID AND p.ParameterName = 'RIS' " &
                "WHERE a.ResponsibleRis = @p0", Responsible)

        Dim screen As BatchReportForm = OpenFromMenu(Of BatchReportForm)("Reports/Batch Reports")
        CType(Member(screen, "cboResponsibleRIS"), ComboBox).Text = Responsible
        CType(Member(screen, "txtBatchNumber"), TextBox).Text = batch
        CType(Member(screen, "chkboxSaveBlankReport"), CheckBox).Checked = False
        Dim seen As Integer = Answered.Count
        Press(screen, "btnRunReports")
        screen.Close()

        Assert.Contains(Answered.Skip(seen), Function(a) a.Contains("* 0 report(s) saved" & vbCrLf & "* 1 blank report(s) not saved") AndAlso Not a.Contains("error"))
        Assert.Equal(0, Query("SELECT * FROM ReportLog WHERE ReportBatchNumber = @p0", batch).Rows.Count)
    End Sub

    ''' <summary>
    ''' BATCHREPORTSLOG: the log's search finds the rows of a batch number, and a row marked ADC
    ''' checked is saved with its mark.
    ''' </summary>
    <Fact>
    Public Sub ReportLog_FindsTheRowsOfABatchAndSavesTheADCMark()
        Dim batch As String = "L" & (Environment.TickCount And &HFFF).ToString("X3")
        For Each report As String In {"TJ-002", "TJ-006"}
            Execute("INSERT INTO ReportLog (ReportID, ReportName, Frequency, Destination, FileName, RunDate, ReportBatchNumber, ADCChecked, QCChecked) " &
                    "VALUES (@p0, @p0, 'REQ', 'PRINT', CONCAT(@p0, '.xml'), NOW(), @p1, 'F', 'F')", report, batch)
        Next

        Dim screen As ReportLogForm = OpenFromMenu(Of ReportLogForm)("Reports/Batch Report Log")
        CType(Member(screen, "txtBatchNumber"), TextBox).Text = batch
        Press(screen, "btnLoad")
        Dim found = CType(Member(screen, "Grid"), LSGrid.Grid).MyCollection
        Assert.Equal(2, found.Count)
        Dim marked As RalraLor.ReportLog.Obj = CType(found.GridItem(0), RalraLor.ReportLog.Obj)
        Dim markedID As Integer = marked.ReportLogID
        marked.ADCChecked = True
        Run(screen, "SaveClick")
        screen.Close()

        Assert.Equal("T", CStr(Query("SELECT ADCChecked FROM ReportLog WHERE ReportLogID = @p0", markedID).Rows(0)(0)))
        Assert.Equal(1, Query("SELECT * FROM ReportLog WHERE ReportBatchNumber = @p0 AND ADCChecked = 'F'", batch).Rows.Count)
    End Sub

    ''' <summary>
    ''' BATCHREPORTSLOG View with no BatchReportPath: a logged report is looked for, and found, in
    ''' the program's folder (Destination\yyyymmdd\).
    ''' </summary>
    <Fact>
    Public Sub ReportLog_ViewWithoutABatchReportPathFindsTheReportInTheProgramFolder()
        Dim batch As String = "V" & (Environment.TickCount And &HFFF).ToString("X3")
        Execute("INSERT INTO ReportLog (ReportID, ReportName, Frequency, Destination, FileName, RunDate, ReportBatchNumber, ADCChecked, QCChecked) " &
                "VALUES ('TJ-002', 'TJ-002', 'REQ', 'PRINT', CONCAT(@p0, '.xml'), NOW(), @p0, 'F', 'F')", batch)
        SAMSJobTests.IExploreOnPath()
        WithoutABatchReportPath(Sub(folder)
                                    Dim file As String = Path.Combine(folder, "PRINT", Today.ToString("yyyyMMdd"), batch & ".xml")
                                    Directory.CreateDirectory(Path.GetDirectoryName(file))
                                    System.IO.File.WriteAllText(file, "<NewDataSet />")
                                    Dim screen As ReportLogForm = OpenFromMenu(Of ReportLogForm)("Reports/Batch Report Log")
                                    CType(Member(screen, "txtBatchNumber"), TextBox).Text = batch
                                    Press(screen, "btnLoad")
                                    Dim seen As Integer = Answered.Count
                                    Press(screen, "btnViewReport")
                                    screen.Close()

                                    Assert.Empty(Answered.Skip(seen))
                                End Sub)
    End Sub

    ''' <summary>
    ''' SPECIALREQUESTS: SR-001's RIS is required; left empty, the user is told so and no report is
    ''' made.
    ''' </summary>
    <Fact>
    Public Sub SpecialRequest_WithTheRequiredParameterLeftEmpty_MakesNoReport()
        Dim before As Integer = LastLogID()
        Dim screen As SpecialRequest = OpenFromMenu(Of SpecialRequest)("Reports/Special Requests")
        Dim parameters = CType(Member(screen, "ChildGrid"), LSGrid.Grid).MyCollection
        Assert.Equal("RIS", CType(parameters.GridItem(0), RalraLor.ReportIDParameters.Obj).ParameterName)
        Assert.Equal("", CType(parameters.GridItem(0), RalraLor.ReportIDParameters.Obj).DefaultValue)
        Dim seen As Integer = Answered.Count
        Press(screen, "btnProduceReport")
        screen.Close()

        Assert.Contains(Answered.Skip(seen), Function(a) a.Contains("RIS is a required parameter for this report."))
        Assert.Equal(0, Query("SELECT * FROM ReportLog WHERE ReportLogID > @p0 AND ReportID = 'SR-001'", before).Rows.Count)
    End Sub

    ''' <summary>
    ''' SPECIALREQUESTS without "save blank": a request without data shows the generator's "No
    ''' Data" answer and the screen stays, with nothing to open and nothing logged.
    ''' </summary>
    <Fact>
    Public Sub SpecialRequest_WithoutData_ShowsNoDataAndMakesNoReport()
        Const Facility As String = "ZRN2"
        AddFacility(Facility)
        Dim before As Integer = LastLogID()
        Dim screen As SpecialRequest = OpenFromMenu(Of SpecialRequest)("Reports/Special Requests")
        Dim parameters = CType(Member(screen, "ChildGrid"), LSGrid.Grid).MyCollection
        CType(parameters.GridItem(0), RalraLor.ReportIDParameters.Obj).DefaultValue = Facility
        CType(Member(screen, "chkSaveBlankReport"), CheckBox).Checked = False
        Dim seen As Integer = Answered.Count
        Press(screen, "btnProduceReport")
        screen.Close()

        Assert.Contains(Answered.Skip(seen), Function(a) a.Contains("No Data-Report selection criteria produced a Blank Report."))
        Assert.Equal(0, Query("SELECT * FROM ReportLog WHERE ReportLogID > @p0 AND ReportID = 'SR-001'", before).Rows.Count)
    End Sub

End Class
