Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>
''' Produces the report file of one government annex for the annex screens: the annex details
''' (Annex_Data.Database.Report_GetAnnex*Details) as a PDF exported by the report engine, named
''' "&lt;reference&gt;_Rev_&lt;revision&gt;.pdf" in GeneratedReportPath, beside the XML files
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
        ' The report engine lists each table under its section's name, after the header values.
        For t As Integer = 0 To Math.Min(Details.Tables.Count, Sections.Length) - 1
            Details.Tables(t).TableName = Sections(t)
        Next
        Dim Report As New ReportDocument
        Report.SetDataSource(Details)
        Report.SetParameterValue("Annex", AnnexType)
        Report.SetParameterValue("Reference Number", refNumber)
        Report.SetParameterValue("Revision", revision)
        Report.SetParameterValue("Country", If(Country = "", CountryCode, Country))
        Report.SetParameterValue("Generated", Now.ToString)

        ' GeneratedReportPath ends with a separator, as for the XML files written there.
        Report.ExportToDisk(ExportFormatType.PortableDocFormat, Annex_Data.Common.getDocumentUploadPath() & refNumber & "_Rev_" & revision.ToString & ".pdf")
        Return 1
    End Function

End Class
