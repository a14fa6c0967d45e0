' Builds an XML document from a data file and saves it beside the input, with each subclass
' supplying the parsing in Import. Convert stores the target version, creates a fresh XmlDocument,
' lets Import fill it, and saves only when Import returns True. SortFileContents is a helper for
' subclasses: it reorders a file's records by the ID each raw-data object reports and writes them
' to a work file. InitXMLAfter adds a VERSION attribute to the root once a subclass has set
' mvarRootNode. The saved file name depends on the shared gFileType, so gFileType must be set
' before Convert runs.
Imports System.Xml

Public MustInherit Class BaseProcessor

    ''' <summary>
    ''' Record widths in characters; each line read by SortFileContents is padded or cut to one of
    ''' these before it is parsed.
    ''' </summary>
    Protected Const TRANSACTIONCARDWIDTH As Integer = 80
    Protected Const INVENTORYCARDWIDTH As Integer = 80
    Protected Const MATERIALBALANCECARDWIDTH As Integer = 87

    Protected mvarDoc As XmlDocument
    Protected mvarRootNode As XmlNode
    Protected mvarVersion As Integer

    ''' <summary>
    ''' The order matters: the version must be stored before Import so that InitXMLAfter can read
    ''' it, and InitXML must run first because Import writes into mvarDoc.
    ''' </summary>
    Public Function Convert(ByVal fileName As String, ByVal Version As Integer) As Boolean
        mvarVersion = Version
        InitXML()
        If Import(fileName) Then
            mvarDoc.Save(BaseProcessor.ChangeExtensionToXML(fileName))
            Return True
        Else
            Return False
        End If
    End Function

    Public Shared Function ChangeExtensionToXML(ByVal fileName As String) As String
        ' The last four characters are taken as the extension, dot included. For example,
        ' "data.740" gives ".740" and becomes "data.xml", or "datatoVersion2.xml" when gFileType
        ' is XMLVersion1. Replace substitutes every occurrence of that substring in the path.
        Dim oldExtension As String = fileName.Substring(fileName.Length - 4)
        If gFileType = FileType.XMLVersion1 Then
            Return fileName.Replace(oldExtension, "toVersion2.xml")
        Else
            Return fileName.Replace(oldExtension, ".xml")
        End If
    End Function

    Public MustOverride Function Import(ByVal fileName As String) As Boolean

    ''' <summary>
    ''' Returns the path of the sorted work file; for example, "data.740" gives "dataWork.txt". Any
    ''' fileType other than "T" or "I" is parsed as transaction data.
    ''' </summary>
    Public Function SortFileContents(ByVal fileName As String, ByVal fileType As String) As String
        Dim fileReader As New IO.StreamReader(fileName)
        Dim sortedList As New Generic.SortedDictionary(Of String, String)
        Dim textLine As String
        Dim recordLength As Integer
        Dim oldExtension As String = fileName.Substring(fileName.Length - 4)
        Dim sortFileName As String = fileName.Replace(oldExtension, "Work.txt")
        Dim rawData As BaseRawData

        Select Case fileType
            Case "T"
                recordLength = TRANSACTIONCARDWIDTH
            Case "I"
                recordLength = INVENTORYCARDWIDTH
            Case Else
                recordLength = TRANSACTIONCARDWIDTH
        End Select
        Try
        ' Skips leading blank lines. Each line is padded, cut to recordLength and trimmed, so a
        ' 95-character line keeps only its first 80 characters. If the file has only blank lines,
        ' textLine ends as Nothing and the main loop never runs.
        Do
            textLine = fileReader.ReadLine()
            If textLine IsNot Nothing Then textLine = textLine.PadRight(recordLength).Substring(0, recordLength).Trim
            If textLine Is Nothing Then Exit Do
        Loop While textLine.Trim.Length = 0
        ' Reading stops at end of file or at the first line that trims to a single character;
        ' blank lines inside the file are skipped by the inner loop below.
        Do While textLine IsNot Nothing AndAlso textLine.Trim.Length <> 0 AndAlso textLine.Trim.Length > 1 AndAlso (Asc(textLine.PadRight(1).Substring(0, 1)) > 32 Or Asc(textLine.PadRight(1).Substring(0, 1)) < 126)
            If textLine.Trim.Length > 0 Then
                Select Case fileType
                    Case "T"
                        rawData = New RawTransactionData(textLine)
                    Case "I"
                        rawData = New RawInventoryData(textLine)
                    Case Else
                        rawData = New RawTransactionData(textLine)
                End Select
                Dim existingLine As String = ""
                ' If the ID is already present, the record is told about the collision before Add.
                ' If Add still throws for a repeated key, the line is stored under DuplicateID
                ' instead, and a clash on that key too propagates out of the method.
                If sortedList.TryGetValue(rawData.ID, existingLine) Then
                    rawData.CollisionDetected()
                End If
                Try
                    sortedList.Add(rawData.ID, rawData.DataLine)
                Catch ex As ArgumentException
                    sortedList.Add(rawData.DuplicateID, rawData.DataLine)
                End Try
            End If
            Do
                textLine = fileReader.ReadLine()
                If textLine IsNot Nothing Then textLine = textLine.PadRight(recordLength).Substring(0, recordLength).Trim
            Loop While textLine IsNot Nothing AndAlso textLine.Trim.Length = 0
        Loop
        Finally
            fileReader.Close()
        End Try

        ' SortedDictionary enumerates in ascending key order under the default string comparer.
        ' Only the data lines are written; the keys are dropped.
        Using fileWriter As New IO.StreamWriter(sortFileName)
            For Each entry As KeyValuePair(Of String, String) In sortedList
                fileWriter.WriteLine(entry.Value)
            Next
            fileWriter.Close()
        End Using

        Return sortFileName
    End Function

    Protected Overridable Sub InitXML()
        mvarDoc = New XmlDocument()
    End Sub

    Protected Overridable Sub InitXMLAfter()
        ' Version 1 output carries no VERSION attribute. For other versions a subclass must
        ' already have set mvarRootNode to an element, or the cast below fails.
        If mvarVersion = Utilities.XmlVersion.Version1 Then Exit Sub

        ' set VERSION here
        ' Note: it is too late to use mvarRootNode to set VERSION
        ' because mvarRootNode points to a field in the XML object model
        ' instead, will use the low-level XmlElement object to set VERSION
        Dim root As XmlElement = mvarRootNode
        root.SetAttribute("VERSION", mvarVersion.ToString)

    End Sub

End Class
