Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Xml

''' <summary>
''' ReportGenerator and SimulatedReportGenerator (032), called by name through the SQL Server
''' stand-in the way the program's report requests call them. Needs the stand-in (. stubs/start.sh)
''' with the two procedures in stubs/SqlServer/clr.txt.
''' </summary>
Public Class ReportGeneratorTests

    ''' <summary>
    ''' The string ends with "Initial Catalog=" so Connect can append the database name; the port
    ''' comes from SQLSERVER_PORT when that variable is set, else 1433.
    ''' </summary>
    Private Shared ReadOnly Server As String = "Data Source=127.0.0.1," & If(Environment.GetEnvironmentVariable("SQLSERVER_PORT"), "1433") & ";User ID=tests;Password=tests;Initial Catalog="

    ''' <summary>
    ''' Returns an already opened connection that the caller owns and disposes through its Using
    ''' block.
    ''' </summary>
    Private Shared Function Connect(ByVal database As String) As SqlConnection
        Dim conn As New SqlConnection(Server & database)
        conn.Open()
        Return conn
    End Function

    ''' <summary>
    ''' Only the tests that need report rows call this, and they call it first; the
    ''' failing-procedure test runs without it.
    ''' </summary>
    Private Shared Sub LoadReportData()
        Using conn = Connect("SAMS")
            ' The script is split on every semicolon and each piece runs as its own command
            ' against SAMS, so a semicolon inside a string literal in report_data.sql would cut
            ' that statement in two.
            For Each statement In File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "report_data.sql")).Split(";"c)
                Using cmd As New SqlCommand(statement, conn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    ''' <summary>The request ReportForm makes through NS_Utility.Utility.GenerateReport (SAMS: SetClass after the file name).</summary>
    Private Shared Function GenerateReport(ByVal commandToExecute As String, ByVal saveBlankReport As String) As String
        Using conn = Connect("SAMS"), cmd As New SqlCommand("ReportGenerator", conn)
            cmd.CommandType = CommandType.StoredProcedure
            ' One string holds the report procedure name followed by its quoted arguments,
            ' separated by "; ".
            cmd.Parameters.AddWithValue("commandToExecute", commandToExecute)
            cmd.Parameters.AddWithValue("ReceiverID", 0)
            cmd.Parameters.AddWithValue("ReceiverRIS", "*")
            cmd.Parameters.AddWithValue("reportDestination", "PRINT")
            cmd.Parameters.AddWithValue("BatchNumber", "")
            ' With "N" a report without rows comes back as a message and no file; with "Y" the
            ' file is written anyway (see the second test).
            cmd.Parameters.AddWithValue("SaveBlankReport", saveBlankReport)
            ' An output parameter needs its size given; the value holds the written file's path, a
            ' no-data message, or text starting "ERROR: ".
            cmd.Parameters.Add("returnMessage", SqlDbType.VarChar, 4000).Direction = ParameterDirection.Output
            cmd.ExecuteNonQuery()
            ' CStr throws InvalidCastException if the procedure leaves the output as DBNull.
            Return CStr(cmd.Parameters("returnMessage").Value)
        End Using
    End Function

    ''' <summary>The server's path, written with the program's backslashes, as a local path.</summary>
    Private Shared Function LocalPath(ByVal returned As String) As String
        ' For example "a\b\c.xml" becomes "a/b/c.xml" where the separator is "/"; on Windows the
        ' text is unchanged.
        Return returned.Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    <Fact>
    Public Sub ReportGeneratorWritesTheReportWithItsStyleSheetsAndLogsIt()
        LoadReportData()

        ' The last argument '77' selects the transfer, which the report returns padded to eight
        ' digits as "00000077".
        Dim returned = GenerateReport("RPT_TJ002S; 'TJ-002S'; 'FAC'; ''; 'REQ'; 'NewReport.xml'; 'Automatic'; '77'", "N")

        Dim file = LocalPath(returned)
        ' The name joins the report ID, the two codes and the empty argument, hence the double
        ' dash, then digit groups of eight and four.
        Assert.Matches("TJ-002S-FAC--REQ-\d{8}-\d{4}\.xml$", returned)
        Assert.True(IO.File.Exists(file), returned)
        ' The report file is written read-only.
        Assert.True((IO.File.GetAttributes(file) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly)
        ' The file's first bytes are the processing instruction naming the report's own
        ' stylesheet.
        Assert.StartsWith("<?xml-stylesheet type='text/xsl' href='TJ-002S.xsl'?>", IO.File.ReadAllText(file))
        Dim report As New XmlDocument()
        report.Load(file)
        Assert.Equal("00000077", report.SelectSingleNode("/DataSet/NewDataSet/Table1[TableName = 'TRANSACTION']/TransferNumber").InnerText)
        Assert.Equal("311", report.SelectSingleNode("/DataSet/NewDataSet/Table1/ErrorID").InnerText)
        ' Both stylesheets and smsx.cab must sit in the report's folder for the href to resolve.
        For Each styleSheet In {"TJ-002S.xsl", "ReportTemplate.xsl", "smsx.cab"}
            Assert.True(IO.File.Exists(Path.Combine(Path.GetDirectoryName(file), styleSheet)), styleSheet)
        Next
        ' The report is logged exactly once under its bare file name.
        Using conn = Connect("SAMS"), cmd As New SqlCommand("Select Count(*) From ReportLog Where ReportID = 'TJ-002S' And FileName = @FileName", conn)
            cmd.Parameters.AddWithValue("@FileName", Path.GetFileName(file))
            Assert.Equal(1, Convert.ToInt32(cmd.ExecuteScalar()))
        End Using
    End Sub

    <Fact>
    Public Sub ReportGeneratorWritesNoFileForAReportWithoutDataUnlessTold()
        LoadReportData()

        ' Transfer '78' gives no report rows.
        Dim returned = GenerateReport("RPT_TJ002S; 'TJ-002S'; 'FAC'; ''; 'REQ'; 'NewReport.xml'; 'Automatic'; '78'", "N")

        Assert.Equal("No Data-Report selection criteria produced a Blank Report.", returned)
        ' The same request with "Y" returns a path to a file that exists.
        Assert.True(IO.File.Exists(LocalPath(GenerateReport("RPT_TJ002S; 'TJ-002S'; 'FAC'; ''; 'REQ'; 'NewReport.xml'; 'Automatic'; '78'", "Y"))))
    End Sub

    <Fact>
    Public Sub ReportGeneratorReturnsTheErrorOfAFailingReportProcedure()
        ' The procedure name in front of the arguments does not exist, and the error text names
        ' it.
        Dim returned = GenerateReport("RPT_NoSuchReport; 'TJ-002S'; 'FAC'; ''; 'REQ'; 'NewReport.xml'; 'Automatic'; '77'", "N")

        Assert.StartsWith("ERROR: ", returned)
        Assert.Contains("RPT_NoSuchReport", returned)
    End Sub

    <Fact>
    Public Sub ReportGeneratorReturnsAnErrorForASpreadsheetItCouldNotWrite()
        LoadReportData()

        ' The TW-001 request has no trailing transfer argument; the test only requires the "ERROR:
        ' " prefix.
        Dim returned = GenerateReport("RPT_TW001; 'TW-001'; 'FAC'; ''; 'REQ'; 'NewReport.xml'; 'Automatic'", "N")

        Assert.StartsWith("ERROR: ", returned)
    End Sub

    <Fact>
    Public Sub SimulatedReportGeneratorWritesTheGivenFormWithItsStyleSheet()
        ' The form goes in as SqlXml read from an in-memory string.
        Dim form As New SqlXml(XmlReader.Create(New StringReader("<Form741><Header><TransferNumber>00000077</TransferNumber></Header></Form741>")))
        Dim returned As String
        ' The request TransactionForm makes through NS_Utility.Utility.GenerateSimulatedReport.
        Using conn = Connect("MELBERIA"), cmd As New SqlCommand("SimulatedReportGenerator", conn)
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.AddWithValue("p_ReportID", "FORM-741")
            cmd.Parameters.AddWithValue("p_xmlDoc", form)
            cmd.Parameters.AddWithValue("p_ReportDestination", "PRINT")
            cmd.Parameters.Add("p_returnMessage", SqlDbType.VarChar, 4000).Direction = ParameterDirection.Output
            cmd.ExecuteNonQuery()
            ' Parameters(3) is p_returnMessage only by its position as the fourth one added;
            ' reordering the Adds would read another parameter.
            returned = CStr(cmd.Parameters(3).Value)
        End Using

        Dim file = LocalPath(returned)
        ' The simulated name carries the report ID and the two digit groups, with no codes.
        Assert.Matches("FORM-741-\d{8}-\d{4}\.xml$", returned)
        Assert.StartsWith("<?xml-stylesheet type='text/xsl' href='FORM-741.xsl'?>", IO.File.ReadAllText(file))
        Dim written As New XmlDocument()
        written.Load(file)
        Assert.Equal("00000077", written.SelectSingleNode("/Form741/Header/TransferNumber").InnerText)
        Assert.True(IO.File.Exists(Path.Combine(Path.GetDirectoryName(file), "FORM-741.xsl")))
    End Sub

End Class
