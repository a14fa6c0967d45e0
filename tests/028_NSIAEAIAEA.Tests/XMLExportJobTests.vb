Imports System.Data.SqlClient
Imports System.Xml
Imports NS_IAEA.IAEA

''' <summary>
''' The IAEA XML export job as IAEAXMLExportForm runs it, against the SQL Server stand-in
''' (stubs/start.sh): the facility's reports, then the chosen report's lines, written as XML.
''' </summary>
Public Class XMLExportJobTests

    Private Shared Sub Execute(ByVal connection As SqlConnection, ByVal sql As String, ByVal ParamArray values() As Object)
        Dim command As New SqlCommand(sql, connection)
        For i As Integer = 0 To values.Length - 1
            command.Parameters.AddWithValue("@p" & i, values(i))
        Next
        command.ExecuteNonQuery()
    End Sub

    <Fact>
    Public Sub ExportOfAListedReport_WritesThatReportsLinesOfTheFacilityOnly()
        ' The RIS is "T" plus six upper-case hex digits from a new GUID, so the rows of each run
        ' are its own. The file name follows it.
        Dim ris As String = "T" & Guid.NewGuid().ToString("N").Substring(0, 6).ToUpper
        Dim file As String = Path.Combine(Path.GetTempPath(), ris & ".xml")
        Using connection As New SqlConnection(NS_DataLogic.NSDataLogic.GetNSDataLogic().GetConnectionString())
            connection.Open()
            Try
                ' Only report 7 gets a report-number row for this RIS.
                Execute(connection, "Insert Into IAEA2015ReportNumber (RIS, ReportGroup, ReportNumber, ReportName, DateGenerated) Values (@p0, 'ICR-288', 7, 'ICR-288', @p1)", ris, Now)
                ' The two report-7 lines are stored with EN 2 first. B-1 before B-2 in the file
                ' therefore requires ordering by EN.
                Execute(connection, "Insert Into IAEA288Data (RIS, IAEAReportNumber, IAEAVersionID, RN, EN, CC, Batch) Values (@p0, 7, 1, 7, 2, 'US', 'B-2')", ris)
                Execute(connection, "Insert Into IAEA288Data (RIS, IAEAReportNumber, IAEAVersionID, RN, EN, CC, Batch) Values (@p0, 7, 2, 7, 1, 'US', 'B-1')", ris)
                ' These are two decoys: report 8 of the same RIS, and report 7 of another RIS
                ' ending in X. Neither may reach the file.
                Execute(connection, "Insert Into IAEA288Data (RIS, IAEAReportNumber, IAEAVersionID, RN, EN, CC, Batch) Values (@p0, 8, 3, 8, 1, 'US', 'OTHER')", ris)
                Execute(connection, "Insert Into IAEA288Data (RIS, IAEAReportNumber, IAEAVersionID, RN, EN, CC, Batch) Values (@p0, 7, 4, 7, 1, 'US', 'OTHER')", ris & "X")

                ' LoadIAEAReportGrid
                Dim reports As New ReportNumber2015.Collection
                reports.Errors = New TelmeNo.Errors.Collection
                ' Exactly one report must be listed, though lines of reports 7 and 8 exist; only 7
                ' has a number row.
                reports.FindDistinctXMLData("IAEAReportNumber", "ExportXML", ris)
                reports.Refresh()
                Assert.Equal(1, reports.Count)
                Dim report As ReportNumber2015.Obj = CType(CObj(reports.GridItem(0)), ReportNumber2015.Obj)
                Assert.Equal("ICR-288", report.ReportName)

                ' ICR288
                Dim lines As New IAEA288Data.Collection
                lines.Errors = reports.Errors
                ' Both report-number bounds and the RIS are taken from the listed report.
                lines.FindData("IAEA288Data", "", "", Nothing, Nothing, "", 0, 0, 0, 0, report.ReportNumber, report.ReportNumber, 0, 0, report.RIS)
                lines.Refresh()
                Assert.True(New NS_IAEA.Export(Nothing).Export288ToXML(file, lines, "U"))

                Dim doc As New XmlDocument
                doc.Load(file)
                Dim batches As List(Of String) = doc.DocumentElement.SelectNodes("Entry/Batch").Cast(Of XmlNode).Select(Function(n) n.InnerText).ToList
                ' The file must hold B-1 then B-2, with neither 'OTHER' line.
                Assert.Equal({"B-1", "B-2"}, batches)
            Finally
                ' Like with ris & "%" deletes this RIS and its X decoy in one statement.
                Execute(connection, "Delete From IAEA288Data Where RIS Like @p0", ris & "%")
                Execute(connection, "Delete From IAEA2015ReportNumber Where RIS = @p0", ris)
                If IO.File.Exists(file) Then IO.File.Delete(file)
            End Try
        End Using
    End Sub

End Class
