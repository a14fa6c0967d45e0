''' <summary>
''' Converts transfer records into an XML document whose TRANSACTIONS root holds one SHIPMENT per
''' transfer. The records come either from a sorted 80-column fixed-width file or from an XML file
''' in the older SHIPMENT layout. Import picks the reader from gFileType, and both readers fill an
''' XferSeries with header fields, concise notes, obligations and materials. Each completed series
''' goes to WriteXML, which appends it to the shared mvarRootNode in mvarDoc in the layout chosen by
''' mvarVersion. In the fixed-width path, OriginalImport groups consecutive lines by their first 18
''' characters and dispatches on the record type in column 18 to the ImportRecord helpers, pairing
''' type 2 and type 5 lines into one Material. InitXML must have created the root before any write,
''' because every write appends to it.
''' </summary>
Public NotInheritable Class TransactionProcessor
    Inherits BaseProcessor

    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Creates the TRANSACTIONS element between the base class's two initialization steps. Both
    ''' WriteXMLVersion1 and WriteXMLVersion2 append every SHIPMENT to this node, so it must exist
    ''' before either of them is called.
    ''' </summary>
    Protected Overrides Sub InitXML()
        MyBase.InitXML()
        mvarRootNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "TRANSACTIONS", "")
        MyBase.InitXMLAfter()
    End Sub

    Public Function WriteXML(ByVal fileName As String, ByVal series As XferSeries) As Boolean
        ' mvarVersion decides the output layout. Any value other than Version1 or Version2 writes
        ' nothing and returns False; both import paths treat that as a failed write and stop
        ' processing further series.
        Select Case mvarVersion
            Case Utilities.XmlVersion.Version1
                Return WriteXMLVersion1(fileName, series)
            Case Utilities.XmlVersion.Version2
                Return WriteXMLVersion2(fileName, series)
            Case Else
                Return False
        End Select


    End Function

    ''' <summary>
    ''' Appends one SHIPMENT for the series in the first layout: header fields as attributes, then
    ''' flat CONCISENOTE and OBLIGATION children, then one LINEITEM per Material nesting ELEMENT,
    ''' then MATERIAL, then ISOTOPE. ImportOldXML reads exactly this nesting back. Any exception is
    ''' reported as False, and nodes appended before the failure stay under the root.
    ''' </summary>
    Public Function WriteXMLVersion1(ByVal fileName As String, ByVal series As XferSeries) As Boolean
        Try
            Dim materialNode As Xml.XmlNode
            Dim elementNode As Xml.XmlNode
            Dim isotopeNode As Xml.XmlNode
            Dim lineitemNode As Xml.XmlNode
            Dim materialElement As Xml.XmlElement
            Dim conciseElement As Xml.XmlElement
            Dim obligationElement As Xml.XmlElement
            Dim shipmentNode As Xml.XmlNode
            Dim conciseNode As Xml.XmlNode
            Dim obligationNode As Xml.XmlNode

            ' The SHIPMENT is attached to the root before it is filled. Attributes and children
            ' added afterwards still appear in the tree, because the same node object is modified
            ' in place.
            shipmentNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "SHIPMENT", "")
            mvarRootNode.AppendChild(shipmentNode)
            ' CreateNode with XmlNodeType.Element returns an XmlElement, so this conversion
            ' succeeds and gives access to SetAttribute. The same variable is reused below for
            ' each node that receives attributes.
            materialElement = shipmentNode
            With series
                materialElement.SetAttribute("SHIPPERRIS", .ShipperRIS)
                materialElement.SetAttribute("RECEIVERRIS", .ReceiverRIS)
                materialElement.SetAttribute("TRANSFERNUMBER", .XferNumber)

                With .Version
                    materialElement.SetAttribute("CORRECTION", .CorrectionNumber)
                    materialElement.SetAttribute("PROCESSCODE", .ProcessCode)
                    materialElement.SetAttribute("ACTIONCODE", .ActionCode)
                    materialElement.SetAttribute("NUMBEROFLINES", .NumberOfLines)
                    materialElement.SetAttribute("NATUREOFTRANSACTION", .TICode)
                    materialElement.SetAttribute("SHIPPEDFORRIS", .ForAccount)
                    materialElement.SetAttribute("SHIPPEDTORIS", .ToAccount)
                    materialElement.SetAttribute("TRANSFERAUTHORITY", .TransferAuthority)
                    materialElement.SetAttribute("UKFLAG", .UKFlag)
                    materialElement.SetAttribute("ACTIONDATE", .ActivityDate)
                    materialElement.SetAttribute("LICENSENUMBER", .LicenseNumber)
                    materialElement.SetAttribute("PORTOFENTRY", .PortOfEntry)
                    materialElement.SetAttribute("TOTALGROSSWEIGHT", .GrossWeight)
                    materialElement.SetAttribute("TOTALVOLUME", .TotalVolume)
                    materialElement.SetAttribute("CONCISENOTEIND", .ConciseNoteFlag)
                    ' SEALEDSOURCE and TOTRANSFERAUTHORITY are written as empty attributes for
                    ' every shipment, whatever the series holds, so the attributes are always
                    ' present.
                    materialElement.SetAttribute("SEALEDSOURCE", "")
                    materialElement.SetAttribute("TOTRANSFERAUTHORITY", "")

                    ' RIS repeats one of the two header RIS values. Action code A or C takes the
                    ' shipper's; every other code, including an empty one, takes the receiver's.
                    ' For example, ActionCode "C" with ShipperRIS "AAAA" writes RIS="AAAA".
                    Select Case .ActionCode

                        Case "A", "C"
                            materialElement.SetAttribute("RIS", series.ShipperRIS)
                        Case Else
                            materialElement.SetAttribute("RIS", series.ReceiverRIS)
                    End Select


                    ' The three card attributes are written together and only when CardNumber is
                    ' non-empty; ImportRecord1 sets all three at once, and only from a record
                    ' exactly 90 characters long.
                    If Not .CardNumber = String.Empty Then
                        materialElement.SetAttribute("CARDNUMBER", .CardNumber)
                        materialElement.SetAttribute("REPORTRIS", .ReportRIS)
                        materialElement.SetAttribute("SUBMITTEDBY", .SubmittedBy)
                    End If

                    ' Writes one CONCISENOTE per note, in collection order, as direct children of
                    ' SHIPMENT; an empty collection adds none.
                    Dim note As ConciseNote
                    For Each note In .ConciseNotes
                        conciseNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "CONCISENOTE", "")
                        shipmentNode.AppendChild(conciseNode)
                        conciseElement = conciseNode
                        With note
                            conciseElement.SetAttribute("LINENUMBER", .LineNumber)
                            conciseElement.SetAttribute("ENTRYREFERENCE", .EntryReference)
                            conciseElement.SetAttribute("TEXTOFCONCISENOTE", .ConciseNoteText)
                        End With
                    Next

                    ' In this layout each obligation is a single flat element carrying all five
                    ' values as attributes, unlike the three-level form written by
                    ' WriteXMLVersion2.
                    Dim oblig As Obligation
                    For Each oblig In .Obligations
                        obligationNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "OBLIGATION", "")

                        shipmentNode.AppendChild(obligationNode)
                        obligationElement = obligationNode

                        With oblig
                            obligationElement.SetAttribute("LINENUMBER", .LineNumber)
                            obligationElement.SetAttribute("COUNTRYCODE", .CountryOfObligation)
                            obligationElement.SetAttribute("SUMMARYMATERIALTYPE", .MaterialType)
                            obligationElement.SetAttribute("ELEMENTWEIGHT", .ElementWeight)
                            obligationElement.SetAttribute("ISOTOPEWEIGHT", .IsotopeWeight)
                        End With
                    Next


                    ' Each Material becomes a LINEITEM holding only the line-level fields (back
                    ' reference, line number, batch, item count); the rest of the Material's
                    ' fields are spread over the nested nodes built below it.
                    Dim mat As Material
                    For Each mat In .Materials

                        lineitemNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "LINEITEM", "")
                        shipmentNode.AppendChild(lineitemNode)

                        materialElement = lineitemNode
                        With mat
                            materialElement.SetAttribute("BACKREFLINENUMBER", .BackReferenceNumber)
                            materialElement.SetAttribute("LINENUMBER", .SummaryLineNumber)
                            materialElement.SetAttribute("BATCH", .BatchName)
                            materialElement.SetAttribute("NUMBEROFITEMS", .NumberOfItems)
                            ' MATERIAL is created detached and filled first; it is attached
                            ' further down under ELEMENT, and its attributes travel with it
                            ' because it is the same node object.
                            materialNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "MATERIAL", "")
                            materialElement = materialNode

                            materialElement.SetAttribute("SUMMARYMATERIALTYPE", .SummaryMaterialType)
                            materialElement.SetAttribute("PROJECT", .ProjectID)
                            materialElement.SetAttribute("COEILINENUMBER", .CompCode)
                            materialElement.SetAttribute("IAEACOMPCODE", .IAEACompCode)
                            materialElement.SetAttribute("TYPEINVENTORYCHANGE", .TypeInventoryChange)
                            materialElement.SetAttribute("OWNER", .OwnerID)
                            materialElement.SetAttribute("KEYMEASUREPOINT", .KeyMeasurePoint)
                            materialElement.SetAttribute("MEASUREBASIS", .MeasureBasis)
                            materialElement.SetAttribute("OTHERMEASUREPOINT", .OtherMeasurePoint)
                            materialElement.SetAttribute("MEASUREMETHOD", .MeasureMethod)
                            materialElement.SetAttribute("GROSSWEIGHT", .GrossWeight)
                            materialElement.SetAttribute("NETWEIGHT", .NetWeight)
                            materialElement.SetAttribute("TOPROJECT", .ToProjectID)
                            materialElement.SetAttribute("TOCOEILINENUMBER", .ToCompCode)

                            ' The nesting here is LINEITEM, then ELEMENT, then MATERIAL. The
                            ' MATERIAL node built above becomes a child of ELEMENT, not of
                            ' LINEITEM. ImportOldXML relies on this order: it reads element
                            ' weights from the first level under LINEITEM and the material fields
                            ' from the level beneath that.
                            elementNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "ELEMENT", "")
                            elementNode.AppendChild(materialNode)
                            lineitemNode.AppendChild(elementNode)
                            materialElement = elementNode
                            materialElement.SetAttribute("ELEMENTWEIGHT", .ElementWeight)
                            materialElement.SetAttribute("ELEMENTLOE", .ElementLOE)

                            ' ISOTOPE goes under MATERIAL, at the third level below LINEITEM,
                            ' which is where ImportOldXML looks for the percentage, weight and
                            ' LOE.
                            isotopeNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "ISOTOPE", "")
                            materialNode.AppendChild(isotopeNode)
                            materialElement = isotopeNode
                            materialElement.SetAttribute("WEIGHTPERCENT", .IsoPct)
                            materialElement.SetAttribute("ISOTOPEWEIGHT", .IsoWt)
                            materialElement.SetAttribute("ISOTOPELOE", .IsotopeLOE)

                        End With
                    Next
                End With
            End With
            ' The root is attached to the document only after the shipment is built. On later
            ' calls it is already the document's child, and XmlNode.AppendChild moves an existing
            ' node instead of inserting it twice, so repeated writes keep one TRANSACTIONS root.
            mvarDoc.AppendChild(mvarRootNode)
            Return True
        Catch loException As System.Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Uses the same shipment header as WriteXMLVersion1, except that CONCISENOTEIND is not
    ''' written. Obligations and materials both use a uniform MATERIAL, ELEMENT, ISOTOPE nesting
    ''' with empty UNIT attributes, and the material type moves from the material level to ISOTOPE
    ''' as MATERIALTYPE. Failures are reported as False, just as in the first layout.
    ''' </summary>
    Public Function WriteXMLVersion2(ByVal fileName As String, ByVal series As XferSeries) As Boolean
        Try
            Dim materialNode As Xml.XmlNode
            Dim elementNode As Xml.XmlNode
            Dim isotopeNode As Xml.XmlNode
            Dim materialElement As Xml.XmlElement
            Dim conciseElement As Xml.XmlElement
            Dim obligationElement As Xml.XmlElement
            Dim shipmentNode As Xml.XmlNode
            Dim conciseNode As Xml.XmlNode
            Dim obligationNode As Xml.XmlNode
            Dim obligationMaterialNode As Xml.XmlNode
            Dim obligationElementNode As Xml.XmlNode
            Dim obligationIsotopeNode As Xml.XmlNode

            shipmentNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "SHIPMENT", "")
            mvarRootNode.AppendChild(shipmentNode)
            materialElement = shipmentNode
            With series
                materialElement.SetAttribute("SHIPPERRIS", .ShipperRIS)
                materialElement.SetAttribute("RECEIVERRIS", .ReceiverRIS)
                materialElement.SetAttribute("TRANSFERNUMBER", .XferNumber)

                With .Version
                    materialElement.SetAttribute("CORRECTION", .CorrectionNumber)
                    materialElement.SetAttribute("PROCESSCODE", .ProcessCode)
                    materialElement.SetAttribute("ACTIONCODE", .ActionCode)
                    materialElement.SetAttribute("NUMBEROFLINES", .NumberOfLines)
                    materialElement.SetAttribute("NATUREOFTRANSACTION", .TICode)
                    materialElement.SetAttribute("SHIPPEDFORRIS", .ForAccount)
                    materialElement.SetAttribute("SHIPPEDTORIS", .ToAccount)
                    materialElement.SetAttribute("TRANSFERAUTHORITY", .TransferAuthority)
                    materialElement.SetAttribute("UKFLAG", .UKFlag)
                    materialElement.SetAttribute("ACTIONDATE", .ActivityDate)
                    materialElement.SetAttribute("LICENSENUMBER", .LicenseNumber)
                    materialElement.SetAttribute("PORTOFENTRY", .PortOfEntry)
                    materialElement.SetAttribute("TOTALGROSSWEIGHT", .GrossWeight)
                    materialElement.SetAttribute("TOTALVOLUME", .TotalVolume)
                    ' Both placeholders are written empty, as in the first layout. This header has
                    ' no CONCISENOTEIND attribute, so a concise note flag read in by ImportRecord1
                    ' does not appear in this layout's output.
                    materialElement.SetAttribute("SEALEDSOURCE", "")
                    materialElement.SetAttribute("TOTRANSFERAUTHORITY", "")

                    Select Case .ActionCode

                        Case "A", "C"
                            materialElement.SetAttribute("RIS", series.ShipperRIS)
                        Case Else
                            materialElement.SetAttribute("RIS", series.ReceiverRIS)
                    End Select


                    If Not .CardNumber = String.Empty Then
                        materialElement.SetAttribute("CARDNUMBER", .CardNumber)
                        materialElement.SetAttribute("REPORTRIS", .ReportRIS)
                        materialElement.SetAttribute("SUBMITTEDBY", .SubmittedBy)
                    End If

                    Dim note As ConciseNote
                    For Each note In .ConciseNotes
                        conciseNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "CONCISENOTE", "")
                        shipmentNode.AppendChild(conciseNode)
                        conciseElement = conciseNode
                        With note
                            conciseElement.SetAttribute("LINENUMBER", .LineNumber)
                            conciseElement.SetAttribute("ENTRYREFERENCE", .EntryReference)
                            conciseElement.SetAttribute("TEXTOFCONCISENOTE", .ConciseNoteText)
                        End With
                    Next

                    Dim oblig As Obligation
                    For Each oblig In .Obligations
                        obligationNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "OBLIGATION", "")
                        shipmentNode.AppendChild(obligationNode)
                        ' Each obligation is split into three nested levels: MATERIAL holds the
                        ' line number and country code, ELEMENT holds the element weight, and
                        ' ISOTOPE holds the material type and isotope weight.
                        obligationMaterialNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "MATERIAL", "")
                        obligationNode.AppendChild(obligationMaterialNode)
                        materialElement = obligationMaterialNode
                        With oblig
                            materialElement.SetAttribute("LINENUMBER", .LineNumber.ToString)
                            materialElement.SetAttribute("COUNTRYCODE", .CountryOfObligation.ToString)
                            obligationElementNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "ELEMENT", "")
                            obligationMaterialNode.AppendChild(obligationElementNode)
                            materialElement = obligationElementNode
                            materialElement.SetAttribute("ELEMENTWEIGHT", .ElementWeight.ToString)
                            ' UNIT is always written as an empty attribute in this layout, on the
                            ' ELEMENT and ISOTOPE nodes of both obligations and materials.
                            materialElement.SetAttribute("UNIT", "")

                            obligationIsotopeNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "ISOTOPE", "")
                            obligationElementNode.AppendChild(obligationIsotopeNode)
                            materialElement = obligationIsotopeNode
                            materialElement.SetAttribute("MATERIALTYPE", .MaterialType.ToString)
                            materialElement.SetAttribute("ISOTOPEWEIGHT", .IsotopeWeight.ToString)
                            materialElement.SetAttribute("UNIT", "")
                        End With
                    Next


                    Dim mat As Material
                    For Each mat In .Materials

                        With mat


                            ' Unlike the first layout, there is no LINEITEM wrapper. Each Material
                            ' becomes a MATERIAL directly under SHIPMENT that carries both the
                            ' line-level fields and the material fields.
                            materialNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "MATERIAL", "")
                            shipmentNode.AppendChild(materialNode)

                            materialElement = materialNode

                            materialElement.SetAttribute("BACKREFLINENUMBER", .BackReferenceNumber)
                            materialElement.SetAttribute("LINENUMBER", .SummaryLineNumber)
                            materialElement.SetAttribute("BATCH", .BatchName)
                            materialElement.SetAttribute("NUMBEROFITEMS", .NumberOfItems)
                            materialElement.SetAttribute("PROJECT", .ProjectID)
                            materialElement.SetAttribute("COEILINENUMBER", .CompCode)
                            materialElement.SetAttribute("IAEACOMPCODE", .IAEACompCode)
                            materialElement.SetAttribute("TYPEINVENTORYCHANGE", .TypeInventoryChange)
                            materialElement.SetAttribute("OWNER", .OwnerID)
                            materialElement.SetAttribute("KEYMEASUREPOINT", .KeyMeasurePoint)
                            materialElement.SetAttribute("MEASUREBASIS", .MeasureBasis)
                            materialElement.SetAttribute("OTHERMEASUREPOINT", .OtherMeasurePoint)
                            materialElement.SetAttribute("MEASUREMETHOD", .MeasureMethod)
                            materialElement.SetAttribute("GROSSWEIGHT", .GrossWeight)
                            materialElement.SetAttribute("NETWEIGHT", .NetWeight)
                            materialElement.SetAttribute("TOPROJECT", .ToProjectID)
                            materialElement.SetAttribute("TOCOEILINENUMBER", .ToCompCode)

                            ' ELEMENT is a child of MATERIAL here, the reverse of
                            ' WriteXMLVersion1's nesting, where MATERIAL sat inside ELEMENT.
                            elementNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "ELEMENT", "")
                            materialNode.AppendChild(elementNode)
                            materialElement = elementNode

                            materialElement.SetAttribute("ELEMENTWEIGHT", .ElementWeight)
                            materialElement.SetAttribute("ELEMENTLOE", .ElementLOE)
                            materialElement.SetAttribute("UNIT", "")

                            isotopeNode = mvarDoc.CreateNode(Xml.XmlNodeType.Element, "ISOTOPE", "")
                            elementNode.AppendChild(isotopeNode)
                            materialElement = isotopeNode
                            ' SummaryMaterialType is written on ISOTOPE as MATERIALTYPE, matching
                            ' where the obligation's material type is placed above.
                            materialElement.SetAttribute("MATERIALTYPE", .SummaryMaterialType)
                            materialElement.SetAttribute("WEIGHTPERCENT", .IsoPct)
                            materialElement.SetAttribute("ISOTOPEWEIGHT", .IsoWt)
                            materialElement.SetAttribute("ISOTOPELOE", .IsotopeLOE)
                            materialElement.SetAttribute("UNIT", "")
                        End With
                    Next
                End With
            End With
            ' Re-attaches the single root just as WriteXMLVersion1 does, so each successful call
            ' leaves one more SHIPMENT under the same TRANSACTIONS node.
            mvarDoc.AppendChild(mvarRootNode)
            Return True
        Catch loException As System.Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads an XML file in the WriteXMLVersion1 shape and writes it out again through WriteXML in
    ''' the current version, one SHIPMENT at a time. Each SHIPMENT fills a fresh XferSeries. A
    ''' failed write returns False at once and leaves the earlier shipments in the document. A file
    ''' with no TRANSACTIONS/SHIPMENT nodes writes nothing and returns True, because chunkwrite
    ''' starts as True. Load and parse errors are caught and return False.
    ''' </summary>
    Private Function ImportOldXML(ByVal fileName As String) As Boolean
        Dim rawXMLDocument As New Xml.XmlDocument
        Dim tempSeries As New XferSeries
        Dim chunkwrite As Boolean = True
        Try
            ' With no resolver set, Load does not fetch external resources, such as DTDs or entity
            ' files, that the input refers to.
            rawXMLDocument.XmlResolver = Nothing
            rawXMLDocument.Load(fileName)

            Dim xfrNode As System.Xml.XmlNode
            Dim atCommon As System.Xml.XmlAttribute
            Dim atVersion As System.Xml.XmlAttribute
            Dim tempNode As System.Xml.XmlNode
            Dim atMaterial As System.Xml.XmlAttribute
            Dim atElement As System.Xml.XmlAttribute
            Dim atIsotope As System.Xml.XmlAttribute
            Dim tmpMatNode As System.Xml.XmlNode
            Dim tmpElementNode As System.Xml.XmlNode
            Dim tmpIsotopeNode As System.Xml.XmlNode
            Dim atWeight As System.Xml.XmlAttribute
            ' The XPath is relative to the document node, so the root element must be named
            ' exactly TRANSACTIONS; any other root yields no shipments.
            For Each xfrNode In rawXMLDocument.SelectNodes("TRANSACTIONS/SHIPMENT")
                With tempSeries
                    For Each atCommon In xfrNode.Attributes
                        ' Attribute names are upper-cased before matching, so their case in the
                        ' file does not matter, and attributes not listed are skipped.
                        Select Case atCommon.Name.ToUpper
                            Case "SHIPPERRIS"
                                .ShipperRIS = atCommon.Value
                            Case "RECEIVERRIS"
                                .ReceiverRIS = atCommon.Value
                            Case "TRANSFERNUMBER"
                                ' Transfer numbers are left-padded with zeros to eight characters,
                                ' so "1234" becomes "00001234"; values of eight or more characters
                                ' are kept unchanged.
                                .XferNumber = atCommon.Value.PadLeft(8, "0"c)

                        End Select
                    Next
                    With .Version
                        ' The same attribute list is walked a second time for the version fields.
                        ' Only the names listed here are read; other attributes that WriteXML
                        ' emits, such as PORTOFENTRY or the card fields, are not carried over.
                        For Each atVersion In xfrNode.Attributes
                            Select Case atVersion.Name.ToUpper
                                Case "CORRECTION"
                                    .CorrectionNumber = atVersion.Value
                                Case "PROCESSCODE"
                                    .ProcessCode = atVersion.Value
                                Case "ACTIONCODE"
                                    .ActionCode = atVersion.Value
                                Case "NUMBEROFLINES"
                                    .NumberOfLines = atVersion.Value
                                Case "NATUREOFTRANSACTION"
                                    .TICode = atVersion.Value
                                Case "SHIPPEDFORRIS"
                                    .ForAccount = atVersion.Value
                                Case "SHIPPEDTORIS"
                                    .ToAccount = atVersion.Value
                                Case "TRANSFERAUTHORITY"
                                    .TransferAuthority = atVersion.Value
                                Case "UKFLAG"
                                    .UKFlag = atVersion.Value
                                Case "ACTIONDATE"
                                    .ActivityDate = atVersion.Value
                                Case "LICENSENUMBER"
                                    .LicenseNumber = atVersion.Value
                                Case "TOTALGROSSWEIGHT"
                                    .GrossWeight = atVersion.Value
                                Case "TOTALVOLUME"
                                    .TotalVolume = atVersion.Value
                                Case "CONCISENOTEIND"
                                    .ConciseNoteFlag = atVersion.Value
                            End Select
                        Next
                        For Each tempNode In xfrNode.ChildNodes

                            ' Child element names are compared as written, without upper-casing,
                            ' so only upper-case CONCISENOTE, OBLIGATION and LINEITEM are
                            ' recognised. Any other child, including text and comment nodes, is
                            ' ignored.
                            Select Case tempNode.Name
                                Case "CONCISENOTE"
                                    With .ConciseNotes
                                        .Add(New ConciseNote)
                                        ' A new entry is added and then fetched back at index
                                        ' Count, the position of the entry just added, so the
                                        ' attributes below fill that object.
                                        Dim tempOne As ConciseNote = .Item(.Count)
                                        For Each atCommon In tempNode.Attributes
                                            Select Case atCommon.Name.ToUpper
                                                Case "LINENUMBER"
                                                    tempOne.LineNumber = atCommon.Value
                                                Case "ENTRYREFERENCE"
                                                    tempOne.EntryReference = atCommon.Value
                                                Case "TEXTOFCONCISENOTE"
                                                    tempOne.ConciseNoteText = atCommon.Value
                                            End Select
                                        Next
                                    End With
                                Case "OBLIGATION"
                                    With .Obligations
                                        .Add(New Obligation)
                                        Dim tempOne As Obligation = .Item(.Count)
                                        For Each atCommon In tempNode.Attributes
                                            Select Case atCommon.Name.ToUpper
                                                Case "LINENUMBER"
                                                    tempOne.LineNumber = atCommon.Value
                                                Case "COUNTRYCODE"
                                                    tempOne.CountryOfObligation = atCommon.Value
                                                Case "SUMMARYMATERIALTYPE"
                                                    tempOne.MaterialType = atCommon.Value
                                                Case "ELEMENTWEIGHT"
                                                    tempOne.ElementWeight = atCommon.Value
                                                Case "ISOTOPEWEIGHT"
                                                    tempOne.IsotopeWeight = atCommon.Value

                                            End Select
                                        Next
                                    End With
                                Case "LINEITEM"
                                    With .Materials
                                        .Add(New Material)
                                        Dim tempOne As Material = .Item(.Count)
                                        For Each atMaterial In tempNode.Attributes
                                            Select Case atMaterial.Name.ToUpper
                                                Case "BACKREFLINENUMBER"
                                                    tempOne.BackReferenceNumber = atMaterial.Value
                                                Case "LINENUMBER"
                                                    tempOne.SummaryLineNumber = atMaterial.Value
                                                Case "BATCH"
                                                    tempOne.BatchName = atMaterial.Value
                                                Case "NUMBEROFITEMS"
                                                    tempOne.NumberOfItems = atMaterial.Value
                                            End Select
                                        Next
                                        ' The levels below LINEITEM are matched by depth, not by
                                        ' element name. Any first-level child supplies
                                        ' ELEMENTWEIGHT and ELEMENTLOE, any second-level child
                                        ' supplies the material fields, and any third-level child
                                        ' supplies the isotope values. When a level has several
                                        ' children, the last one read wins for each field.
                                        For Each tmpMatNode In tempNode.ChildNodes
                                            For Each atElement In tmpMatNode.Attributes
                                                Select Case atElement.Name.ToUpper
                                                    Case "ELEMENTWEIGHT"
                                                        tempOne.ElementWeight = atElement.Value
                                                    Case "ELEMENTLOE"
                                                        tempOne.ElementLOE = atElement.Value
                                                End Select
                                            Next

                                            For Each tmpElementNode In tmpMatNode.ChildNodes
                                                For Each atIsotope In tmpElementNode.Attributes

                                                    Select Case atIsotope.Name.ToUpper
                                                        Case "SUMMARYMATERIALTYPE"
                                                            tempOne.SummaryMaterialType = atIsotope.Value
                                                        Case "PROJECT"
                                                            tempOne.ProjectID = atIsotope.Value
                                                        Case "COEILINENUMBER"
                                                            ' How the COEI code is split depends on the same
                                                            ' node. If it has an IAEACOMPCODE attribute, both
                                                            ' codes are taken as given. Otherwise, a value whose
                                                            ' trimmed length is under four goes to CompCode and
                                                            ' anything longer goes to IAEACompCode, as in
                                                            ' ImportRecord2And5. For example, "12" sets
                                                            ' CompCode, while "AB12" sets IAEACompCode. An
                                                            ' IAEACOMPCODE attribute without COEILINENUMBER is
                                                            ' never read.
                                                            If (tmpElementNode.Attributes("IAEACOMPCODE") Is Nothing) Then
                                                                If atIsotope.Value.Trim.Length < 4 Then
                                                                    tempOne.CompCode = atIsotope.Value
                                                                    tempOne.IAEACompCode = ""
                                                                Else
                                                                    tempOne.CompCode = ""
                                                                    tempOne.IAEACompCode = atIsotope.Value
                                                                End If
                                                            Else
                                                                tempOne.CompCode = atIsotope.Value
                                                                tempOne.IAEACompCode = tmpElementNode.Attributes("IAEACOMPCODE").Value
                                                            End If
                                                        Case "TYPEINVENTORYCHANGE"
                                                            tempOne.TypeInventoryChange = atIsotope.Value
                                                        Case "OWNER"
                                                            tempOne.OwnerID = atIsotope.Value
                                                        Case "KEYMEASUREPOINT"
                                                            tempOne.KeyMeasurePoint = atIsotope.Value
                                                        Case "MEASUREBASIS"
                                                            tempOne.MeasureBasis = atIsotope.Value
                                                        Case "OTHERMEASUREPOINT"
                                                            tempOne.OtherMeasurePoint = atIsotope.Value
                                                        Case "MEASUREMETHOD"
                                                            tempOne.MeasureMethod = atIsotope.Value
                                                        Case "GROSSWEIGHT"
                                                            tempOne.GrossWeight = atIsotope.Value
                                                        Case "NETWEIGHT"
                                                            tempOne.NetWeight = atIsotope.Value
                                                        Case "TOPROJECT"
                                                            tempOne.ToProjectID = atIsotope.Value
                                                        Case "TOCOEILINENUMBER"
                                                            tempOne.ToCompCode = atIsotope.Value
                                                    End Select
                                                Next
                                                For Each tmpIsotopeNode In tmpElementNode.ChildNodes
                                                    For Each atWeight In tmpIsotopeNode.Attributes
                                                        Select Case atWeight.Name.ToUpper
                                                            Case "WEIGHTPERCENT"
                                                                tempOne.IsoPct = atWeight.Value
                                                            Case "ISOTOPEWEIGHT"
                                                                tempOne.IsoWt = atWeight.Value
                                                            Case "ISOTOPELOE"
                                                                tempOne.IsotopeLOE = atWeight.Value
                                                        End Select
                                                    Next

                                                Next
                                            Next
                                        Next
                                    End With
                            End Select
                        Next
                    End With
                End With
                ' Each shipment is written as soon as all its children are read. A new XferSeries
                ' is started only after a successful write, so the next SHIPMENT does not inherit
                ' this one's notes, obligations or materials.
                chunkwrite = WriteXML(fileName, tempSeries)

                If chunkwrite Then
                    tempSeries = New XferSeries
                Else
                    Return chunkwrite
                End If
            Next


            ' Reached only when every shipment was written, or when none was found.
            Return chunkwrite

        Catch loException As System.Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Fixed-width inputs of either 80-column version first go through SortFileContents with record
    ''' kind "T". That returns the name of a file which OriginalImport reads and which is then
    ''' deleted. Every other file type is read as the older XML layout.
    ''' </summary>
    Public Overrides Function Import(ByVal fileName As String) As Boolean
        If gFileType = FileType.Column80Version1 OrElse gFileType = FileType.Column80Version2 Then
            Dim tempFileName As String = SortFileContents(fileName, "T")
            Import = OriginalImport(tempFileName)
            ' The sorted copy is deleted whatever OriginalImport returned, because OriginalImport
            ' catches its own exceptions and reports them as False.
            IO.File.Delete(tempFileName)
        Else
            Import = ImportOldXML(fileName)
        End If

    End Function
    ''' <summary>
    ''' Reads the fixed-width file line by line and builds one XferSeries per group of lines that
    ''' share the 18-character key parsed by GetCommonLineInfo. WriteXML is called each time the key
    ''' changes, or when a record of type 1, 3 or 4 repeats under the same key. Type 2 and type 5
    ''' lines are held in topRecord and bottomRecord until a pair, a repeat or a group boundary
    ''' turns them into one Material. Any helper returning False stops the loop, and the method then
    ''' returns False.
    ''' </summary>
    Public Function OriginalImport(ByVal fileName As String) As Boolean
        Dim series As XferSeries = New XferSeries
        ' The reader is opened outside the Try, so a missing or unreadable file throws to the
        ' caller. Once the reader is open, the Finally block closes it on every path.
        Dim fin As System.IO.StreamReader = New System.IO.StreamReader(fileName)
        Dim topRecord As String = Nothing
        Dim bottomRecord As String = Nothing
        Dim line As String = Nothing
        '''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   Opens file and loops through reading       
        '   each line of the file.
        Dim chunkWrite As Boolean = False
        ' Continue is the running success flag. GetCommonLineInfo, each ImportRecord helper and
        ' WriteXML store their result in it, and a False ends the main loop.
        Dim [Continue] As Boolean = True
        Dim lastWrite As Boolean = True
        Dim tempXferDescr As String = ""
        ' These three flags track which single-occurrence record types the current series already
        ' holds, so a repeat of type 1, 3 or 4 under the same key is taken as the start of another
        ' transfer.
        Dim recOneRead As Boolean = False
        Dim recThreeRead As Boolean = False
        Dim recFourRead As Boolean = False
        Try
            Dim xferDescr As String = ""
            ' Skips leading blank lines. Each line is cut to 80 columns and trimmed, so
            ' whitespace-only lines become empty. On an empty or all-blank file, ReadLine returns
            ' Nothing, the loop condition throws, and the Catch returns False.
            Do
                line = fin.ReadLine
                If (line IsNot Nothing) Then
                    line = line.PadRight(80).Substring(0, 80).Trim

                End If
            Loop While (line.Trim.Length = 0)
            If (line IsNot Nothing) Then
                ' Padding back to 80 columns keeps every fixed offset used by the record parsers
                ' inside the string after trimming has shortened it.
                line = line.PadRight(80)
                [Continue] = GetCommonLineInfo(line, series, xferDescr)
                chunkWrite = True
            End If
            ' OriginalImport, the function-name variable, is cleared on each pass and set True
            ' only when that pass writes a series. The explicit Return statements ignore it, so
            ' after the loop it only tells whether the last series still needs writing.
            Do While ([Continue] AndAlso line IsNot Nothing)
                OriginalImport = False

                If (line.Trim.Length > 0) Then
                    line = line.PadRight(80)

                    ' Column 18 (zero-based) holds the record type, and columns 0–17 hold the
                    ' transfer key. Lines with any other type character are skipped without
                    ' effect.
                    Select Case line.Chars(18)

                        'incoming line is a '1' record
                        Case "1"c
                            [Continue] = ImportRecord1(line, series)
                            recOneRead = True

                            'incoming line is a '2' record
                        Case "2"c
                            'the type of record is accumulated before processing the data
                            If (topRecord Is Nothing) Then
                                ' Types 2 and 5 are the two halves of one material line. A type 2
                                ' is held here, and if one is already held, the held pair becomes
                                ' a Material first. Trace 2a, 5a, 2b, 5b: 2a is held; 5a joins it;
                                ' 2b flushes (2a, 5a) and is held; 5b joins it; (2b, 5b) is
                                ' flushed at the next boundary. Two type 2 lines in a row give a
                                ' Material built from the first one alone.
                                topRecord = line
                            Else

                                With series.Version.Materials
                                    .Add(New Material)
                                    [Continue] = ImportRecord2And5(topRecord, bottomRecord, .Item(.Count), series.Version.ActionCode)
                                    topRecord = line
                                    bottomRecord = Nothing
                                End With
                            End If

                            'incoming line is a '3' record
                        Case "3"c
                            [Continue] = ImportRecord3(line, series)
                            recThreeRead = True

                            'incoming line is a '4' record
                        Case "4"c
                            [Continue] = ImportRecord4(line, series)
                            recFourRead = True

                            'incoming line is a '5' record
                        Case "5"c
                            'the type of record is accumulated before processing the data
                            If (bottomRecord Is Nothing) Then
                                ' Mirrors the type 2 case: a second type 5 while one is already
                                ' held flushes the held pair, then keeps the new type 5 with no
                                ' type 2 partner.
                                bottomRecord = line
                            Else

                                With series.Version.Materials
                                    .Add(New Material)
                                    [Continue] = ImportRecord2And5(topRecord, bottomRecord, .Item(.Count), series.Version.ActionCode)
                                    bottomRecord = line
                                    topRecord = Nothing
                                End With
                            End If

                            'incoming line is a '6' record
                        Case "6"c
                            ' Types 6 and 7 may repeat freely; each line adds one concise note or
                            ' one obligation to the current series.
                            [Continue] = ImportRecord6(line, series)

                            'incoming line is a '7' record
                        Case "7"c
                            [Continue] = ImportRecord7(line, series)
                    End Select
                End If
                ' Fetch another line from the file.
                Do
                    ' Reads ahead to the next non-blank line. The boundary test inside this loop
                    ' runs only on that line, because a non-empty trimmed line ends the loop.
                    line = fin.ReadLine
                    If (line IsNot Nothing) Then
                        line = line.PadRight(80).Substring(0, 80).Trim

                    End If
                    chunkWrite = False

                    If Not (String.IsNullOrEmpty(line)) Then
                        ' A different 18-character key means the current transfer is complete. Any
                        ' held type 2 or 5 lines become a last Material, the series is written,
                        ' and a new series is started from this line, which also moves xferDescr
                        ' to the new key. A non-blank line shorter than 18 characters makes
                        ' Substring throw, and the import returns False.
                        If [Continue] AndAlso Not (line Is Nothing OrElse xferDescr.Equals(line.Substring(0, 18))) Then
                            If Not topRecord Is Nothing OrElse bottomRecord IsNot Nothing Then
                                With series.Version.Materials
                                    .Add(New Material)
                                    [Continue] = ImportRecord2And5(topRecord, bottomRecord, .Item(.Count), series.Version.ActionCode)

                                    bottomRecord = Nothing
                                    topRecord = Nothing
                                End With
                            End If
                            ' Marks that this pass wrote a series, so the write after the loop is
                            ' skipped if the loop stops now.
                            OriginalImport = True
                            [Continue] = WriteXML(fileName, series)
                            If ([Continue]) Then
                                series = New XferSeries
                                [Continue] = GetCommonLineInfo(line, series, xferDescr)
                                recOneRead = False
                                recThreeRead = False
                                recFourRead = False
                            End If
                        End If
                    End If
                Loop While (line IsNot Nothing AndAlso line.Trim.Length = 0)
                If line IsNot Nothing Then
                    ' tempXferDescr holds the next line's key, or an empty string at end of file.
                    ' At end of file the comparisons below therefore fail, and the pending series
                    ' is left for the write after the loop.
                    tempXferDescr = line.Substring(0, 18)
                Else
                    tempXferDescr = ""
                End If

                ' This is the second boundary test. Its first clause is normally already False,
                ' because the block above moved xferDescr to the new key. The other clauses start
                ' a new series when the next line keeps the same key but repeats a type 1, 3 or 4
                ' record that the current series already read. For example, key K with records 1,
                ' 2, 5 and then another 1 writes the first transfer and starts a second one under
                ' K.
                If ([Continue] AndAlso Not (line Is Nothing OrElse xferDescr.Equals(line.Substring(0, 18)))) OrElse (tempXferDescr.Equals(xferDescr) AndAlso line.Substring(18, 1).Trim = "1" AndAlso recOneRead) OrElse (tempXferDescr.Equals(xferDescr) AndAlso line.Substring(18, 1).Trim = "3" AndAlso recThreeRead) OrElse (tempXferDescr.Equals(xferDescr) AndAlso line.Substring(18, 1).Trim = "4" AndAlso recFourRead) Then

                    If Not topRecord Is Nothing OrElse bottomRecord IsNot Nothing Then
                        With series.Version.Materials
                            .Add(New Material)
                            [Continue] = ImportRecord2And5(topRecord, bottomRecord, .Item(.Count), series.Version.ActionCode)

                            bottomRecord = Nothing
                            topRecord = Nothing
                        End With
                    End If
                    OriginalImport = True
                    [Continue] = WriteXML(fileName, series)
                    If ([Continue]) Then
                        series = New XferSeries
                        [Continue] = GetCommonLineInfo(line, series, xferDescr)
                        recOneRead = False
                        recThreeRead = False
                        recFourRead = False
                    End If
                End If
            Loop

            ' If the last pass did not write, the series still in memory, including any held type
            ' 2 or 5 lines, has not been output yet; this is the normal end-of-file case. A pass
            ' that wrote and then failed leaves OriginalImport True, so nothing more is written.
            If Not OriginalImport Then
                If Not topRecord Is Nothing OrElse bottomRecord IsNot Nothing Then
                    With series.Version.Materials
                        .Add(New Material)
                        [Continue] = ImportRecord2And5(topRecord, bottomRecord, .Item(.Count), series.Version.ActionCode)

                        bottomRecord = Nothing
                        topRecord = Nothing
                    End With
                End If
                lastWrite = WriteXML(fileName, series)
            End If

            ' Success requires both the running flag and the final write; lastWrite stays True
            ' when no final write was needed.
            Return [Continue] AndAlso lastWrite
        Catch loException As System.Exception
            Return False
        Finally
            ' Always close the file object.
            fin.Close()
        End Try
    End Function

    ''' <summary>
    ''' Parses the 18-character key shared by every line of a transfer (zero-based columns): shipper
    ''' RIS 0–3, receiver RIS 4–7, transfer number 8–13, correction 14, process code 15 and action
    ''' code 17. Column 16 is not read. The key is returned through xferDescr so OriginalImport can
    ''' detect where a new transfer begins. A line shorter than 18 characters makes Substring throw,
    ''' and the result is False.
    ''' </summary>
    Private Shared Function GetCommonLineInfo(ByVal line As String, ByVal series As XferSeries, ByRef xferDescr As String) As Boolean
        Try
            With series
                .ShipperRIS = line.Substring(0, 4)
                '85...88      9-12      X(4)  Part 3   Receiver RIS 
                .ReceiverRIS = line.Substring(4, 4)
                '89...94     13-18      X(6)  Part 3   Transfer number 
                .XferNumber = line.Substring(8, 6)
                '106...106    19-19      X(1)  Part 4   Correction number 
                '107...107    20-20      X(1)  Part 4   Process code 
                '109...109    22-22      X(1)  Part 4   Action code 
                With .Version
                    .CorrectionNumber = line.Substring(14, 1)
                    .ProcessCode = line.Substring(15, 1)
                    .ActionCode = line.Substring(17, 1)
                End With
            End With
            xferDescr = line.Substring(0, 18)
            Return True
        Catch loException As System.Exception
            Return False
        End Try
    End Function
    Private Shared Function ImportRecord1(ByVal record As String, ByVal series As XferSeries) As Boolean
        Try
            '110...111   23-24      X(2)  Part 4   Number of lines 
            '112...112   25-25      X(1)  Part 4   Nature of transaction 
            '113...116   26-29      X(4)  Part 4   For RIS (#B) 
            '117...120   30-33      X(4)  Part 4   To RIS 
            '121...137   34-50      X(17) Part 4   Transfer authority 
            '150...150   69-69      X(1)  Part 4   UK flag 
            '200...207   81-88      X(8)  Part 4   Activity date
            With series.Version
                ' For action code P, only the line count and activity date come from record 1.
                ' Every other code also reads the nature of transaction, both accounts, the
                ' transfer authority and the flag.
                .NumberOfLines = record.Substring(19, 2)
                If Not (.ActionCode = "P") Then
                    .TICode = record.Substring(21, 1)
                    .ForAccount = record.Substring(22, 4)
                    .ToAccount = record.Substring(26, 4)
                    .TransferAuthority = record.Substring(33, 17)
                    .UKFlag = record.Substring(68, 1)
                End If
                ' The date is assembled from three slices, columns 69–70, 71–72 and 73–76, joined
                ' with slashes into a two, two and four character form. The text is not validated.
                .ActivityDate = record.Substring(69, 2) & "/" & record.Substring(71, 2) & "/" & record.Substring(73, 4)


                ' The concise note flag is taken only for the Version1 80-column layout, at column
                ' 79. The card fields are read only from a record exactly 90 characters long, at
                ' columns 80–89.
                If Not (.ActionCode = "P") Then
                    If (gFileType = FileType.Column80Version1) Then
                        .ConciseNoteFlag = record.Substring(79, 1)
                    End If
                    If (record.Length = 90) Then
                        .CardNumber = record.Substring(80, 5)
                        .ReportRIS = record.Substring(85, 4)
                        .SubmittedBy = record.Substring(89, 1)
                    End If
                End If
            End With
            Return True
        Catch loException As System.Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fills one Material from a type 2 line (twoRecord) and its matching type 5 line (fiveRecord),
    ''' either of which may be Nothing. matl is the entry just added to the series' Materials. For
    ''' action code P, only the type 2 line is used, with its own column layout. For other codes,
    ''' type 2 supplies the identification and measurement fields and type 5 supplies the weights.
    ''' </summary>
    Private Shared Function ImportRecord2And5(ByVal twoRecord As String, ByVal fiveRecord As String, ByRef matl As Material, ByVal actionCode As String) As Boolean
        Try
            With matl
                'Record 2, FLD-445 = "M/R Project/Element ID"
                'Record 5, FLD-4060 = N/A
                If (actionCode = "P") Then
                    If Not twoRecord Is Nothing Then
                        ' In the P layout, the line number, projects, COEI codes, material type,
                        ' owner and weights all come from the type 2 line, at columns 19–79.
                        .SummaryLineNumber = twoRecord.Substring(19, 2)
                        '122...125   35-38      X(4)  Part 4   line number 
                        '126...135   39-48      X(10) Part 4   project 
                        .ProjectID = twoRecord.Substring(21, 10)
                        '136...139   49-52      X(4)  Part 4   COEI line num 
                        .CompCode = twoRecord.Substring(31, 4)
                        '140...149   53-62      X(10) Part 4   to new project ID 
                        .ToProjectID = twoRecord.Substring(35, 10)
                        '151...154   71-74      X(4)  Part 4   to new COEI line nu 
                        .ToCompCode = twoRecord.Substring(45, 4)
                        '155...156   75-76      X(2)  Part 4   mat type 
                        .SummaryMaterialType = twoRecord.Substring(49, 2)
                        '157...157   77-77      X(1)  Part 4   ownership cd 
                        .OwnerID = twoRecord.Substring(51, 1)
                        '158...168   78-88      X(11) Part 4   element weight 
                        .ElementWeight = twoRecord.Substring(52, 11).TrimStart.Replace(" "c, "0"c)
                        '169...174   89-94      X(6)  Part 4   grams iso wt 
                        .TransIsoPct = twoRecord.Substring(63, 6)
                        '175...185   95-105     X(11) Part 4   total iso wt 
                        .IsoWt = twoRecord.Substring(69, 11).TrimStart.Replace(" "c, "0"c)
                    End If
                Else
                    If Not twoRecord Is Nothing Then

                        '207...208   118-119   X(2)  Part 4   line number 
                        If twoRecord.Trim.Length = 0 Then
                            ' A blank type 2 line takes its line number from the type 5 line
                            ' instead. If that line is also Nothing, the exception makes the
                            ' result False.
                            .SummaryLineNumber = fiveRecord.Substring(19, 2)
                        Else
                            .SummaryLineNumber = twoRecord.Substring(19, 2)
                        End If


                        '209...210   120-121   9(2)  Part 4   type of inven cc 
                        .TypeInventoryChange = twoRecord.Substring(21, 2)
                        '211...218   122-129   X(8)  Part 4   batch number 
                        .BatchName = twoRecord.Substring(23, 16)
                        '219...220   130-131   9(2)  Part 4   number of items 
                        .NumberOfItems = twoRecord.Substring(39, 4)
                        '223...232   132-141   X(10) Part 4   project 
                        .ProjectID = twoRecord.Substring(43, 10)
                        '233...234   142-143   9(2)  Part 4   summary material type 
                        .SummaryMaterialType = twoRecord.Substring(53, 2)
                        '235...238   144-147   X(4)  Part 4   COEI line num 
                        If Trim(twoRecord.Substring(55, 4)).Length < 4 Then
                            ' The COEI code in columns 55–58 is routed by its trimmed length.
                            ' Fewer than four characters go to CompCode; exactly four go to
                            ' IAEACompCode. The other code is cleared. For example, " 12 " trims
                            ' to two characters and is stored untrimmed in CompCode.
                            .CompCode = twoRecord.Substring(55, 4)
                            .IAEACompCode = ""
                        Else
                            .IAEACompCode = twoRecord.Substring(55, 4)
                            .CompCode = ""
                        End If
                        '240...240   149-149   X(1)  Part 4   ownership cd 
                        .OwnerID = twoRecord.Substring(60, 1)
                        '250...251   159-160   9(2)  Part 4   key measurement po 
                        .KeyMeasurePoint = twoRecord.Substring(69, 2)
                        '252...252   161-161   X(1)  Part 4   measurement basis i 
                        .MeasureBasis = twoRecord.Substring(71, 1)
                        '253...254   162-163   9(2)  Part 4   other measurement p 
                        .OtherMeasurePoint = twoRecord.Substring(72, 2)
                        '255...255   164-164   X(1)  Part 4   measurement method 
                        .MeasureMethod = twoRecord.Substring(74, 1)
                        '256...258   165-167   9(3)  Part 4   line number 
                        .BackReferenceNumber = twoRecord.Substring(75, 3)


                    End If
                    ' Type 5 supplies gross and net weight, element and isotope weights, and the
                    ' LOE values from columns 21–79. The 11-character weight fields drop leading
                    ' blanks and turn any remaining blanks into zeros: six spaces, then "12.5",
                    ' then one space becomes "12.50".
                    If Not fiveRecord Is Nothing Then
                        '162...166    63-67      X(5)  Part 4   gross wt 
                        .GrossWeight = fiveRecord.Substring(21, 5)
                        '167...171    68-72      X(5)  Part 4   net wt 
                        .NetWeight = fiveRecord.Substring(26, 5)

                        '189...199    90-100     X(11) Part 4   wt of material t 
                        .ElementWeight = fiveRecord.Substring(42, 11).TrimStart.Replace(" "c, "0"c)
                        '200...254   101-155     X(55) Part 4   various 
                        .ElementLOE = fiveRecord.Substring(53, 5)
                        '200...205   101-106     X(6)  Part 4   % iso wt of total 
                        .TransIsoPct = fiveRecord.Substring(58, 6)
                        '206...216   107-117     X(11) Part 4   isotope wt of tota 
                        .IsoWt = fiveRecord.Substring(64, 11).TrimStart.Replace(" "c, "0"c)
                        '217...221   118-122     X(5)  Part 4   isotope LOE 
                        .IsotopeLOE = fiveRecord.Substring(75, 5)
                    End If
                End If
            End With
            Return True
        Catch loException As System.Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Record 3 supplies the license number (columns 21–30) and port of entry (31–34). A second
    ''' type 3 under the same key starts a new series in OriginalImport instead of overwriting these
    ''' fields.
    ''' </summary>
    Private Shared Function ImportRecord3(ByVal record As String, ByVal series As XferSeries) As Boolean
        'Record 3, File-237 = the same

        Try
            '207...216   128-137   X(10) Part 3   license number 
            '217...220   138-141   X(4)  Part 3   port of entry 
            With series.Version
                .LicenseNumber = record.Substring(21, 10)
                .PortOfEntry = record.Substring(31, 4)
            End With
            Return True
        Catch loException As System.Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Record 4 supplies the total gross weight (columns 56–65) and volume (66–74). Both are kept
    ''' as raw text, blanks included, unlike the per-line weights.
    ''' </summary>
    Private Shared Function ImportRecord4(ByVal record As String, ByVal series As XferSeries) As Boolean
        Try
            '311...320    78-87      X(10) Part 4   total gross wt 
            '321...329    88-96      X(9)  Part 4   volume 
            With series.Version
                .GrossWeight = record.Substring(56, 10)
                .TotalVolume = record.Substring(66, 9)
            End With
            Return True
        Catch loException As System.Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Each type 6 line adds one concise note. The Version1 80-column layout starts its fields four
    ''' columns earlier: the reference at 19, the line number at 35, and 39 characters of text from
    ''' 37, ending at column 75. The other layout uses 23, 39 and 41, so its text ends at column 79,
    ''' the last column of the padded line.
    ''' </summary>
    Private Shared Function ImportRecord6(ByVal record As String, ByVal series As XferSeries) As Boolean
        Try
            With series.Version.ConciseNotes
                .Add(New ConciseNote)
                Dim oneNote As ConciseNote = .Item(.Count)
                If (gFileType = FileType.Column80Version1) Then
                    oneNote.EntryReference = record.Substring(19, 16)
                    '(119...120) (36...37)
                    oneNote.LineNumber = record.Substring(35, 2)
                    oneNote.ConciseNoteText = record.Substring(37, 39)
                Else
                    oneNote.EntryReference = record.Substring(23, 16)
                    '(119...120) (36...37)
                    oneNote.LineNumber = record.Substring(39, 2)
                    oneNote.ConciseNoteText = record.Substring(41, 39)
                End If
            End With
            Return True
        Catch loException As System.Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each type 7 line adds one obligation: line number at columns 19–20, material type 21–22,
    ''' element weight 23–33, isotope weight 34–44 and country 45–46. Both weights get the same
    ''' blank-to-zero treatment as in ImportRecord2And5, so eight spaces followed by "7 5" become
    ''' "705".
    ''' </summary>
    Private Shared Function ImportRecord7(ByVal record As String, ByVal series As XferSeries) As Boolean
        Try
            '211...212   132-133   X(2)  Part 3   transfer line number 
            '213...214   134-135   X(2)  Part 3   obligation summary material 
            '215...225   136-146   X(11) Part 3   element wt 
            '226...236   147-157   X(11) Part 3   isotope wt 
            '237...238   158-159   X(2)  Part 3   country of obligation 
            'Record 7, File-237 = same
            With series.Version.Obligations
                .Add(New Obligation)
                Dim tempOne As Obligation = .Item(.Count)
                tempOne.LineNumber = record.Substring(19, 2)
                tempOne.MaterialType = record.Substring(21, 2)
                tempOne.ElementWeight = record.Substring(23, 11).TrimStart.Replace(" "c, "0"c)
                tempOne.IsotopeWeight = record.Substring(34, 11).TrimStart.Replace(" "c, "0"c)
                tempOne.CountryOfObligation = record.Substring(45, 2)
            End With
            Return True
        Catch loException As System.Exception
            Return False
        End Try
    End Function

End Class
