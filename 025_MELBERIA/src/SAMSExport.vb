''' <summary>
''' Writes the data of a SAMS inventory or material balance export as the XML file the SAMS
''' export screens produce. The export query returns the usual layout (report dates, material,
''' element, isotope, then notes, process and error tables); the first tables, one per entry of
''' ElementNames, are written nested: each row an element of that name with its columns as
''' attributes in upper case, under the row of the table before it whose key (KeyNames) it
''' carries. Keys, process numbers and the grid's TableIndex and HasErrors columns are not
''' written. The root element carries VERSION 2 like the other XML exports.
''' </summary>
Friend Module SAMSExport

    Public Sub WriteExportFile(ByVal Data As DataSet, ByVal RootName As String, ByVal ElementNames() As String, ByVal KeyNames() As String, ByVal FileName As String)
        ' Only the nested levels are written.
        While Data.Tables.Count > ElementNames.Length
            Data.Tables.RemoveAt(Data.Tables.Count - 1)
        End While
        Data.DataSetName = RootName
        For t As Integer = 0 To Data.Tables.Count - 1
            With Data.Tables(t)
                .TableName = ElementNames(t)
                For Each Column As DataColumn In .Columns
                    Column.ColumnMapping = MappingType.Attribute
                    If Array.IndexOf(New String() {"TableIndex", "HasErrors", "ProcessID"}, Column.ColumnName) >= 0 OrElse Array.IndexOf(KeyNames, Column.ColumnName) >= 0 Then
                        Column.ColumnMapping = MappingType.Hidden
                    End If
                Next
            End With
            If t > 0 Then
                Data.Relations.Add(ElementNames(t), Data.Tables(t - 1).Columns(KeyNames(t - 1)), Data.Tables(t).Columns(KeyNames(t - 1)), False).Nested = True
            End If
        Next
        For Each Table As DataTable In Data.Tables
            For Each Column As DataColumn In Table.Columns
                Column.ColumnName = Column.ColumnName.ToUpper
            Next
        Next
        Dim Doc As New Xml.XmlDocument
        Doc.LoadXml(Data.GetXml)
        Doc.DocumentElement.SetAttribute("VERSION", "2")
        Doc.Save(FileName)
    End Sub

End Module
