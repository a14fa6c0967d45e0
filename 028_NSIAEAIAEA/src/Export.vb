Imports System.Xml

Namespace Global.NS_IAEA

    ''' <summary>
    ''' Writes one IAEA 2015 inventory change report (ICR-207 or ICR-288) as XML from the report's
    ''' data lines: the report fields (CC, FAC, MBA, RN, RS, RepDate, ...) once, from the first line,
    ''' then one Entry per line in entry-number order; CC, FAC and MBA go in each Entry instead when
    ''' the lines do not all share them. Columns that are empty, or that the data does
    ''' not hold, are left out.
    ''' </summary>
    Public Class Export

        Private Shared ReadOnly ReportFields() As String = {"InventoryChangeReport", "CC", "FAC", "MBA", "RN", "RS", "RepDate", "EncoderName", "StartDate", "EndDate", "hComment"}
        Private Shared ReadOnly EntryFields() As String = {"EN", "ES", "SARId", "CorrToRN", "CorrToEN", "CorrToSAR", "CorrectionPrincipleCodeType", _
            "ICRInventoryChangeCodeType", "EventDate", "AccDate", "FromCC", "FromFAC", "FromMBA", "ToCC", "ToFAC", "ToMBA", "KMP", "Batch", _
            "ContainerID", "ShipperBN", "NumItems", "MDC", "OpMDC", "OpMDText", "MeasBasis", "MeasKMP", "MeasMethod", "Burnup", "Comment", _
            "E", "U", "N", "D", "U233", "U234", "U235", "U236", "U238", "UF", "NF", "DF", "P", "Pu238", "Pu239", "Pu240", "Pu241", "Pu242", "PF", "T", "W"}

        Private mvarPresentation As NS_Presentation.Base

        Public Sub New(ByRef Presentation As NS_Presentation.Base)
            mvarPresentation = Presentation
        End Sub

        Public Function Export207ToXML(ByVal fileName As String, ByVal Collection As IAEA.IAEA207Data.Collection, ByVal Classification As String) As Boolean
            Return ExportToXML(fileName, Collection, "ICR-207", Classification)
        End Function

        Public Function Export288ToXML(ByVal fileName As String, ByVal Collection As IAEA.IAEA288Data.Collection, ByVal Classification As String) As Boolean
            Return ExportToXML(fileName, Collection, "ICR-288", Classification)
        End Function

        ''' <summary>
        ''' False when the collection holds no lines or the file cannot be written; nothing is
        ''' written then. The classification marking ("U") goes on the report element.
        ''' </summary>
        Private Function ExportToXML(ByVal fileName As String, ByVal Collection As IAEA.Material.Collection, ByVal ReportType As String, ByVal Classification As String) As Boolean
            If Collection Is Nothing OrElse Collection.Count = 0 Then Return False

            Dim lines As New List(Of IAEA.Material.Obj)
            For i As Integer = 0 To Collection.Count - 1
                lines.Add(Collection(i))
            Next
            lines = lines.OrderBy(Function(l) EntryNumber(l)).ToList

            Dim doc As New XmlDocument
            doc.AppendChild(doc.CreateXmlDeclaration("1.0", "UTF-8", Nothing))
            Dim report As XmlElement = doc.CreateElement("InventoryChangeReport")
            doc.AppendChild(report)
            report.SetAttribute("ReportType", ReportType)
            report.SetAttribute("Classification", Classification)
            report.SetAttribute("NumberOfEntries", lines.Count.ToString)
            ' A report of several facilities (a 207 of RIS ALL) gives each Entry its own CC, FAC and MBA.
            Dim facilityFields() As String = {"CC", "FAC", "MBA"}
            Dim oneFacility As Boolean = lines.All(Function(l) facilityFields.All(Function(f) Equals(l.GetValue(f), lines(0).GetValue(f))))
            AppendFields(doc, report, lines(0), If(oneFacility, ReportFields, ReportFields.Except(facilityFields).ToArray))

            For Each line As IAEA.Material.Obj In lines
                Dim entry As XmlElement = doc.CreateElement("Entry")
                report.AppendChild(entry)
                AppendFields(doc, entry, line, If(oneFacility, EntryFields, facilityFields.Concat(EntryFields).ToArray))
            Next

            Try
                doc.Save(fileName)
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        Private Shared Function EntryNumber(ByVal line As IAEA.Material.Obj) As Integer
            Dim value As Object = line.GetValue("EN")
            If value Is Nothing OrElse value Is DBNull.Value Then Return Integer.MaxValue
            Return Convert.ToInt32(value)
        End Function

        Private Shared Sub AppendFields(ByVal doc As XmlDocument, ByVal parent As XmlElement, ByVal line As IAEA.Material.Obj, ByVal fields() As String)
            For Each field As String In fields
                If line.Row IsNot Nothing AndAlso Not line.Row.Table.Columns.Contains(field) Then Continue For
                Dim value As Object = line.GetValue(field)
                Dim text As String
                If value Is Nothing OrElse value Is DBNull.Value Then Continue For
                If TypeOf value Is Date Then
                    text = CDate(value).ToString("yyyy-MM-dd")
                ElseIf TypeOf value Is Double OrElse TypeOf value Is Decimal OrElse TypeOf value Is Single Then
                    text = Convert.ToDouble(value).ToString(Globalization.CultureInfo.InvariantCulture)
                Else
                    text = Convert.ToString(value).Trim
                End If
                If text = "" Then Continue For
                Dim node As XmlElement = doc.CreateElement(field)
                node.InnerText = text
                parent.AppendChild(node)
            Next
        End Sub

    End Class

End Namespace
