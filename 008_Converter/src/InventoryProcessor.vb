' Converts physical inventory data into XML. The input is either an 80-column card file in one of
' two layouts or XML in an older nested layout. Import picks the path from Utilities.gFileType,
' and both paths fill InventoryReportDate objects that hold materials and concise notes. The card
' path sorts the file, groups consecutive lines by a 12-character date-plus-RIS identifier, and
' sends each line, by its first character, to a record parser that appends to or updates the most
' recent material. Each finished report goes through WriteXML, which chooses the output layout
' from mvarVersion and appends one INVENTORY element under the PHYSICALINVENTORY root that InitXML
' creates.
Option Explicit On 

Public NotInheritable Class InventoryProcessor
    Inherits BaseProcessor

    'Constants used in parsing the 80 column file
    Const SEQUENCENUMBERSTART As Integer = 75
    ''' <summary>
    ''' In the version 1 card layout the sequence number occupies zero-based columns 75 through 79,
    ''' the last five of an 80-column card; the version 2 parsers instead use offset 74 with length
    ''' 6, columns 74 through 79.
    ''' </summary>
    Const SEQUENCENUMBERLENGTH As Integer = 5

    ''' <summary>
    ''' Creates the PHYSICALINVENTORY root that every WriteXML call appends its INVENTORY element
    ''' to, placed between the base class's InitXML and InitXMLAfter calls.
    ''' </summary>
    Protected Overloads Overrides Sub InitXML()
        MyBase.InitXML()
        mvarRootNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "PHYSICALINVENTORY", "")
        MyBase.InitXMLAfter()
    End Sub

    ''' <summary>
    ''' One call writes one report. A version other than Version1 or Version2 writes nothing and
    ''' returns False.
    ''' </summary>
    Public Overloads Function WriteXML(ByVal fileName As String, ByVal header As InventoryReportDate) As Boolean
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
    ''' Builds the version 1 layout. INVENTORY carries RIS, DATE and CONCISENOTEIND, and each
    ''' material becomes LINEITEM &gt; ELEMENT &gt; MATERIAL &gt; ISOTOPE, with matching concise
    ''' notes nested inside MATERIAL. Any exception ends the build and returns False.
    ''' </summary>
    Public Function WriteXMLVersion1(ByVal fileName As String, ByVal header As InventoryReportDate) As Boolean

        Dim xmlElement As Xml.XmlElement
        Dim xmlNode As Xml.XmlNode

        Try
            Dim inventoryNode As Xml.XmlNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "INVENTORY", "")
            Dim lineItemNode As Xml.XmlNode
            Dim materialNode As Xml.XmlNode
            Dim isotopeNode As Xml.XmlNode
            Dim conciseNode As Xml.XmlNode
            Dim conciseNote As Converter.ConciseNote

            ' INVENTORY is attached to the root before it is filled, so every later append lands
            ' in the tree being built.
            mvarRootNode.AppendChild(inventoryNode)
            xmlElement = CType(inventoryNode, Xml.XmlElement)
            With header
                Dim sequenceNumber As Integer
                ' Read once for the whole report. When True, LINEITEMs are numbered 1, 2, 3 in
                ' material order instead of using each material's stored SequenceNumber. The
                ' parsers clear this flag as soon as a material has a non-empty sequence number.
                Dim generateSequence As Boolean = .GenerateSequence

                'Write the Inventory and.LineItem portion
                xmlElement.SetAttribute("RIS", .RIS)
                xmlElement.SetAttribute("DATE", .ReportDate)
                xmlElement.SetAttribute("CONCISENOTEIND", .ConciseNoteFlag)

                For Each material As Converter.InventoryMaterial In .Materials
                    'Write the LineItem portion
                    lineItemNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "LINEITEM", "")
                    inventoryNode.AppendChild(lineItemNode)
                    xmlElement = CType(lineItemNode, Xml.XmlElement)
                    ' Counts materials from one. With generated numbering, the third material's
                    ' LINEITEM gets SEQUENCENUMBER 3.
                    sequenceNumber += 1
                    With material
                        If generateSequence Then
                            xmlElement.SetAttribute("SEQUENCENUMBER", sequenceNumber.ToString)
                        Else
                            xmlElement.SetAttribute("SEQUENCENUMBER", .SequenceNumber)
                        End If
                        xmlElement.SetAttribute("NUMBEROFITEMS", .NumberOfItems)
                        xmlElement.SetAttribute("BATCH", .BatchName)

                        'Write the MATERIAL portion
                        materialNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "MATERIAL", "")
                        xmlElement = CType(materialNode, Xml.XmlElement)
                        xmlElement.SetAttribute("SUMMARYMATERIALTYPE", .SummaryMaterialType)
                        xmlElement.SetAttribute("PROJECT", .ProjectID)
                        xmlElement.SetAttribute("COEILINENUMBER", .CompCode)
                        xmlElement.SetAttribute("OWNER", .OwnerID)
                        xmlElement.SetAttribute("KEYMEASUREPOINT", .KeyMeasurePoint)
                        xmlElement.SetAttribute("MEASUREBASIS", .MeasureBasis)
                        xmlElement.SetAttribute("OTHERMEASUREPOINT", .OtherMeasurePoint)
                        xmlElement.SetAttribute("MEASUREMETHOD", .MeasureMethod)
                        xmlElement.SetAttribute("SCRAPPROGRAM", .ScrapProgram)
                        xmlElement.SetAttribute("ENTRYSTATUS", .EntryStatus)
                        xmlElement.SetAttribute("PROCESSCODE", .ProcessCode)

                        'Write the  ELEMENT portion
                        xmlNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "ELEMENT", "")
                        ' In this layout MATERIAL is nested inside ELEMENT, the reverse of version
                        ' 2, and ELEMENT hangs under LINEITEM.
                        xmlNode.AppendChild(materialNode)
                        lineItemNode.AppendChild(xmlNode)
                        xmlElement = CType(xmlNode, Xml.XmlElement)
                        xmlElement.SetAttribute("ELEMENTWEIGHT", .ElementWeight)

                        'Write the  ISOTOPE portion
                        isotopeNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "ISOTOPE", "")
                        materialNode.AppendChild(isotopeNode)
                        xmlElement = CType(isotopeNode, Xml.XmlElement)
                        xmlElement.SetAttribute("WEIGHTPERCENT", .IsoPct)
                        xmlElement.SetAttribute("ISOTOPEWEIGHT", .IsoWt)

                        'Write a CONCISENOTE for each one tied to this material

                        For Each conciseNote In header.ConciseNotes
                            ' Notes are linked by exact string equality, so "00002" and "2" do not
                            ' match, and one note is copied under every material sharing its
                            ' number. The comparison uses the material's stored number even when
                            ' generated numbers are written.
                            If conciseNote.SequenceNumber = material.SequenceNumber Then
                                conciseNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "CONCISENOTE", "")
                                materialNode.AppendChild(conciseNode)
                                xmlElement = CType(conciseNode, Xml.XmlElement)
                                With conciseNote
                                    xmlElement.SetAttribute("SEQUENCENUMBER", .SequenceNumber)
                                    xmlElement.SetAttribute("LINENUMBER", .LineNumber)
                                    xmlElement.SetAttribute("ENTRYREFERENCE", .EntryReference)
                                    xmlElement.SetAttribute("TEXTOFCONCISENOTE", .ConciseNoteText)
                                End With
                            End If
                        Next
                    End With
                Next

                'Write any remaining concise notes without sequence numbers 
                For Each conciseNote In .ConciseNotes
                    ' Notes with an empty sequence number go directly under INVENTORY, and when
                    ' there are no materials every note goes there. Example: materials 00001 and
                    ' 00002 with notes numbered 00002 and empty put the first note under the
                    ' second MATERIAL and the second under INVENTORY. A non-empty number that
                    ' matches no material is written nowhere.
                    If conciseNote.SequenceNumber.Length = 0 OrElse .Materials.Count = 0 Then
                        conciseNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "CONCISENOTE", "")
                        inventoryNode.AppendChild(conciseNode)
                        xmlElement = CType(conciseNode, Xml.XmlElement)
                        With conciseNote
                            xmlElement.SetAttribute("SEQUENCENUMBER", .SequenceNumber)
                            xmlElement.SetAttribute("LINENUMBER", .LineNumber)
                            xmlElement.SetAttribute("ENTRYREFERENCE", .EntryReference)
                            xmlElement.SetAttribute("TEXTOFCONCISENOTE", .ConciseNoteText)
                        End With
                    End If
                Next
            End With


            ' The root joins the document only after the report is complete. On later calls,
            ' appending the same root node moves it rather than adding a second document element.
            mvarDoc.AppendChild(mvarRootNode)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the version 2 layout. MATERIAL sits directly under INVENTORY with the line item and
    ''' material attributes plus LOCATION and SITEMBA. ELEMENT sits inside MATERIAL and ISOTOPE
    ''' inside ELEMENT, each with an empty UNIT. CONCISENOTEIND is not written in this layout.
    ''' </summary>
    Public Function WriteXMLVersion2(ByVal fileName As String, ByVal header As InventoryReportDate) As Boolean
        Dim xmlElement As Xml.XmlElement
        Dim xmlNode As Xml.XmlNode

        Try
            Dim inventoryNode As Xml.XmlNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "INVENTORY", "")
            Dim materialNode As Xml.XmlNode
            Dim isotopeNode As Xml.XmlNode
            Dim conciseNode As Xml.XmlNode
            Dim conciseNote As Converter.ConciseNote

            mvarRootNode.AppendChild(inventoryNode)
            xmlElement = CType(inventoryNode, Xml.XmlElement)
            With header
                Dim sequenceNumber As Integer
                Dim generateSequence As Boolean = .GenerateSequence

                'Write the Inventory and.LineItem portion
                xmlElement.SetAttribute("RIS", .RIS)
                xmlElement.SetAttribute("DATE", .ReportDate)

                For Each material As Converter.InventoryMaterial In .Materials
                    materialNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "MATERIAL", "")
                    inventoryNode.AppendChild(materialNode)
                    xmlElement = CType(materialNode, Xml.XmlElement)
                    ' Same numbering rule as version 1: the counter advances for each material and
                    ' is used only when generateSequence is True.
                    sequenceNumber += 1
                    With material
                        If generateSequence Then
                            xmlElement.SetAttribute("SEQUENCENUMBER", sequenceNumber.ToString)
                        Else
                            xmlElement.SetAttribute("SEQUENCENUMBER", .SequenceNumber)
                        End If
                        xmlElement.SetAttribute("NUMBEROFITEMS", .NumberOfItems)
                        xmlElement.SetAttribute("BATCH", .BatchName)
                        xmlElement.SetAttribute("PROJECT", .ProjectID)
                        xmlElement.SetAttribute("COEILINENUMBER", .CompCode)
                        xmlElement.SetAttribute("OWNER", .OwnerID)
                        xmlElement.SetAttribute("KEYMEASUREPOINT", .KeyMeasurePoint)
                        xmlElement.SetAttribute("MEASUREBASIS", .MeasureBasis)
                        xmlElement.SetAttribute("OTHERMEASUREPOINT", .OtherMeasurePoint)
                        xmlElement.SetAttribute("MEASUREMETHOD", .MeasureMethod)
                        xmlElement.SetAttribute("SCRAPPROGRAM", .ScrapProgram)
                        xmlElement.SetAttribute("ENTRYSTATUS", .EntryStatus)
                        xmlElement.SetAttribute("PROCESSCODE", .ProcessCode)
                        xmlElement.SetAttribute("LOCATION", .Location)
                        xmlElement.SetAttribute("SITEMBA", .SiteMBA)

                        'Write the  ELEMENT portion
                        xmlNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "ELEMENT", "")
                        materialNode.AppendChild(xmlNode)
                        xmlElement = CType(xmlNode, Xml.XmlElement)
                        xmlElement.SetAttribute("ELEMENTWEIGHT", .ElementWeight)
                        xmlElement.SetAttribute("UNIT", "")

                        'Write the  ISOTOPE portion
                        isotopeNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "ISOTOPE", "")
                        xmlNode.AppendChild(isotopeNode)
                        xmlElement = CType(isotopeNode, Xml.XmlElement)
                        ' The summary material type moves from MATERIAL to ISOTOPE, under the name
                        ' MATERIALTYPE, in this layout.
                        xmlElement.SetAttribute("MATERIALTYPE", .SummaryMaterialType)
                        xmlElement.SetAttribute("WEIGHTPERCENT", .IsoPct)
                        xmlElement.SetAttribute("ISOTOPEWEIGHT", .IsoWt)
                        xmlElement.SetAttribute("UNIT", "")

                        'Write a CONCISENOTE for each one tied to this material

                        For Each conciseNote In header.ConciseNotes
                            ' Same exact-string matching as version 1, but the note's
                            ' SEQUENCENUMBER attribute is not written; its parent MATERIAL
                            ' identifies the link.
                            If conciseNote.SequenceNumber = material.SequenceNumber Then
                                conciseNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "CONCISENOTE", "")
                                materialNode.AppendChild(conciseNode)
                                xmlElement = CType(conciseNode, Xml.XmlElement)
                                With conciseNote
                                    xmlElement.SetAttribute("LINENUMBER", .LineNumber)
                                    xmlElement.SetAttribute("ENTRYREFERENCE", .EntryReference)
                                    xmlElement.SetAttribute("TEXTOFCONCISENOTE", .ConciseNoteText)
                                End With
                            End If
                        Next
                    End With
                Next

                'Write any remaining concise notes without sequence numbers 
                For Each conciseNote In .ConciseNotes
                    ' Unlinked notes go under INVENTORY without a sequence number attribute, so
                    ' only their parent tells them apart from linked notes.
                    If conciseNote.SequenceNumber.Length = 0 OrElse .Materials.Count = 0 Then
                        conciseNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "CONCISENOTE", "")
                        inventoryNode.AppendChild(conciseNode)
                        xmlElement = CType(conciseNode, Xml.XmlElement)
                        With conciseNote
                            xmlElement.SetAttribute("LINENUMBER", .LineNumber)
                            xmlElement.SetAttribute("ENTRYREFERENCE", .EntryReference)
                            xmlElement.SetAttribute("TEXTOFCONCISENOTE", .ConciseNoteText)
                        End With
                    End If
                Next
            End With


            mvarDoc.AppendChild(mvarRootNode)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads XML in the nested LINEITEM/ELEMENT/MATERIAL/ISOTOPE shape back into
    ''' InventoryReportDate objects and rewrites each through WriteXML in the current mvarVersion
    ''' layout. It returns False at the first report that fails to write, or on any load or parse
    ''' exception. A file with no INVENTORY elements returns True and writes nothing.
    ''' </summary>
    Private Function ImportOldXML(ByVal fileName As String) As Boolean
        Dim doc As New Xml.XmlDocument
        Dim inventoryReportDate As New InventoryReportDate
        Dim result As Boolean = True
        Dim inventoryNodeList As Xml.XmlNodeList
        Dim inventoryNode As Xml.XmlNode
        Dim headerAttribute As Xml.XmlAttribute
        Dim lineItemNode As Xml.XmlNode
        Dim lineItemAttribute As Xml.XmlAttribute

        Dim materialNode As Xml.XmlNode
        Dim materialAttribute As Xml.XmlAttribute

        Dim elementNode As Xml.XmlNode
        Dim elementAttribute As Xml.XmlAttribute

        Dim isotopeNode As Xml.XmlNode
        Dim isotopeAttribute As Xml.XmlAttribute


        Try

            ' With no resolver, Load does not fetch external DTDs or entities that the file refers
            ' to.
            doc.XmlResolver = Nothing
            doc.Load(fileName)

            ' Only INVENTORY elements directly under a PHYSICALINVENTORY document element are
            ' read, and this path is case-sensitive.
            inventoryNodeList = doc.SelectNodes("PHYSICALINVENTORY/INVENTORY")
            For Each inventoryNode In inventoryNodeList

                With inventoryReportDate

                    'Get the INVENTORY attributes
                    For Each headerAttribute In inventoryNode.Attributes
                        ' Attribute names are compared upper-cased, so their case in the input
                        ' does not matter; element names further down are matched exactly.
                        Select Case headerAttribute.Name.ToUpper
                            Case "RIS"
                                .RIS = headerAttribute.Value
                            Case "DATE"
                                .ReportDate = headerAttribute.Value
                            Case "CONCISENOTEIND"
                                .ConciseNoteFlag = headerAttribute.Value
                           End Select
                    Next

                    ' Every child node of INVENTORY other than a CONCISENOTE starts a new material.
                    For Each lineItemNode In inventoryNode.ChildNodes
                        If lineItemNode.Name = "CONCISENOTE" Then
                            .ConciseNotes.Add(New ConciseNote)
                            ' The entry at index Count is the note just added, so ReadAttributes
                            ' fills that new entry from the node.
                            CType(.ConciseNotes.Item(.ConciseNotes.Count), ConciseNote).ReadAttributes(lineItemNode)
                            Continue For
                        End If
                        .Materials.Add(New InventoryMaterial)
                        With CType(.Materials.Item(.Materials.Count), InventoryMaterial)

                            'Get the LINEITEM Attributes
                            For Each lineItemAttribute In lineItemNode.Attributes

                                Select Case lineItemAttribute.Name.ToUpper

                                    ' Either attribute name fills SequenceNumber; if both appear,
                                    ' the later one in document order wins.
                                    Case "SEQUENCENUMBER", "LINENUMBER"
                                        .SequenceNumber = lineItemAttribute.Value
                                    Case "NUMBEROFITEMS"
                                        .NumberOfItems = lineItemAttribute.Value
                                    Case "BATCH"
                                        .BatchName = lineItemAttribute.Value
                                    Case "PROCESSCODE"
                                        .ProcessCode = lineItemAttribute.Value
                                End Select
                            Next
                            ' A non-zero length converts to True, so a single material with a
                            ' sequence number switches the whole report from generated numbers to
                            ' stored ones.
                            If (.SequenceNumber.Length) Then
                                inventoryReportDate.GenerateSequence = False
                            End If
                            'Process the  ELEMENT node
                            For Each elementNode In lineItemNode.ChildNodes
                                ' Element names are matched case-sensitively here, and children
                                ' other than ELEMENT and CONCISENOTE are ignored.
                                Select Case elementNode.Name
                                    Case "ELEMENT"
                                        'Get the ELEMENT attributes
                                        For Each elementAttribute In elementNode.Attributes
                                            Select Case elementAttribute.Name.ToUpper
                                                Case "ELEMENTWEIGHT"
                                                    .ElementWeight = elementAttribute.Value
                                            End Select
                                        Next

                                        ' Every child of ELEMENT is read as a MATERIAL and every
                                        ' child of that as an ISOTOPE, looking only for the listed
                                        ' attributes. Because all values land on the same
                                        ' material, a later node overwrites values from an earlier
                                        ' one.
                                        For Each materialNode In elementNode.ChildNodes
                                            'Get the MATERIAL attributes
                                            For Each materialAttribute In materialNode.Attributes
                                                Select Case materialAttribute.Name.ToUpper
                                                    Case "SUMMARYMATERIALTYPE"
                                                        .SummaryMaterialType = materialAttribute.Value
                                                    Case "PROJECT"
                                                        .ProjectID = materialAttribute.Value
                                                    Case "COEILINENUMBER"
                                                        .CompCode = materialAttribute.Value
                                                    Case "OWNER"
                                                        .OwnerID = materialAttribute.Value
                                                    Case "KEYMEASUREPOINT"
                                                        .KeyMeasurePoint = materialAttribute.Value
                                                    Case "MEASUREBASIS"
                                                        .MeasureBasis = materialAttribute.Value
                                                    Case "OTHERMEASUREPOINT"
                                                        .OtherMeasurePoint = materialAttribute.Value
                                                    Case "MEASUREMETHOD"
                                                        .MeasureMethod = materialAttribute.Value
                                                    Case "SCRAPPROGRAM"
                                                        .ScrapProgram = materialAttribute.Value
                                                    Case "ENTRYSTATUS"
                                                        .EntryStatus = materialAttribute.Value
                                                    Case "PROCESSCODE"
                                                        .ProcessCode = materialAttribute.Value
                                                End Select
                                            Next

                                            'Now process the ISOTOPE node
                                            For Each isotopeNode In materialNode.ChildNodes
                                                For Each isotopeAttribute In isotopeNode.Attributes
                                                    Select Case isotopeAttribute.Name.ToUpper
                                                        Case "WEIGHTPERCENT"
                                                            .IsoPct = isotopeAttribute.Value
                                                        Case "ISOTOPEWEIGHT"
                                                            .IsoWt = isotopeAttribute.Value
                                                    End Select
                                                Next
                                            Next
                                        Next

                                    ' A CONCISENOTE found under a line item joins the report-level
                                    ' list, not the material; WriteXML later links it back by
                                    ' sequence number.
                                    Case "CONCISENOTE"

                                        inventoryReportDate.ConciseNotes.Add(New ConciseNote)
                                        CType(inventoryReportDate.ConciseNotes.Item(inventoryReportDate.ConciseNotes.Count), ConciseNote).ReadAttributes(elementNode)
                                End Select
                            Next
                        End With
                    Next
                End With

                ' Each INVENTORY element is written as soon as it is parsed.
                result = WriteXML(fileName, inventoryReportDate)

                If result Then
                    ' A fresh report object keeps materials and notes from carrying into the next
                    ' INVENTORY element.
                    inventoryReportDate = New InventoryReportDate
                Else
                    Return result
                End If

            Next

            Return result

        Catch ex As Exception

            Return False
        End Try

    End Function

    Public Overrides Function Import(ByVal fileName As String) As Boolean
        ' Card files are sorted into a temporary file by SortFileContents, parsed, and that file
        ' is then deleted. Every other file type goes to the XML importer. Assigning to the
        ' function name supplies the return value.
        If Utilities.gFileType = Utilities.FileType.Column80Version1 OrElse Utilities.gFileType = Utilities.FileType.Column80Version2 Then
            Dim importFile As String
            importFile = SortFileContents(fileName, "I")
            Import = OriginalImport(importFile)
            System.IO.File.Delete(importFile)
        Else
            Return ImportOldXML(fileName)
        End If

    End Function

    'This  import can be used for import both version1 and version2
    Private Overloads Function OriginalImport(ByVal fileName As String) As Boolean
        ' Reads card lines in order and dispatches on the first character: 1 starts a material, 2
        ' and 3 fill it, 6 adds a concise note, and other codes are skipped. A report spans
        ' consecutive lines with the same 12-character identifier. When a different identifier
        ' arrives, pending records are applied, the report is written and a new report is seeded
        ' from that line. Processing stops once any parser or write returns False.
        Dim inputFile As System.IO.StreamReader
        Dim importLineSeqNum As String
        Dim PrintIt As Boolean
        Dim inventoryDate As New InventoryReportDate

        ' The reader is opened before the Try, and the Finally block closes it on both success and
        ' failure.
        inputFile = New System.IO.StreamReader(fileName)
        PrintIt = False

        Try
            Dim readString As String
            Dim caughtNewHeader As Boolean = False
            Dim result As Boolean = True
            Dim finalWriteResult As Boolean = True
            Dim previousLine As String = ""
            Dim secondRecord As String = Nothing
            Dim thirdRecord As String = Nothing
            Dim blankLineFound As Boolean

            importLineSeqNum = ""
            Do
                readString = inputFile.ReadLine()
                If Not readString Is Nothing Then
                    ' Each line is cut to INVENTORYCARDWIDTH and trimmed, so a line of only spaces
                    ' becomes empty and is skipped as blank.
                    readString = readString.PadRight(INVENTORYCARDWIDTH, CHR(32))
                    readString = readString.Substring(0, INVENTORYCARDWIDTH)
                    readString = readString.Trim
                End If
            Loop While Not readString Is Nothing AndAlso readString.Trim.Length = 0

            If Not readString Is Nothing Then
                readString = readString.PadRight(INVENTORYCARDWIDTH, CHR(32))
                ' The first non-blank line sets the report date, RIS and current identifier, which
                ' later lines are compared against.
                result = GetCommonLineInfo(readString, inventoryDate, importLineSeqNum)
                PrintIt = True
            End If

            'while not EOF
            Do While result AndAlso Not readString Is Nothing
                ' Reset on every pass so it records only whether this pass wrote a report; the
                ' final write after the loop depends on it.
                blankLineFound = False

                If readString.Trim.Length > 0 Then

                    readString = readString.PadRight(INVENTORYCARDWIDTH, CHR(32))

                    ' Lines whose first character is not 1, 2, 3 or 6 match no case and are
                    ' ignored.
                    Select Case readString.Chars(0)
                        Case "1"
                            'Inventory and Lineitem
                            result = ImportHeader(readString, inventoryDate)
                            caughtNewHeader = True
                            ' The pending records belong to the previous material.
                            secondRecord = Nothing
                            thirdRecord = Nothing

                        Case "2"
                            'Material/Concise Note
                            If Utilities.gFileType = Utilities.FileType.Column80Version1 Then
                                result = ImportDetail(readString, inventoryDate)
                            Else
                                ' For version 2, the type 2 record is applied at once together
                                ' with any pending type 3 record. It then stays pending so it can
                                ' be applied again with a following type 3 record, and the older
                                ' type 3 record is dropped.
                                secondRecord = readString
                                result = ImportDetail2And3(secondRecord, thirdRecord, inventoryDate)
                                secondRecord = readString
                                thirdRecord = Nothing
                            End If

                        Case "3"
                            'Material/Concise Note
                            If Utilities.gFileType = Utilities.FileType.Column80Version2 Then
                                thirdRecord = readString
                                ' Example for the sequence 1, 2, 3: the 2 line applies (2, none)
                                ' and stays pending; the 3 line applies (2, 3) and becomes the
                                ' only pending record; the report flush applies (none, 3). Repeats
                                ' rewrite the same values on the same material. In version 1
                                ' files, type 3 lines are ignored.
                                result = ImportDetail2And3(secondRecord, thirdRecord, inventoryDate)
                                thirdRecord = readString
                                secondRecord = Nothing
                            End If

                        Case "6"
                            'Concise note
                            result = ImportConciseNote(readString, inventoryDate)
                    End Select

                End If

                'read the next line.  If we've found a new header, write the previous header to the XML file
                Do
                    readString = inputFile.ReadLine
                    If Not readString Is Nothing Then
                        readString = readString.PadRight(INVENTORYCARDWIDTH, CHR(32))
                        readString = readString.Substring(0, INVENTORYCARDWIDTH)
                        readString = readString.Trim
                    End If
                    PrintIt = False
                    ' A non-empty line whose characters 1 to 12 differ from the current identifier
                    ' ends the report. A change in the RIS part alone (characters 9 to 12) is
                    ' enough. A non-empty trimmed line shorter than 13 characters makes Substring
                    ' throw, and the import returns False.
                    If Not String.IsNullOrEmpty(readString) AndAlso result AndAlso Not readString Is Nothing AndAlso Not importLineSeqNum.Equals(readString.Substring(1, 12)) Then
                        If Not secondRecord Is Nothing OrElse Not thirdRecord Is Nothing Then
                            ' Pending type 2 and 3 records must reach the old report's last
                            ' material before it is written; they are cleared so they do not reach
                            ' the new report.
                            result = ImportDetail2And3(secondRecord, thirdRecord, inventoryDate)
                            secondRecord = Nothing
                            thirdRecord = Nothing
                        End If

                        'Ready to write the header
                        blankLineFound = True
                        ' After a successful write, a new report is seeded from the line that
                        ' triggered the change.
                        result = WriteXML(fileName, inventoryDate)
                        If result Then
                            inventoryDate = New InventoryReportDate
                            result = GetCommonLineInfo(readString, inventoryDate, importLineSeqNum)
                        End If
                    End If

                Loop While Not readString Is Nothing AndAlso readString.Trim.Length = 0

                If Not readString Is Nothing Then previousLine = readString.Substring(1, 12) Else previousLine = ""

                ' Repeats the report-change test for the line just read. If the inner loop already
                ' switched reports, importLineSeqNum matches this line, so nothing is written
                ' twice. Lines under 12 characters skip the test.
                If result AndAlso Not readString Is Nothing AndAlso LineIsLongEnough(readString) AndAlso Not importLineSeqNum.Equals(DetermineLineID(readString)) Then

                    If Not secondRecord Is Nothing OrElse Not thirdRecord Is Nothing Then
                        result = ImportDetail2And3(secondRecord, thirdRecord, inventoryDate)
                        secondRecord = Nothing
                        thirdRecord = Nothing
                    End If

                    'Ready to write the header
                    blankLineFound = True
                    result = WriteXML(fileName, inventoryDate)
                    If result Then
                        inventoryDate = New InventoryReportDate
                        result = GetCommonLineInfo(readString, inventoryDate, importLineSeqNum)
                    End If
                End If

            Loop

            'Write the final inventoryDate object.
            If Not blankLineFound Then
                ' At end of file the last pass reads Nothing and writes nothing, so blankLineFound
                ' is False and the report still being built is written here.
                finalWriteResult = WriteXML(fileName, inventoryDate)
            End If

            ' True only when every parse, every in-loop write and this final write succeeded.
            Return result AndAlso finalWriteResult

        Catch ex As Exception
            Return False
        Finally
            inputFile.Close()
        End Try

    End Function

    Private Shared Function LineIsLongEnough(ByVal line As String) As Boolean
        ' Only a minimum of 12 characters is checked; shorter lines are treated as carrying no
        ' line identifier.
        If (line.Length < 12) Then Return False
        Return True
    End Function

    Private Shared Function DetermineLineID(ByVal line As String) As String
        ' The identifier is characters 1 to 12 (zero-based), the same span GetCommonLineInfo
        ' splits into the eight-character report date and the four-character RIS. Two lines
        ' therefore share a report exactly when both date and RIS match.
        Return line.Substring(1, 12)
    End Function

    ''' <summary>
    ''' Seeds a report from any card line, updating the header object in place and the caller's
    ''' identifier by reference. A line shorter than 13 characters makes Substring throw, and the
    ''' function returns False.
    ''' </summary>
    Private Shared Function GetCommonLineInfo(ByVal line As String, ByVal header As InventoryReportDate, ByRef lineIdentifier As String) As Boolean

        Try
            With header
                .ReportDate = line.Substring(1, 8)
                .RIS = line.Substring(9, 4)
            End With
            lineIdentifier = DetermineLineID(line)

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Handles a type 1 record by always appending a new material, which later 2, 3 and 6 records
    ''' attach to. Zero-based columns: material type 13 to 14, comp code 15 to 18, element weight 19
    ''' to 31, isotope weight 32 to 44, project 45 to 54, scrap program 55, isotope percent 60 to
    ''' 65, owner 67.
    ''' </summary>
    Private Shared Function ImportHeader(ByVal record As String, ByVal header As InventoryReportDate) As Boolean

        Try
            With header.Materials
                'start new header
                .Add(New InventoryMaterial)
                With CType(.Item(.Count), InventoryMaterial)
                    'Note that project, coil/line, owner, and material summary
                    'type are duplicated for each material under the header

                    'No measurement info on the header record
                    .SummaryMaterialType = record.Substring(13, 2)
                    .CompCode = record.Substring(15, 4)
                    .ElementWeight = record.Substring(19, 13)
                    .IsoWt = record.Substring(32, 13)
                    .ProjectID = record.Substring(45, 10)
                    .ScrapProgram = record.Substring(55, 1)
                    .IsoPct = record.Substring(60, 6)
                    .OwnerID = record.Substring(67, 1)
                    ' Version 1 takes the five-character sequence number at 75 to 79; version 2
                    ' takes the process code at 73 and a six-character number at 74 to 79.
                    If (Utilities.gFileType = Utilities.FileType.Column80Version1) Then
                        .SequenceNumber = record.Substring(SEQUENCENUMBERSTART, SEQUENCENUMBERLENGTH)
                    Else
                        .ProcessCode = record.Substring(73, 1)
                        .SequenceNumber = record.Substring(74, 6)
                    End If

                    If (.SequenceNumber.Length) Then header.GenerateSequence = False
                End With
            End With

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Handles a version 1 type 2 record, filling the batch, item count, measurement and entry
    ''' fields of a material. The caller pads the record to INVENTORYCARDWIDTH first; a record too
    ''' short for these fixed offsets makes Substring throw, and the function returns False.
    ''' </summary>
    Private Shared Function ImportDetail(ByVal record As String, ByVal header As InventoryReportDate) As Boolean

        Try
            With header.Materials
                If .Count = 0 Then
                    'start new material
                    .Add(New InventoryMaterial)
                Else
                    ' Sequence numbers are compared after trimming, so " 0003" and "0003 " match.
                    ' A match updates the material the header record began and overwrites fields
                    ' it set; a different number adds a new material. Example: after a header with
                    ' 00003, a detail with 00003 updates that material and one with 00004 adds
                    ' another.
                    If CType(.Item(.Count), InventoryMaterial).SequenceNumber.Trim <> record.Substring(SEQUENCENUMBERSTART, SEQUENCENUMBERLENGTH).Trim Then
                        .Add(New InventoryMaterial)
                    End If
                End If

                With CType(.Item(.Count), InventoryMaterial)
                    'Note that project, coil/line, owner, and material summary
                    'type are duplicated for each material under the header

                    .SummaryMaterialType = record.Substring(13, 2)
                    .CompCode = record.Substring(15, 4)
                    .BatchName = record.Substring(19, 16)   'contains batch name or blanks or LINE ON ARRIVAL
                    .NumberOfItems = record.Substring(35, 4)
                    .KeyMeasurePoint = record.Substring(39, 2)
                    .MeasureBasis = record.Substring(41, 1)
                    .OtherMeasurePoint = record.Substring(42, 2)
                    .MeasureMethod = record.Substring(44, 1)
                    .EntryStatus = record.Substring(45, 1)
                    ' ConciseNoteFlag is report-wide, so the last type 2 record read sets it.
                    header.ConciseNoteFlag = record.Substring(46, 1)
                    .ProcessCode = record.Substring(73, 1)
                    .SequenceNumber = record.Substring(SEQUENCENUMBERSTART, SEQUENCENUMBERLENGTH)

                    If (.SequenceNumber.Length) Then header.GenerateSequence = False

                End With
            End With

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Applies a version 2 type 2 record, a type 3 record, or both to the report's last material;
    ''' either may be Nothing. With no materials yet, the lookup throws and the function returns
    ''' False. Type 3 supplies Location at columns 19 to 48 and SiteMBA at 50 to 72. It also sets
    ''' the sequence number, so its value wins when both records are given.
    ''' </summary>
    Private Shared Function ImportDetail2And3(ByVal tworecord As String, ByVal threerecord As String, ByRef header As InventoryReportDate) As Boolean

        Try
            With header
                Dim material As InventoryMaterial = CType(.Materials.Item(.Materials.Count), InventoryMaterial)

                If Not tworecord Is Nothing Then
                    'Note that project, coil/line, owner, and material summary
                    'type are duplicated for each material under the header

                    material.SummaryMaterialType = tworecord.Substring(13, 2)

                    material.CompCode = tworecord.Substring(15, 4)

                    material.BatchName = tworecord.Substring(19, 16) 'contains batch name or blanks or LINE ON ARRIVAL
                    material.NumberOfItems = tworecord.Substring(35, 4)
                    material.KeyMeasurePoint = tworecord.Substring(39, 2)
                    material.MeasureBasis = tworecord.Substring(41, 1)
                    material.OtherMeasurePoint = tworecord.Substring(42, 2)
                    material.MeasureMethod = tworecord.Substring(44, 1)
                    material.EntryStatus = tworecord.Substring(45, 1)
                    material.ProcessCode = tworecord.Substring(73, 1)
                    ' Type 2 carries the same fields as the version 1 detail record, except
                    ' ConciseNoteFlag, and its sequence number is six characters at 74 to 79.
                    material.SequenceNumber = tworecord.Substring(74, 6)

                End If

                If Not threerecord Is Nothing Then
                    material.Location = threerecord.Substring(19, 30)
                    material.SiteMBA = threerecord.Substring(50, 23)
                    material.SequenceNumber = threerecord.Substring(74, 6)

                End If

                If (material.SequenceNumber.Length) Then .GenerateSequence = False

            End With

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds a report-level note from a type 6 record: entry reference at columns 19 to 32, line
    ''' number at 33 to 34, text from 35. Version 1 reads 40 text characters (35 to 74) and the
    ''' sequence number at 75 to 79. WriteXML uses the sequence number to attach the note to a
    ''' material.
    ''' </summary>
    Private Shared Function ImportConciseNote(ByVal record As String, ByVal header As InventoryReportDate) As Boolean

        Try
            With header.ConciseNotes
                .Add(New ConciseNote)
                With CType(.Item(.Count), Converter.ConciseNote)

                    'In PhysicalInventory.xsd, ConciseNote is a repeatableGroup that maps to either the material or both the material and inventoryReportData, depending on whether or not
                    'sequence numbers are present.  In order to achieve the repeating context, both versions of the schema require the concise note to be optional, but if you have a 
                    'concise note, you also require a line number, entry reference, and text from the 40-character free format.

                    .EntryReference = record.Substring(19, 14)
                    .LineNumber = record.Substring(33, 2)
                    .ConciseNoteText = record.Substring(35, 40)
                    If (Utilities.gFileType = Utilities.FileType.Column80Version1) Then
                        .SequenceNumber = record.Substring(SEQUENCENUMBERSTART, SEQUENCENUMBERLENGTH)
                    Else
                        ' Version 2 shortens the text to 39 characters because its six-character
                        ' sequence number begins at column 74.
                        .ConciseNoteText = record.Substring(35, 39)
                        .SequenceNumber = record.Substring(74, 6)
                    End If

                End With
            End With

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

End Class
