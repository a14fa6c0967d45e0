Imports System.Xml
Imports NS_IAEA.IAEA

''' <summary>
''' The IAEA 2015 XML export (NS_IAEA.Export) as IAEAXMLExportForm runs it on a report's lines.
''' </summary>
Public Class ExportTests
    Implements IDisposable

    ''' <summary>
    ''' The file name carries a fresh GUID in "N" form, which is 32 hex digits without dashes. This
    ''' keeps repeated or parallel runs from sharing an output file, and Dispose deletes the file
    ''' afterwards.
    ''' </summary>
    Private ReadOnly mFile As String = Path.Combine(Path.GetTempPath(), "ExportTests" & Guid.NewGuid().ToString("N") & ".xml")

    ''' <summary>
    ''' xUnit builds a new instance for each test and calls Dispose after it, so the file is removed
    ''' even when an assertion fails. The existence check covers the 207 test, which expects no file
    ''' at all.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If File.Exists(mFile) Then File.Delete(mFile)
    End Sub

    ''' <summary>
    ''' Report lines as the business tier hands them over (TableIndex numbering them), here two
    ''' lines of report 7 stored out of entry order.
    ''' </summary>
    Private Shared Function Lines() As IAEA288Data.Collection
        ' The columns are built by hand under the names the collection reads. E is typed Double so
        ' that DBNull can stand for an empty weight in the second row.
        Dim ds As New DataSet
        Dim t As DataTable = ds.Tables.Add("IAEA288Data")
        For Each column As String In {"CC", "FAC", "MBA", "RS", "ES", "Batch", "hComment"}
            t.Columns.Add(column, GetType(String))
        Next
        t.Columns.Add("RN", GetType(Integer))
        t.Columns.Add("EN", GetType(Integer))
        t.Columns.Add("RepDate", GetType(Date))
        t.Columns.Add("E", GetType(Double))
        t.Columns.Add("TableIndex", GetType(Integer))
        ' The EN 2 line is stored first and carries TableIndex 0. Entries therefore come out as
        ' B-1 then B-2 only if the export orders them by EN, not by storage order or TableIndex.
        t.Rows.Add("US", "FAC1", "MBA1", "N", "N", "B-2", "", 7, 2, New Date(2024, 3, 31), 12.5, 0)
        t.Rows.Add("US", "FAC1", "MBA1", "N", "N", "B-1", "", 7, 1, New Date(2024, 3, 31), DBNull.Value, 1)
        ' AcceptChanges leaves both rows unchanged before the data set is assigned to the
        ' collection.
        ds.AcceptChanges()
        Dim col As New IAEA288Data.Collection
        col.AssignDataSet(ds)
        col.Refresh(False)
        Return col
    End Function

    <Fact>
    Public Sub Export288ToXML_WritesTheReportOnceAndItsEntriesInEntryOrder()
        ' The constructor receives Nothing. The test relies only on the Boolean result and on the
        ' file written at mFile.
        Assert.True(New NS_IAEA.Export(Nothing).Export288ToXML(mFile, Lines(), "U"))

        Dim doc As New XmlDocument
        doc.Load(mFile)
        Dim report As XmlElement = doc.DocumentElement
        Assert.Equal("ICR-288", report.GetAttribute("ReportType"))
        Assert.Equal("U", report.GetAttribute("Classification"))
        Assert.Equal("7", report.SelectSingleNode("RN").InnerText)
        Assert.Equal("2024-03-31", report.SelectSingleNode("RepDate").InnerText)
        Dim entries As XmlNodeList = report.SelectNodes("Entry")
        Assert.Equal(2, entries.Count)
        Assert.Equal("B-1", entries(0).SelectSingleNode("Batch").InnerText)
        Assert.Null(entries(0).SelectSingleNode("E"))              ' an empty weight is left out
        Assert.Equal("12.5", entries(1).SelectSingleNode("E").InnerText)
        Assert.Null(report.SelectSingleNode("hComment"))            ' so is empty text
    End Sub

    <Fact>
    Public Sub Export207ToXML_OfAReportWithoutLines_FailsAndWritesNothing()
        ' The collection is new and empty, so the export has no lines. The test requires False,
        ' and the next assertion requires that no file was created.
        Assert.False(New NS_IAEA.Export(Nothing).Export207ToXML(mFile, New IAEA207Data.Collection, "U"))
        Assert.False(File.Exists(mFile))
    End Sub

End Class
