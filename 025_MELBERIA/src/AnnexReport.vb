Imports System.IO
Imports System.Net

''' <summary>
''' Produces the report file of one government annex for the annex screens: the annex details
''' (Annex_Data.Database.Report_GetAnnex*Details) as an HTML document named
''' "&lt;reference&gt;_Rev_&lt;revision&gt;.html" in GeneratedReportPath, beside the XML files
''' Generate_Annex*XML writes there.
''' </summary>
Public Class AnnexReport

    ''' <summary>
    ''' layoutName is the annex type and the country code joined by "_" (for example "1A_XY");
    ''' idx is the annex key. Returns 1 once the file is written; an annex type with no details
    ''' query returns 0 and writes nothing.
    ''' </summary>
    Public Function generateReport(ByVal refNumber As String, ByVal revision As Integer, ByVal layoutName As String, ByVal idx As String) As Integer
        Dim Parts() As String = layoutName.Split("_"c)
        Dim AnnexType As String = Parts(0).ToUpper
        Dim CountryCode As String = If(Parts.Length > 1, Parts(1), "")
        Dim db As New Annex_Data.Database
        Dim Details As DataSet
        Dim Sections() As String
        Select Case AnnexType
            Case "1A"
                Details = db.Report_GetAnnex1ADetails(CInt(idx))
                Sections = {"Material", "Obligation", "Purpose", "End Use", "Document", "Corresponding Annexes", "Related Documents"}
            Case "2"
                Details = db.Report_GetAnnex2Details(CInt(idx))
                Sections = {"Material", "Batch", "Obligation", "Purpose", "End Use", "Document", "Corresponding Annexes", "Related Documents"}
            Case "3"
                Details = db.Report_GetAnnex3Details(CInt(idx))
                Sections = {"Material", "Batch", "Obligation", "Document"}
            Case "3A"
                Details = db.Report_GetAnnex3ADetails(CInt(idx))
                Sections = {"Material", "Batch", "Obligation", "Document"}
            Case "4"
                Details = db.Report_GetAnnex4Details(CInt(idx))
                Sections = {"Material", "Batch", "Obligation", "Purpose", "End Use", "Document", "Corresponding Annexes", "Related Documents"}
            Case "5"
                Details = db.Report_GetAnnex5Details(CInt(idx))
                Sections = {"Material", "Batch", "Obligation", "Purpose", "End Use", "Document", "Corresponding Annexes", "Related Documents"}
            Case Else
                Return 0
        End Select

        Dim Country As String = If(CountryCode = "", "", New Annex_Data.Database().getCountryName(CountryCode))
        Dim Html As New Text.StringBuilder
        Html.AppendLine("<!DOCTYPE html>")
        Html.AppendLine("<html><head><meta charset=""utf-8""><title>" & Encode("Annex " & AnnexType & " " & refNumber) & "</title>")
        Html.AppendLine("<style>body{font-family:Arial,sans-serif;font-size:10pt}table{border-collapse:collapse;margin-bottom:14px}th,td{border:1px solid #888;padding:2px 5px;text-align:left}th{background:#ddd}</style></head><body>")
        Html.AppendLine("<h1>Annex " & Encode(AnnexType) & "</h1>")
        Html.AppendLine("<p>Reference Number: " & Encode(refNumber) & "<br>Revision: " & revision.ToString & "<br>Country: " & Encode(If(Country = "", CountryCode, Country)) & "<br>Generated: " & Encode(Now.ToString) & "</p>")
        For t As Integer = 0 To Details.Tables.Count - 1
            Dim Table As DataTable = Details.Tables(t)
            Html.AppendLine("<h2>" & Encode(If(t < Sections.Length, Sections(t), Table.TableName)) & "</h2>")
            If Table.Rows.Count = 0 Then
                Html.AppendLine("<p>None</p>")
                Continue For
            End If
            Html.Append("<table><tr>")
            For Each Column As DataColumn In Table.Columns
                Html.Append("<th>" & Encode(Column.ColumnName) & "</th>")
            Next
            Html.AppendLine("</tr>")
            For Each Row As DataRow In Table.Rows
                Html.Append("<tr>")
                For Each Column As DataColumn In Table.Columns
                    Html.Append("<td>" & Encode(Convert.ToString(Row(Column))) & "</td>")
                Next
                Html.AppendLine("</tr>")
            Next
            Html.AppendLine("</table>")
        Next
        Html.AppendLine("</body></html>")

        ' GeneratedReportPath ends with a separator, as for the XML files written there.
        Dim FileName As String = Annex_Data.Common.getDocumentUploadPath() & refNumber & "_Rev_" & revision.ToString & ".html"
        File.WriteAllText(FileName, Html.ToString)
        Return 1
    End Function

    Private Shared Function Encode(ByVal Text As String) As String
        Return WebUtility.HtmlEncode(Text)
    End Function

End Class
