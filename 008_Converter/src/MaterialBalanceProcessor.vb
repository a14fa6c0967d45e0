''' <summary>
''' Turns material balance reports into an XML document, reading either fixed-width card text or an
''' older XML layout. Import picks the reader from gFileType. The text reader fills a Balance from a
''' header line, detail lines starting with 3 or 4, and concise note lines starting with 6. It hands
''' the Balance to WriteXML whenever the 22 characters after the first column change, and once more
''' at the end. WriteXML chooses the Version1 or Version2 element layout from mvarVersion, and both
''' hang a new MATERIALBALANCE element under the root that InitXML made in mvarDoc. Parsing and
''' writing steps return False instead of throwing, and Import stops reading at the first False.
''' </summary>
Public NotInheritable Class MaterialBalanceProcessor
    Inherits BaseProcessor
    ''' <summary>
    ''' Default Constructor.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Initialize the XML Document.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub InitXML()
        ' The root is created from mvarDoc between the two base calls. Its name
        ' MATERIALBALANCEREPORT is the first step of the path ImportOldXML searches.
        MyBase.InitXML()
        mvarRootNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "MATERIALBALANCEREPORT", "")
        MyBase.InitXMLAfter()
    End Sub
    ''' <summary>
    ''' Write the XML Document.
    ''' </summary>
    ''' <param name="fileName">File name.</param>
    ''' <param name="header">Balance data.</param>
    ''' <returns>True, if successful.</returns>
    ''' <remarks></remarks>
    Public Function WriteXML(ByVal fileName As String, ByVal header As Balance) As Boolean
        ' Any version other than the two handled returns False without touching the document.
        Select Case mvarVersion
            Case Utilities.XmlVersion.Version1
                Return WriteXMLVersion1(fileName, header)
            Case Utilities.XmlVersion.Version2
                Return WriteXMLVersion2(fileName, header)
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Create a XML document from messages.
    ''' </summary>
    ''' <param name="filename">File name.</param>
    ''' <returns>True if successful.</returns>
    ''' <remarks></remarks>
    Public Function WriteXMLVersion1(ByVal fileName As String, ByVal header As Balance) As Boolean
        Dim theSummaryNode As Xml.XmlNode
        Dim theSummaryAttribute As Xml.XmlElement
        Dim theElementNode As Xml.XmlNode
        Dim theSequenceNumber As Int32
        Dim theIsotopeNode, theLineItemNode As Xml.XmlNode
        Dim theMaterial As BalanceMaterial
        Dim theConciseNote As ConciseNote
        Dim theConciseNoteNode As Xml.XmlNode
        Dim mustGenerateSequence As Boolean
        ' Any exception returns False. Nodes appended before the failure stay under the root,
        ' because each node is attached before its attributes are set.
        Try
            ' Summary Node.
            theSummaryNode = _
              mvarDoc.CreateNode(Xml.XmlNodeType.Element, "MATERIALBALANCE", "")
            ' Each call adds another MATERIALBALANCE under mvarRootNode, so several balances from
            ' one import end up as siblings in the same report.
            mvarRootNode.AppendChild(theSummaryNode)
            ' CreateNode with an Element type yields an XmlElement, so this narrowing succeeds.
            ' The same variable is then reused for whichever element is being filled.
            theSummaryAttribute = theSummaryNode
            ' Initialize the attributes.
            With header
                theSummaryAttribute.SetAttribute("RIS", .RIS)
                theSummaryAttribute.SetAttribute("STARTDATE", .StartDate)
                theSummaryAttribute.SetAttribute("ENDDATE", .EndDate)
                theSummaryAttribute.SetAttribute("CONCISENOTEIND", .ConciseNoteFlag)
                ' When set, line items are numbered by their position instead of by the material's
                ' own SequenceNumber.
                mustGenerateSequence = .GenerateSequence
                For Each theMaterial In .Materials
                    ' Creat the node.
                    theLineItemNode = _
                      mvarDoc.CreateNode(Xml.XmlNodeType.Element, "LINEITEM", "")
                    theSummaryNode.AppendChild(theLineItemNode)
                    theSummaryAttribute = theLineItemNode

                    ' Initialize the attributes
                    theSequenceNumber = theSequenceNumber + 1
                    ' The counter starts at 0 and rises once per material, so with generated
                    ' numbering the first LINEITEM gets "1", the third gets "3", and so on.
                    With theMaterial
                        If mustGenerateSequence Then
                            theSummaryAttribute.SetAttribute("SEQUENCENUMBER", theSequenceNumber.ToString)
                        Else
                            theSummaryAttribute.SetAttribute("SEQUENCENUMBER", .SequenceNumber)
                        End If
                        theSummaryAttribute.SetAttribute("DATACODE", .DataCode)
                        ' The material type comes from the header, so every line item of one
                        ' balance carries the same value. ImportOldXML reads it back into the
                        ' header.
                        theSummaryAttribute.SetAttribute("SUMMARYMATERIALTYPE", header.MaterialType)
                        theSummaryAttribute.SetAttribute("MBC", .MBC)
                        theSummaryAttribute.SetAttribute("PROCESSCODE", .ProcessCode)
                    End With


                    ' ELEMENT Node
                    theElementNode = _
                      mvarDoc.CreateNode(Xml.XmlNodeType.Element, "ELEMENT", "")
                    theLineItemNode.AppendChild(theElementNode)
                    theSummaryAttribute = theElementNode

                    ' Initialize attributes.
                    With theMaterial
                        theSummaryAttribute.SetAttribute("ELEMENTWEIGHT", .ElementWeight)
                        theSummaryAttribute.SetAttribute("TYPEINVENTORYCHANGE", .TypeInventoryChange)
                        theSummaryAttribute.SetAttribute("OTHERRIS", .OtherRIS)
                        theSummaryAttribute.SetAttribute("ENTRYSTATUS", .EntryStatus)
                    End With

                    ' ISOTOPE Node
                    theIsotopeNode = _
                      mvarDoc.CreateNode(Xml.XmlNodeType.Element, "ISOTOPE", "")
                    theElementNode.AppendChild(theIsotopeNode)
                    theSummaryAttribute = theIsotopeNode

                    ' Initialize attributes.
                    With theMaterial
                        ' ISOTOPE is nested inside ELEMENT, not directly in the line item.
                        ' ImportOldXML looks for ISOTOPEWEIGHT in the children of ELEMENT.
                        theSummaryAttribute.SetAttribute("ISOTOPEWEIGHT", .IsoWt)
                    End With

                    ' Insert the concise notes, if any belongs to this item.
                    For Each theConciseNote In header.ConciseNotes
                        ' Every note is scanned for every material. Notes without a sequence
                        ' number are skipped here and written later at balance level.
                        If theConciseNote.SequenceNumber.Length <> 0 Then
                            ' The match is an exact string comparison against the material's own
                            ' SequenceNumber, even when generated numbers were written above.
                            ' Padding must therefore agree: "12" does not match " 12". A note
                            ' whose number matches several materials is copied under each of them.
                            If theConciseNote.SequenceNumber = theMaterial.SequenceNumber Then
                                theConciseNoteNode = _
                                  mvarDoc.CreateNode(Xml.XmlNodeType.Element, "CONCISENOTE", "")
                                theLineItemNode.AppendChild(theConciseNoteNode)
                                theSummaryAttribute = theConciseNoteNode
                                ' Initialize attributes.
                                With theConciseNote
                                    theSummaryAttribute.SetAttribute("SEQUENCENUMBER", .SequenceNumber)
                                    theSummaryAttribute.SetAttribute("LINENUMBER", .LineNumber)
                                    theSummaryAttribute.SetAttribute("ENTRYREFERENCE", .EntryReference)
                                    theSummaryAttribute.SetAttribute("TEXTOFCONCISENOTE", .ConciseNoteText)
                                End With
                            End If
                        End If
                    Next theConciseNote

                Next theMaterial


                ' Global Concise Notes
                For Each theConciseNote In header.ConciseNotes
                    ' These notes are appended to the summary node after all line items, so in
                    ' document order they follow the items.
                    If theConciseNote.SequenceNumber.Length = 0 Then
                        theConciseNoteNode = _
                          mvarDoc.CreateNode(Xml.XmlNodeType.Element, "CONCISENOTE", "")
                        theSummaryNode.AppendChild(theConciseNoteNode)
                        theSummaryAttribute = theConciseNoteNode
                        ' Initialize attributes.
                        With theConciseNote
                            theSummaryAttribute.SetAttribute("SEQUENCENUMBER", .SequenceNumber)
                            theSummaryAttribute.SetAttribute("LINENUMBER", .LineNumber)
                            theSummaryAttribute.SetAttribute("ENTRYREFERENCE", .EntryReference)
                            theSummaryAttribute.SetAttribute("TEXTOFCONCISENOTE", .ConciseNoteText)
                        End With
                    End If
                Next theConciseNote

            End With

            ' Assign to document.
            With mvarDoc
                ' The root is attached to the document only after the balance is complete.
                .AppendChild(mvarRootNode)
            End With

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Builds the same tree as WriteXMLVersion1 with these differences. Items are named MATERIAL,
    ''' and MBC is written as MATERIALBALANCECATEGORY. The material type moves from the item to
    ''' ISOTOPE as MATERIALTYPE. ELEMENT and ISOTOPE each get an empty UNIT attribute. Item notes
    ''' carry the material's PROCESSCODE in place of SEQUENCENUMBER, and balance-level notes carry
    ''' no sequence number.
    ''' </summary>
    Public Function WriteXMLVersion2(ByVal fileName As String, ByVal header As Balance) As Boolean
        Dim theSummaryNode As Xml.XmlNode
        Dim theSummaryAttribute As Xml.XmlElement
        Dim theElementNode As Xml.XmlNode
        Dim theSequenceNumber As Int32
        Dim theIsotopeNode, theLineItemNode As Xml.XmlNode
        Dim theMaterial As BalanceMaterial
        Dim theConciseNote As ConciseNote
        Dim theConciseNoteNode As Xml.XmlNode
        Dim mustGenerateSequence As Boolean
        Try
            ' Summary Node.
            theSummaryNode = _
              mvarDoc.CreateNode(Xml.XmlNodeType.Element, "MATERIALBALANCE", "")
            mvarRootNode.AppendChild(theSummaryNode)
            theSummaryAttribute = theSummaryNode
            ' Initialize the attributes.
            With header
                theSummaryAttribute.SetAttribute("RIS", .RIS)
                theSummaryAttribute.SetAttribute("STARTDATE", .StartDate)
                theSummaryAttribute.SetAttribute("ENDDATE", .EndDate)
                theSummaryAttribute.SetAttribute("CONCISENOTEIND", .ConciseNoteFlag)
                mustGenerateSequence = .GenerateSequence
                For Each theMaterial In .Materials
                    ' Creat the node.
                    theLineItemNode = _
                      mvarDoc.CreateNode(Xml.XmlNodeType.Element, "MATERIAL", "")
                    theSummaryNode.AppendChild(theLineItemNode)
                    theSummaryAttribute = theLineItemNode

                    ' Initialize the attributes
                    theSequenceNumber = theSequenceNumber + 1
                    With theMaterial
                        If mustGenerateSequence Then
                            theSummaryAttribute.SetAttribute("SEQUENCENUMBER", theSequenceNumber.ToString)
                        Else
                            theSummaryAttribute.SetAttribute("SEQUENCENUMBER", .SequenceNumber)
                        End If
                        theSummaryAttribute.SetAttribute("DATACODE", .DataCode)
                        theSummaryAttribute.SetAttribute("MATERIALBALANCECATEGORY", .MBC)
                        theSummaryAttribute.SetAttribute("PROCESSCODE", .ProcessCode)
                    End With


                    ' ELEMENT Node
                    theElementNode = _
                      mvarDoc.CreateNode(Xml.XmlNodeType.Element, "ELEMENT", "")
                    theLineItemNode.AppendChild(theElementNode)
                    theSummaryAttribute = theElementNode

                    ' Initialize attributes.
                    With theMaterial
                        theSummaryAttribute.SetAttribute("ELEMENTWEIGHT", .ElementWeight)
                        theSummaryAttribute.SetAttribute("TYPEINVENTORYCHANGE", .TypeInventoryChange)
                        theSummaryAttribute.SetAttribute("OTHERRIS", .OtherRIS)
                        theSummaryAttribute.SetAttribute("ENTRYSTATUS", .EntryStatus)
                        theSummaryAttribute.SetAttribute("UNIT", "")
                    End With

                    ' ISOTOPE Node
                    theIsotopeNode = _
                      mvarDoc.CreateNode(Xml.XmlNodeType.Element, "ISOTOPE", "") ''''  adding isotope
                    theElementNode.AppendChild(theIsotopeNode)
                    theSummaryAttribute = theIsotopeNode

                    ' Initialize attributes.
                    With theMaterial
                        theSummaryAttribute.SetAttribute("MATERIALTYPE", header.MaterialType)
                        theSummaryAttribute.SetAttribute("ISOTOPEWEIGHT", .IsoWt)
                        theSummaryAttribute.SetAttribute("UNIT", "")
                    End With

                    ' Insert the concise notes, if any belongs to this item.
                    For Each theConciseNote In header.ConciseNotes
                        ' Notes are placed by the same exact SequenceNumber comparison as in
                        ' Version1, although the number itself is not written out.
                        If theConciseNote.SequenceNumber.Length <> 0 Then
                            If theConciseNote.SequenceNumber = theMaterial.SequenceNumber Then
                                theConciseNoteNode = _
                                  mvarDoc.CreateNode(Xml.XmlNodeType.Element, "CONCISENOTE", "")
                                theLineItemNode.AppendChild(theConciseNoteNode)
                                theSummaryAttribute = theConciseNoteNode
                                ' Initialize attributes.
                                With theConciseNote
                                    ' The process code comes from the matched material, not from
                                    ' the note.
                                    theSummaryAttribute.SetAttribute("PROCESSCODE", theMaterial.ProcessCode)
                                    theSummaryAttribute.SetAttribute("LINENUMBER", .LineNumber)
                                    theSummaryAttribute.SetAttribute("ENTRYREFERENCE", .EntryReference)
                                    theSummaryAttribute.SetAttribute("TEXTOFCONCISENOTE", .ConciseNoteText)
                                End With
                            End If
                        End If
                    Next theConciseNote

                Next theMaterial


                ' Global Concise Notes
                For Each theConciseNote In header.ConciseNotes
                    If theConciseNote.SequenceNumber.Length = 0 Then
                        theConciseNoteNode = _
                          mvarDoc.CreateNode(Xml.XmlNodeType.Element, "CONCISENOTE", "")
                        theSummaryNode.AppendChild(theConciseNoteNode)
                        theSummaryAttribute = theConciseNoteNode
                        ' Initialize attributes.
                        With theConciseNote
                            theSummaryAttribute.SetAttribute("LINENUMBER", .LineNumber)
                            theSummaryAttribute.SetAttribute("ENTRYREFERENCE", .EntryReference)
                            theSummaryAttribute.SetAttribute("TEXTOFCONCISENOTE", .ConciseNoteText)
                        End With
                    End If
                Next theConciseNote

            End With

            ' Assign to document.
            With mvarDoc
                .AppendChild(mvarRootNode)
            End With

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds a Balance for each MATERIALBALANCE element of a file in the Version1 layout, using
    ''' the attribute names WriteXMLVersion1 writes. It passes each Balance to WriteXML before
    ''' starting on the next one. The same fileName goes to WriteXML.
    ''' </summary>
    Private Function ImportOldXML(ByVal fileName As String) As Boolean
        Dim xmlDoc As New Xml.XmlDocument
        Dim theImportHeader As New Balance
        Dim mustContinue As Boolean = True
        Try
            ' An unreadable or malformed file throws here and is reported as False by the catch
            ' below.
            xmlDoc.Load(fileName)

            ' Find the highest level node - Material Balance
            For Each theChildNode As Xml.XmlNode In xmlDoc.SelectNodes("MATERIALBALANCEREPORT/MATERIALBALANCE")
                ' Get the New Balance
                With theImportHeader
                    ' Attribute names are upper-cased before matching, so their case does not
                    ' matter. Attributes not listed are ignored.
                    For Each theAttribute As Xml.XmlAttribute In theChildNode.Attributes
                        Select Case theAttribute.Name.ToUpper
                            Case "RIS"
                                .RIS = theAttribute.Value
                            Case "STARTDATE"
                                .StartDate = theAttribute.Value
                            Case "ENDDATE"
                                .EndDate = theAttribute.Value
                            Case "CONCISENOTEIND"
                                .ConciseNoteFlag = theAttribute.Value
                        End Select
                    Next
                    ' Get the details
                    For Each theDetailNode As Xml.XmlNode In theChildNode.ChildNodes
                        ' Balance-wide concise notes
                        If theDetailNode.Name = "CONCISENOTE" Then
                            ' Direct CONCISENOTE children are balance-wide notes. ConciseNote
                            ' reads its own attributes, and the material path is skipped.
                            .ConciseNotes.Add(New ConciseNote)
                            DirectCast(.ConciseNotes(.ConciseNotes.Count), ConciseNote).ReadAttributes(theDetailNode)
                            Continue For
                        End If
                        ' Items
                        .Materials.Add(New BalanceMaterial)
                        ' Every other child of MATERIALBALANCE, whatever its name, is taken as a
                        ' line item. Indexing by Count fetches the item just added, so the
                        ' collection is indexed from 1.
                        With DirectCast(.Materials(.Materials.Count), BalanceMaterial)
                            For Each theAttribute As Xml.XmlAttribute In theDetailNode.Attributes
                                Select Case theAttribute.Name.ToUpper
                                    Case "DATACODE"
                                        .DataCode = theAttribute.Value
                                    Case "SUMMARYMATERIALTYPE"
                                        ' The material type belongs to the header, so if line
                                        ' items disagree the last one read wins.
                                        theImportHeader.MaterialType = theAttribute.Value
                                    Case "MBC"
                                        .MBC = theAttribute.Value
                                    Case "SEQUENCENUMBER"
                                        ' The number read here becomes the material's own
                                        ' SequenceNumber, so numbers generated by a previous
                                        ' WriteXML are kept on the next write.
                                        .SequenceNumber = theAttribute.Value
                                End Select
                            Next
                            For Each theDetailChildNode As Xml.XmlNode In theDetailNode.ChildNodes
                                ' Unlike attribute names, child element names are compared
                                ' case-sensitively.
                                Select Case theDetailChildNode.Name
                                    Case "ELEMENT"
                                        For Each theAttribute As Xml.XmlAttribute In theDetailChildNode.Attributes
                                            Select Case theAttribute.Name.ToUpper
                                                Case "ELEMENTWEIGHT"
                                                    .ElementWeight = theAttribute.Value
                                                Case "TYPEINVENTORYCHANGE"
                                                    .TypeInventoryChange = theAttribute.Value
                                                Case "OTHERRIS"
                                                    .OtherRIS = theAttribute.Value
                                                Case "ENTRYSTATUS"
                                                    .EntryStatus = theAttribute.Value
                                            End Select

                                        Next
                                        ' Isotope Children.
                                        For Each theElementChild As Xml.XmlNode In theDetailChildNode.ChildNodes
                                            ' Every child of ELEMENT is checked, not only ISOTOPE.
                                            ' If several carry ISOTOPEWEIGHT, the last one wins.
                                            For Each theAttribute As Xml.XmlAttribute In theElementChild.Attributes
                                                Select Case theAttribute.Name.ToUpper
                                                    Case "ISOTOPEWEIGHT"
                                                        .IsoWt = theAttribute.Value
                                                End Select
                                            Next
                                        Next

                                    ' Notes nested in an item go into the balance-wide list, as
                                    ' the text import does. WriteXML puts them back under items by
                                    ' matching SequenceNumber.
                                    Case "CONCISENOTE"
                                        ' Item belongs to a new concise note.
                                        theImportHeader.ConciseNotes.Add(New ConciseNote)
                                        DirectCast(theImportHeader.ConciseNotes(theImportHeader.ConciseNotes.Count), ConciseNote).ReadAttributes(theDetailChildNode)
                                End Select
                            Next
                        End With

                    Next
                End With
                ' Write the previous header to file.
                mustContinue = WriteXML(fileName, theImportHeader)
                ' A fresh Balance keeps the next MATERIALBALANCE from inheriting the materials and
                ' notes of the one just written. A failed write ends the import at once.
                If mustContinue Then
                    theImportHeader = New Balance
                Else
                    Return mustContinue
                End If
            Next
            ' A file with no MATERIALBALANCE elements writes nothing and still returns True.
            Return mustContinue
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Import a Material Balance file.
    ''' </summary>
    ''' <param name="fileName">File name.</param>
    ''' <returns>True if successful.</returns>
    ''' <remarks>Read the text file.</remarks>
    Public Overrides Function Import(ByVal fileName As String) As Boolean
        ' gFileType is read as shared state. Every file type other than XMLVersion1 is parsed as
        ' card text.
        If gFileType = Utilities.FileType.XMLVersion1 Then
            Return ImportOldXML(fileName)
        End If
        Dim theBalance As New Balance
        ' The reader is opened before the Try, so a missing or locked file throws to the caller
        ' instead of returning False.
        Dim theStream As New IO.StreamReader(fileName)
        Dim theRecord, prevLineIdentifier As String
        Dim resetWriteFile As Boolean
        Dim mustContinue As Boolean = True
        Dim writeFileDone As Boolean = True
        Try
            ' Holds the 22-character key of the line that started the current balance.
            prevLineIdentifier = "" ' Reset for this import.
            ' Skips leading blank lines. Each line is cut to MATERIALBALANCECARDWIDTH and trimmed.
            ' If the file is empty or blank, ReadLine returns Nothing, the Trim in the loop test
            ' throws, and Import returns False.
            Do
                theRecord = theStream.ReadLine()
                If theRecord IsNot Nothing Then
                    ' Trim also removes leading spaces, so the fixed column positions below count
                    ' from the first non-blank character.
                    theRecord = theRecord.PadRight(MATERIALBALANCECARDWIDTH).Substring(0, MATERIALBALANCECARDWIDTH).Trim
                End If
            Loop While theRecord.Trim.Length = 0
            If theRecord IsNot Nothing Then
                ' The line is padded again after trimming so that the fixed-position Substring
                ' calls have room.
                theRecord = theRecord.PadRight(MATERIALBALANCECARDWIDTH)
                ' The first non-blank line is always taken as the balance header, whatever its
                ' first character.
                mustContinue = GetCommonLineInfo(theRecord, theBalance, prevLineIdentifier)
            End If
            ' Read the other lines until a new header line is encountered.
            While theRecord IsNot Nothing AndAlso mustContinue
                ' Cleared on every pass, so at loop exit it is True only if that pass's flush or
                ' new header failed.
                resetWriteFile = False
                If theRecord.Trim.Length > 0 Then
                    theRecord = theRecord.PadRight(MATERIALBALANCECARDWIDTH)
                    ' Lines starting with any other character add nothing to the balance.
                    Select Case theRecord.Chars(0)
                        Case "3"c, "4"c
                            mustContinue = ImportDetail(theRecord, theBalance)
                        Case "6"c
                            mustContinue = ImportConciseNote(theRecord, theBalance)
                    End Select
                End If
                ' Reads ahead to the next non-blank line, or to Nothing at end of file, which ends
                ' the outer loop.
                Do
                    theRecord = theStream.ReadLine()
                    If theRecord IsNot Nothing Then
                        theRecord = theRecord.PadRight(MATERIALBALANCECARDWIDTH).Substring(0, MATERIALBALANCECARDWIDTH).Trim
                    End If
                Loop While theRecord IsNot Nothing AndAlso theRecord.Trim.Length = 0
                ' Lines shorter than 23 characters after trimming cannot hold a full key, so they
                ' never start a new balance.
                If mustContinue AndAlso theRecord IsNot Nothing AndAlso LineIsLongEnough(theRecord) Then
                    ' Any line, whether detail or note, whose key differs from the current
                    ' header's starts a new balance. The current one is written, and the new line
                    ' fills the header fields. The next pass then also imports that line by its
                    ' first character.
                    If Not prevLineIdentifier.Equals(DetermineLineID(theRecord)) Then
                        resetWriteFile = True
                        mustContinue = WriteXML(fileName, theBalance)
                        If mustContinue Then
                            theBalance = New Balance
                            mustContinue = GetCommonLineInfo(theRecord, theBalance, prevLineIdentifier)
                        End If
                    End If
                End If
            End While
            ' Skipped only when the last flush or header read failed; otherwise the final balance
            ' is written here.
            If Not resetWriteFile Then writeFileDone = WriteXML(fileName, theBalance)
            ' Both reading and the final write must succeed. A parse failure still lets the
            ' balance read so far be written, but Import returns False.
            Return mustContinue AndAlso writeFileDone
        Catch ex As Exception
            Return False
        Finally
            ' Closes the reader on success, on a caught exception and on an early return.
            theStream.Close()
        End Try

    End Function
    ''' <summary>
    ''' Determines if a line's length enables it to carry information.
    ''' </summary>
    ''' <param name="line">The line.</param>
    ''' <returns>True, if the line is of sufficient length.</returns>
    ''' <remarks></remarks>
    Private Shared Function LineIsLongEnough(ByVal line As String) As Boolean
        ' Twenty-three characters is the least DetermineLineID needs, because it reads up to
        ' zero-based position 22.
        If line.Length < 23 Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Determines if a line is a common header or not.
    ''' </summary>
    ''' <param name="line">Line to test.</param>
    ''' <returns>True, if line is a common header line.</returns>
    ''' <remarks></remarks>
    Private Shared Function DetermineLineID(ByVal line As String) As String
        ' Positions 1 to 22 (zero-based) are exactly the span GetCommonLineInfo splits into RIS,
        ' material type, start date and end date: 4 + 2 + 8 + 8 = 22. Lines of one balance
        ' therefore share this key.
        Return line.Substring(1, 22)
    End Function
    ''' <summary>
    ''' Fills the component's common header information.
    ''' </summary>
    ''' <param name="line">The line which carries the information.</param>
    ''' <param name="header">The component in which to populate infomation.</param>
    ''' <param name="lineIdentifier">Contains line identifier for the line. For comparison against next header line.</param>
    ''' <returns>True, if the information was successfully transferred.</returns>
    ''' <remarks></remarks>
    Private Shared Function GetCommonLineInfo(ByVal line As String, ByVal header As Balance, ByRef lineIdentifier As String) As Boolean
        ' A line too short for these Substring calls returns False. In that case lineIdentifier
        ' keeps its previous value.
        Try
            With header
                ' Fixed positions: RIS is 1-4, material type 5-6, start date 7-14 and end date
                ' 15-22.
                .RIS = line.Substring(1, 4)
                .MaterialType = line.Substring(5, 2)
                .StartDate = line.Substring(7, 8)
                .EndDate = line.Substring(15, 8)
            End With
            ' Returned through ByRef so Import can compare later lines against this header.
            lineIdentifier = DetermineLineID(line)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Import a detailed line into Balance object.
    ''' </summary>
    ''' <param name="record">Line to import.</param>
    ''' <param name="header">Balance object to import into.</param>
    ''' <returns>True, if successful.</returns>
    ''' <remarks></remarks>
    Private Shared Function ImportDetail(ByVal record As String, ByVal header As Balance) As Boolean
        ' The material is added before parsing. If a Substring throws part-way, the partly filled
        ' material stays in the balance and False is returned.
        Try
            With header
                .Materials.Add(New BalanceMaterial)
                ' The collection is indexed from 1, so Count fetches the material just added.
                With DirectCast(.Materials.Item(.Materials.Count), BalanceMaterial)
                    ' The data code is the record type character, so it is 3 or 4 when called from
                    ' Import.
                    .DataCode = record.Substring(0, 1)
                    ' Fixed positions: element weight is 23-35, isotope weight 36-48, MBC 49-50,
                    ' other RIS 51-54, inventory change type 55-56 and entry status 57.
                    .ElementWeight = record.Substring(23, 13)
                    .IsoWt = record.Substring(36, 13)
                    .MBC = record.Substring(49, 2)
                    .OtherRIS = record.Substring(51, 4)
                    .TypeInventoryChange = record.Substring(55, 2)
                    .EntryStatus = record.Substring(57, 1)
                    ' For Column80Version1, position 58 sets the balance-wide concise note flag,
                    ' so the last detail line read decides it. The sequence number at 80-85 is
                    ' read only when the line reaches 86 characters. That depends on
                    ' MATERIALBALANCECARDWIDTH, because Import cuts every line to that width.
                    If gFileType = Utilities.FileType.Column80Version1 Then
                        header.ConciseNoteFlag = record.Substring(58, 1)
                        If record.Length >= 86 Then .SequenceNumber = record.Substring(80, 6)
                    Else
                        ' In the other formats the sequence number sits at 74-79, just after the
                        ' process code.
                        .SequenceNumber = record.Substring(74, 6)
                    End If
                    ' The process code is at position 73 in both formats.
                    .ProcessCode = record.Substring(73, 1)
                End With
            End With
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Import a concise note line into Balance object.
    ''' </summary>
    ''' <param name="record">Line to import</param>
    ''' <param name="header">Balance object to import into.</param>
    ''' <returns>True, if successful.</returns>
    ''' <remarks></remarks>
    Private Shared Function ImportConciseNote(ByVal record As String, ByVal header As Balance) As Boolean
        Try
            With header
                ' Like details, the note is added before parsing, so a failed Substring leaves it
                ' in the list half filled.
                .ConciseNotes.Add(New ConciseNote)
                With DirectCast(.ConciseNotes.Item(.ConciseNotes.Count), ConciseNote)
                    ' Fixed positions: entry reference is 23-38, line number 39-40 and note text
                    ' 41-79.
                    .EntryReference = record.Substring(23, 16)
                    .LineNumber = record.Substring(39, 2)
                    .ConciseNoteText = record.Substring(41, 39)
                    ' Without at least 86 characters, the note keeps the SequenceNumber a new
                    ' ConciseNote starts with. WriteXML treats an empty one as a balance-level
                    ' note.
                    If record.Length >= 86 Then .SequenceNumber = record.Substring(80, 6)
                End With
            End With
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function
End Class
