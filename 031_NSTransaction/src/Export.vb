' Builds an XML export of transaction shipments from the DataSet held by a transaction collection
' and saves it to a file. The constructor creates a TRANSACTIONS root marked VERSION 2 but leaves
' it detached from the document. Each ExportToXML overload walks the collection's items down
' through series rows, header rows, concise notes, obligation materials and materials, and appends
' nested elements under that root. It then attaches the root to the document and saves. Both
' overloads share the instance's document and root, so nodes from one call stay in the tree for
' the next, and both route errors through the same catch pattern.
Imports System.Diagnostics.FileVersionInfo
Imports System.Reflection
Imports System.Xml

''' <summary>
''' Holds one XmlDocument and its root between calls. Callers construct it and then call ExportToXML
''' one or more times; each call saves the whole accumulated tree.
''' </summary>
Public Class Export

    ''' <summary>
    ''' This document creates every node of the export. Both overloads call CreateNode on this field
    ''' directly rather than through the Doc property.
    ''' </summary>
    Private mvarDoc As XmlDocument
    ''' <summary>
    ''' TRANSACTIONS element that every SHIPMENT is appended to. It joins mvarDoc only just before
    ''' saving, and it must have been created by mvarDoc, because appending nodes from one
    ''' XmlDocument to a node owned by another throws.
    ''' </summary>
    Private mvarRootNode As XmlNode

    ''' <summary>
    ''' The root is created through the document but not attached, so the tree can be built
    ''' off-document and attached once the loops finish.
    ''' </summary>
    Public Sub New()
        Doc = New XmlDocument
        RootNode = Doc.CreateNode(System.Xml.XmlNodeType.Element, "TRANSACTIONS", "")
        ' CreateNode returns an XmlNode, so the cast to XmlElement is what allows the VERSION
        ' attribute to be set.
        CType(RootNode, System.Xml.XmlElement).SetAttribute("VERSION", "2")
    End Sub

    ''' <summary>
    ''' Replacing Doc after construction leaves RootNode owned by the old document, so later appends
    ''' of nodes made by the new document into RootNode throw.
    ''' </summary>
    Public Property Doc() As XmlDocument
        Get
            Doc = mvarDoc
        End Get
        Set(ByVal vData As XmlDocument)
            mvarDoc = vData
        End Set
    End Property

    ''' <summary>
    ''' Setting RootNode changes the parent of every later SHIPMENT. The replacement must come from
    ''' the same XmlDocument as Doc, since the export methods append mvarDoc nodes to it and then
    ''' append it to Doc.
    ''' </summary>
    Public Property RootNode() As XmlNode
        Get
            RootNode = mvarRootNode
        End Get
        Set(ByVal vData As XmlNode)
            mvarRootNode = vData
        End Set
    End Property


    ''' <summary>
    ''' Writes one SHIPMENT per header of each tagged item. Inside each SHIPMENT the children follow
    ''' append order: concise notes, then obligations, then materials. Returns True on success and
    ''' never returns False, because every failure is thrown as an CyviLio. The file is saved
    ''' only after the whole tree is built, so a failure writes nothing, and an existing file at
    ''' fileName is overwritten.
    ''' </summary>
    Public Function ExportToXML(ByVal fileName As String, ByVal Collection As Transaction.TransactionErrorFree.Collection) As Boolean

        ' Everything inside the Try, including table lookups, date conversion and the save, leaves
        ' through the single catch below as the same exception type.
        Try

            Dim node As XmlNode
            Dim childNode As XmlNode
            Dim ChildChildNode As XmlNode
            Dim element As System.Xml.XmlElement
            Dim CoeiNode As XmlNode
            ' A single lookup object serves every header in this call, and it is queried once per
            ' header.
            Dim ReferenceLookup As New RalraLor.ReferenceLookup
            ' All tables below are fetched by name from this DataSet. A missing table name yields
            ' Nothing, so the Select on it throws and the catch wraps the error.
            Dim Data As DataSet = Collection.Data

            Dim trans As DataRow
            Dim Transfer As XmlNode
            Dim TransferSerie As DataRow
            Dim concisenote As DataRow
            Dim Header As DataRow
            Dim obligationMaterial As DataRow
            Dim ObligationElement As DataRow
            Dim ObligationIsotopeDetail As DataRow
            Dim elementRow As DataRow
            Dim compCodeType As String
            ' ActionDate starts at Today and is overwritten only by non-empty ActivityDate values.
            ' A header with an empty date therefore reuses the previous header's date (Today for
            ' the first) in the RIS lookup, while its ACTIONDATE attribute gets the fixed literal
            ' below.
            Dim ActionDate As Date = Today

            For c As Integer = 0 To Collection.Count - 1
                ' Items whose Tag evaluates to False contribute nothing to the output.
                If Collection(c).Tag Then
                    ' The filter is built by concatenation: SeriesID 12 and VersionID 3 give
                    ' "SeriesID = 12 AND VersionID = 3". An empty ID leaves an operand missing, so
                    ' Select throws and the whole export stops before saving.
                    Dim TransferSeriess() As DataRow = Data.Tables("TRANSFERSERIES").Select("SeriesID = " & Collection(c).SeriesID.ToString & " AND VersionID = " & Collection(c).VersionID.ToString)
                    For Each TransferSerie In TransferSeriess
                        ' Headers are matched to the series row by VersionID alone, so every
                        ' header sharing that version becomes its own SHIPMENT carrying the same
                        ' series values.
                        Dim Headers() As DataRow = Data.Tables("TRANSACTIONHEADER").Select("VersionID = " & TransferSerie("VersionID").ToString)
                        For Each Header In Headers

                            If Header("ActivityDate").ToString() = "" Then
                            Else
                                ' CDate accepts a stored Date or a string it can parse in the
                                ' current culture. Anything else throws, and the export aborts
                                ' with nothing written.
                                ActionDate = CDate(Header("ActivityDate"))
                            End If

                            ' This trimmed copy only chooses which RIS feeds the lookup. The RIS
                            ' attribute further down tests the untrimmed column instead.
                            Dim actionCode As String = Header("ACTIONCODE").ToString.Trim

                            ' For A, C and M the lookup uses the shipper's RIS, and for any other
                            ' code the receiver's. The returned code only affects COEILINENUMBER
                            ' on this header's MATERIAL elements.
                            If actionCode = "A" OrElse actionCode = "C" OrElse actionCode = "M" Then
                                compCodeType = ReferenceLookup.IAEACompCodeType(TransferSerie("ShipperRIS").ToString, ActionDate)
                            Else
                                compCodeType = ReferenceLookup.IAEACompCodeType(TransferSerie("ReceiverRIS").ToString, ActionDate)
                            End If
                            'create Transfer Series node
                            Transfer = mvarDoc.CreateNode(System.Xml.XmlNodeType.Element, "SHIPMENT", "")
                            ' Appending before the attributes are filled is harmless because
                            ' nothing reaches the file until Doc.Save.
                            RootNode.AppendChild(Transfer)
                            ' element is reused as the XmlElement view of whichever node is being
                            ' filled. It stays on the SHIPMENT until the concise note loop
                            ' reassigns it.
                            element = Transfer
                            element.SetAttribute("SHIPPERRIS", TransferSerie("ShipperRIS").ToString)
                            element.SetAttribute("RECEIVERRIS", TransferSerie("ReceiverRIS").ToString)
                            element.SetAttribute("TRANSFERNUMBER", TransferSerie("TransferNumber").ToString)
                            element.SetAttribute("CORRECTION", Header("CorrectionNumber").ToString)
                            ' PROCESSCODE is copied from the series row. The looked-up compCodeType
                            ' above only chooses which comp code column fills COEILINENUMBER.
                            element.SetAttribute("PROCESSCODE", TransferSerie("ProcessCode").ToString)
                            element.SetAttribute("ACTIONCODE", Header("ActionCode").ToString)
                            element.SetAttribute("NUMBEROFLINES", Header("NumberofLines").ToString)
                            element.SetAttribute("NATUREOFTRANSACTION", Header("TICode").ToString)
                            element.SetAttribute("SHIPPEDFORRIS", Header("ForAccount").ToString)
                            element.SetAttribute("SHIPPEDTORIS", Header("ToAccount").ToString)
                            element.SetAttribute("TRANSFERAUTHORITY", Header("TransferAuthority").ToString)
                            element.SetAttribute("UKFLAG", Header("SpecialIAEACode").ToString)

                            ' The empty check is repeated here so that a missing date is written
                            ' as the literal 01/01/0001 rather than the carried-over ActionDate.
                            If Header("ActivityDate").ToString() = "" Then
                                element.SetAttribute("ACTIONDATE", "01/01/0001")
                            Else
                                ' Short Date follows the current culture's short date pattern, so
                                ' a given date's text depends on regional settings, while the
                                ' empty-date literal does not.
                                element.SetAttribute("ACTIONDATE", Format$(ActionDate, "Short Date"))
                            End If

                            element.SetAttribute("LICENSENUMBER", Header("LicenseNumber").ToString)
                            element.SetAttribute("PORTOFENTRY", Header("PortOfEntry").ToString)
                            element.SetAttribute("TOTALGROSSWEIGHT", Header("GrossWeight").ToString)
                            element.SetAttribute("TOTALVOLUME", Header("TotalVolume").ToString)
                            element.SetAttribute("SEALEDSOURCE", "")
                            element.SetAttribute("TOTRANSFERAUTHORITY", "")
                            ' Descriptions longer than 1000 characters are cut to their first
                            ' 1000. For example, a 1200-character text keeps characters 0 to 999
                            ' and drops the last 200.
                            If Header("MaterialDescription").ToString.Length > 1000 Then
                                element.SetAttribute("MATERIALDESCRIPTION", Header("MaterialDescription").ToString.Substring(0, 1000))
                            Else
                                element.SetAttribute("MATERIALDESCRIPTION", Header("MaterialDescription").ToString)
                            End If
                            ' Misc follows the same 1000-character cut as MaterialDescription.
                            If Header("Misc").ToString.Length > 1000 Then
                                element.SetAttribute("MISCELLANEOUS", Header("Misc").ToString.Substring(0, 1000))
                            Else
                                element.SetAttribute("MISCELLANEOUS", Header("Misc").ToString)
                            End If


                            ' This test uses the untrimmed column and covers only A and C.
                            ' ActionCode M therefore writes ReceiverRIS here although its lookup
                            ' used ShipperRIS, and "A " with a trailing space also falls to
                            ' ReceiverRIS.
                            Select Case Header("ActionCode").ToString
                                Case "A", "C"
                                    element.SetAttribute("RIS", TransferSerie("ShipperRIS").ToString)
                                Case Else
                                    element.SetAttribute("RIS", TransferSerie("ReceiverRIS").ToString)
                            End Select

                            'create concise node
                            Dim concisenotes() As DataRow = Data.Tables("TRANSACTIONCONCISENOTES").Select("VersionID = " & Header("VersionID").ToString)
                            ' Notes are matched by the header's VersionID and appended in the row
                            ' order Select returns.
                            For Each concisenote In concisenotes
                                childNode = mvarDoc.CreateNode(System.Xml.XmlNodeType.Element, "CONCISENOTE", "")
                                Transfer.AppendChild(childNode)
                                element = childNode
                                element.SetAttribute("LINENUMBER", concisenote("LineNumber").ToString)
                                element.SetAttribute("ENTRYREFERENCE", concisenote("EntryReference").ToString)
                                element.SetAttribute("TEXTOFCONCISENOTE", concisenote("ConciseNoteText").ToString)
                            Next

                            'obligation transaction 

                            Dim obligationMaterials() As DataRow = Data.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & Header("VersionID").ToString)
                            ' Each obligation row yields an OBLIGATION that wraps exactly one
                            ' MATERIAL, holding the line number and country of obligation.
                            For Each obligationMaterial In obligationMaterials
                                childNode = mvarDoc.CreateNode(System.Xml.XmlNodeType.Element, "OBLIGATION", "")

                                Transfer.AppendChild(childNode)
                                CoeiNode = mvarDoc.CreateNode(System.Xml.XmlNodeType.Element, "MATERIAL", "")

                                childNode.AppendChild(CoeiNode)
                                element = CoeiNode
                                element.SetAttribute("LINENUMBER", obligationMaterial("LineNumber").ToString)
                                element.SetAttribute("COUNTRYCODE", obligationMaterial("CountryOfObligation").ToString)

                                ' Obligation elements are keyed by ObligationID, so each one hangs
                                ' off this obligation row only.
                                Dim ObligationElements() As DataRow = Data.Tables("TRANSACTIONOBLIGATIONELEMENT").Select("ObligationID = " & obligationMaterial("ObligationID").ToString)
                                For Each ObligationElement In ObligationElements
                                    ' Each obligation element row gets its own ELEMENT node. The
                                    ' material branch below instead shares one ELEMENT across all
                                    ' of its element rows.
                                    ChildChildNode = mvarDoc.CreateNode(System.Xml.XmlNodeType.Element, "ELEMENT", "")
                                    CoeiNode.AppendChild(ChildChildNode)
                                    element = ChildChildNode
                                    element.SetAttribute("ELEMENTWEIGHT", ObligationElement("ElementWeight").ToString)
                                    element.SetAttribute("UNIT", "")

                                    ' Obligation isotopes carry only material type, weight and an
                                    ' empty UNIT. WEIGHTPERCENT and ISOTOPELOE appear only on
                                    ' material isotopes.
                                    Dim ObligationIsotopeDetails() As DataRow = Data.Tables("TRANSACTIONOBLIGATIONISOTOPE").Select("ElementID = " & ObligationElement("ElementID").ToString)
                                    For Each ObligationIsotopeDetail In ObligationIsotopeDetails
                                        node = mvarDoc.CreateNode(System.Xml.XmlNodeType.Element, "ISOTOPE", "")
                                        ChildChildNode.AppendChild(node)
                                        element = node
                                        element.SetAttribute("MATERIALTYPE", ObligationIsotopeDetail("MaterialType").ToString)
                                        element.SetAttribute("ISOTOPEWEIGHT", ObligationIsotopeDetail("IsotopeWeight").ToString)
                                        element.SetAttribute("UNIT", "")
                                    Next
                                Next
                            Next

                            ' Material rows are matched by the header's VersionID, like notes and
                            ' obligations, but sit directly under SHIPMENT rather than inside an
                            ' OBLIGATION.
                            Dim Materials() As DataRow = Data.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & Header("VersionID").ToString)
                            For Each trans In Materials
                                CoeiNode = mvarDoc.CreateNode(System.Xml.XmlNodeType.Element, "MATERIAL", "")
                                Transfer.AppendChild(CoeiNode)

                                element = CoeiNode
                                element.SetAttribute("PROJECT", trans("PROJECT").ToString)
                                ' compCodeType comes from the RIS lookup above and picks the column
                                ' that fills COEILINENUMBER. An empty code uses CompCode, "I" uses
                                ' IAEACompCode and "F" uses FacilityCompCode. Any other code
                                ' leaves COEILINENUMBER off this MATERIAL element.
                                Select Case compCodeType
                                    Case ""
                                        element.SetAttribute("COEILINENUMBER", trans("CompCode").ToString)
                                    Case "I"
                                        element.SetAttribute("COEILINENUMBER", trans("IAEACompCode").ToString)
                                    Case "F"
                                        element.SetAttribute("COEILINENUMBER", trans("FacilityCompCode").ToString)

                                End Select

                                ' IAEACOMPCODE is filled only when both CompCode and
                                ' FacilityCompCode are empty. A row with CompCode "X1" gets an
                                ' empty IAEACOMPCODE, whichever column fed COEILINENUMBER.
                                If (trans("CompCode").ToString = "" AndAlso trans("FacilityCompCode").ToString = "") Then
                                    element.SetAttribute("IAEACOMPCODE", trans("IAEACompCode").ToString)
                                Else
                                    element.SetAttribute("IAEACOMPCODE", "")
                                End If

                                element.SetAttribute("TYPEINVENTORYCHANGE", trans("UseCode").ToString)
                                element.SetAttribute("OWNER", trans("OwnerCode").ToString)
                                element.SetAttribute("KEYMEASUREPOINT", trans("KeyMeasurementPoint").ToString)
                                element.SetAttribute("MEASUREBASIS", trans("MeasurementBasis").ToString)
                                element.SetAttribute("OTHERMEASUREPOINT", trans("OtherKeyMeasurementPoint").ToString)
                                element.SetAttribute("MEASUREMETHOD", trans("MeasurementMethod").ToString)
                                element.SetAttribute("GROSSWEIGHT", trans("GrossWeight").ToString)
                                element.SetAttribute("NETWEIGHT", trans("NetWeight").ToString)
                                element.SetAttribute("TOPROJECT", trans("ToProject").ToString)
                                element.SetAttribute("TOCOEILINENUMBER", trans("ToCompCode").ToString)
                                ' The two columns are joined as text, so change digit "2" and line
                                ' "015" give "2015". An empty digit leaves just the line number.
                                element.SetAttribute("BACKREFLINENUMBER", trans("BackReferenceChangeDigit").ToString & trans("BackReferenceLineNumber").ToString)
                                element.SetAttribute("LINENUMBER", trans("LineNumber").ToString)
                                element.SetAttribute("BATCH", trans("BatchNumber").ToString)
                                element.SetAttribute("NUMBEROFITEMS", trans("NumberOfItems").ToString)

                                ' One ELEMENT is created per material before any element rows are
                                ' read, so a material with no matching rows still gets an empty
                                ' ELEMENT child.
                                childNode = mvarDoc.CreateNode(System.Xml.XmlNodeType.Element, "ELEMENT", "")
                                CoeiNode.AppendChild(childNode)
                                element = childNode
                                ' Element rows are matched by this material's MaterialID.
                                Dim Elements() As DataRow = Data.Tables("TRANSACTIONELEMENT").Select("MaterialID = " & trans("MaterialID").ToString)
                                For Each elementRow In Elements
                                    ' This resets element to the shared ELEMENT, because the
                                    ' isotope loop leaves it on the last ISOTOPE. With two element
                                    ' rows, the second row's weight, LOE and UNIT overwrite the
                                    ' first's, while both rows' isotopes collect under the same
                                    ' ELEMENT.
                                    element = childNode
                                    element.SetAttribute("ELEMENTWEIGHT", elementRow("ElementWeight").ToString)
                                    element.SetAttribute("ELEMENTLOE", elementRow("ElementLOE").ToString)
                                    element.SetAttribute("UNIT", "")
                                    ' Isotopes are matched by ElementID and appended to the shared
                                    ' ELEMENT, each with material type, weight percent, weight and
                                    ' LOE.
                                    Dim isotopes() As DataRow = Data.Tables("TRANSACTIONISOTOPE").Select("ElementID = " & elementRow("ElementID").ToString)
                                    For Each Isotope As DataRow In isotopes
                                        node = mvarDoc.CreateNode(System.Xml.XmlNodeType.Element, "ISOTOPE", "")
                                        childNode.AppendChild(node)
                                        element = node
                                        element.SetAttribute("MATERIALTYPE", Isotope("MaterialType").ToString)
                                        element.SetAttribute("WEIGHTPERCENT", Isotope("IsotopeWeightPercent").ToString)
                                        element.SetAttribute("ISOTOPEWEIGHT", Isotope("IsotopeWeight").ToString)
                                        element.SetAttribute("ISOTOPELOE", Isotope("IsotopeLOE").ToString)
                                        element.SetAttribute("UNIT", "")
                                    Next
                                Next


                            Next trans

                        Next Header
                    Next
                End If
            Next c
            ' Appending the root here makes it the document element. If it already was one from an
            ' earlier call, it is moved back into place, and its SHIPMENTs from that call stay in
            ' the saved tree.
            Doc.AppendChild(RootNode)
            ' A write failure, such as a missing directory, is wrapped by the catch like any other
            ' error.
            Doc.Save(fileName)
            Return True

        Catch ex As Exception
            ' An existing CyviLio gets this method's routing added and is rethrown, so it
            ' records each layer it passed through. Any other exception is wrapped with a fixed
            ' message and Err.Description.
            If TypeOf (ex) Is CyviLio.CyviLio.Obj Then
                ' The TypeOf test just above guarantees this assignment from Exception holds an
                ' Obj.
                Dim loc_Err As CyviLio.CyviLio.Obj = ex
                loc_Err.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, _
                                    MethodBase.GetCurrentMethod.DeclaringType.Name, _
                                    MethodBase.GetCurrentMethod.Name)
                Throw loc_Err
            Else
                ' Only the original's message text is passed on, through Err.Description, which
                ' Visual Basic fills when a Catch block is entered. The fixed text is the same for
                ' every kind of failure.
                Dim loc_Err As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, _
                                                                MethodBase.GetCurrentMethod.DeclaringType.Name, _
                                                                MethodBase.GetCurrentMethod.Name, _
                                                                "An Error has occured while trying to ExportToXML", _
                                                                Err.Description)
                Throw loc_Err
            End If
        End Try

    End Function

    ''' <summary>
    ''' Exports every item of a transfer series collection, with no Tag filter. It selects series by
    ''' SeriesID alone and headers by SeriesID, so all versions of a series are written. PROCESSCODE
    ''' comes from TRANSACTIONPROCESS rows rather than from the series row.
    ''' </summary>
    Public Function ExportToXML(ByVal fileName As String, ByVal Collection As Transaction.TransferSeries.Collection) As Boolean

        Try

            Dim node As XmlNode
            Dim childNode As XmlNode
            Dim ChildChildNode As XmlNode
            Dim element As System.Xml.XmlElement
            Dim CoeiNode As XmlNode
            ' The lookup object is shared by all headers of this call, with one IAEACompCodeType
            ' query per header.
            Dim ReferenceLookup As New RalraLor.ReferenceLookup
            Dim Data As DataSet = Collection.Data

            Dim trans As DataRow
            Dim Transfer As XmlNode
            Dim TransferSerie As DataRow
            Dim concisenote As DataRow
            Dim Header As DataRow
            Dim obligationMaterial As DataRow
            Dim ObligationElement As DataRow
            Dim ObligationIsotopeDetail As DataRow
            Dim Process As DataRow
            Dim elementRow As DataRow
            Dim compCodeType As String
            ' Headers with an empty ActivityDate reuse the last non-empty date, or Today if none
            ' has been seen, for the RIS lookup.
            Dim ActionDate As Date = Today

            For c As Integer = 0 To Collection.Count - 1

                ' No Tag check here: every collection item is exported. SeriesID 7 gives the
                ' filter "SeriesID = 7", which matches every version row of that series.
                Dim TransferSeriess() As DataRow = Data.Tables("TRANSFERSERIES").Select("SeriesID = " & Collection(c).SeriesID.ToString)
                For Each TransferSerie In TransferSeriess
                    ' Headers are matched by SeriesID, so each series row picks up the headers of
                    ' every version. A series with two version rows and three headers yields six
                    ' SHIPMENTs.
                    Dim Headers() As DataRow = Data.Tables("TRANSACTIONHEADER").Select("SeriesID = " & TransferSerie("SeriesID").ToString)
                    For Each Header In Headers

                        If Header("ActivityDate").ToString() = "" Then
                        Else
                            ' A value CDate cannot convert throws and aborts the export before the
                            ' save.
                            ActionDate = CDate(Header("ActivityDate"))
                        End If

                        Dim actionCode As String = Header("ACTIONCODE").ToString.Trim

                        ' A trimmed A, C or M sends the shipper's RIS to the lookup, and every
                        ' other code sends the receiver's.
                        If actionCode = "A" OrElse actionCode = "C" OrElse actionCode = "M" Then
                            compCodeType = ReferenceLookup.IAEACompCodeType(TransferSerie("ShipperRIS").ToString, ActionDate)
                        Else
                            compCodeType = ReferenceLookup.IAEACompCodeType(TransferSerie("ReceiverRIS").ToString, ActionDate)
                        End If
                        'create Transfer Series node
                        Transfer = mvarDoc.CreateNode(System.Xml.XmlNodeType.Element, "SHIPMENT", "")
                        RootNode.AppendChild(Transfer)
                        element = Transfer
                        element.SetAttribute("SHIPPERRIS", TransferSerie("ShipperRIS").ToString)
                        element.SetAttribute("RECEIVERRIS", TransferSerie("ReceiverRIS").ToString)
                        element.SetAttribute("TRANSFERNUMBER", TransferSerie("TransferNumber").ToString)
                        element.SetAttribute("CORRECTION", Header("CorrectionNumber").ToString)
                        element.SetAttribute("ACTIONCODE", Header("ActionCode").ToString)

                        element.SetAttribute("NUMBEROFLINES", Header("NumberofLines").ToString)
                        element.SetAttribute("NATUREOFTRANSACTION", Header("TICode").ToString)
                        element.SetAttribute("SHIPPEDFORRIS", Header("ForAccount").ToString)
                        element.SetAttribute("SHIPPEDTORIS", Header("ToAccount").ToString)
                        element.SetAttribute("TRANSFERAUTHORITY", Header("TransferAuthority").ToString)
                        element.SetAttribute("UKFLAG", Header("SpecialIAEACode").ToString)

                        If Header("ActivityDate").ToString() = "" Then
                            ' The literal marks an empty date regardless of the ActionDate carried
                            ' over from earlier headers.
                            element.SetAttribute("ACTIONDATE", "01/01/0001")
                        Else
                            ' The date text depends on the current culture's short date pattern.
                            element.SetAttribute("ACTIONDATE", Format$(ActionDate, "Short Date"))
                        End If

                        element.SetAttribute("LICENSENUMBER", Header("LicenseNumber").ToString)
                        element.SetAttribute("PORTOFENTRY", Header("PortOfEntry").ToString)
                        element.SetAttribute("TOTALGROSSWEIGHT", Header("GrossWeight").ToString)
                        element.SetAttribute("TOTALVOLUME", Header("TotalVolume").ToString)
                        element.SetAttribute("SEALEDSOURCE", "")
                        element.SetAttribute("TOTRANSFERAUTHORITY", "")
                        ' The 1000-character cut applies to MaterialDescription and Misc alike.
                        If Header("MaterialDescription").ToString.Length > 1000 Then
                            element.SetAttribute("MATERIALDESCRIPTION", Header("MaterialDescription").ToString.Substring(0, 1000))
                        Else
                            element.SetAttribute("MATERIALDESCRIPTION", Header("MaterialDescription").ToString)
                        End If
                        If Header("Misc").ToString.Length > 1000 Then
                            element.SetAttribute("MISCELLANEOUS", Header("Misc").ToString.Substring(0, 1000))
                        Else
                            element.SetAttribute("MISCELLANEOUS", Header("Misc").ToString)
                        End If


                        ' This test uses the untrimmed column with only A and C, so M sets RIS to
                        ' the receiver even though its lookup used the shipper.
                        Select Case Header("ActionCode").ToString
                            Case "A", "C"
                                element.SetAttribute("RIS", TransferSerie("ShipperRIS").ToString)
                            Case Else
                                element.SetAttribute("RIS", TransferSerie("ReceiverRIS").ToString)
                        End Select

                        ' element still refers to the SHIPMENT here, so PROCESSCODE lands on it.
                        ' With several process rows each one overwrites the last, and with none
                        ' the SHIPMENT has no PROCESSCODE attribute.
                        Dim Processs() As DataRow = Data.Tables("TRANSACTIONPROCESS").Select("VersionID = " & Header("VersionID").ToString)
                        For Each Process In Processs
                            element.SetAttribute("PROCESSCODE", Process("ProcessCode").ToString)
                        Next

                        'create concise node
                        Dim concisenotes() As DataRow = Data.Tables("TRANSACTIONCONCISENOTES").Select("VersionID = " & Header("VersionID").ToString)
                        ' Concise notes are matched by the header's VersionID and appended in
                        ' Select order.
                        For Each concisenote In concisenotes
                            childNode = mvarDoc.CreateNode(System.Xml.XmlNodeType.Element, "CONCISENOTE", "")
                            Transfer.AppendChild(childNode)
                            element = childNode
                            element.SetAttribute("LINENUMBER", concisenote("LineNumber").ToString)
                            element.SetAttribute("ENTRYREFERENCE", concisenote("EntryReference").ToString)
                            element.SetAttribute("TEXTOFCONCISENOTE", concisenote("ConciseNoteText").ToString)
                        Next

                        'obligation transaction 

                        Dim obligationMaterials() As DataRow = Data.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & Header("VersionID").ToString)
                        ' Each obligation row yields one OBLIGATION wrapping a single MATERIAL
                        ' with line number and country code.
                        For Each obligationMaterial In obligationMaterials
                            childNode = mvarDoc.CreateNode(System.Xml.XmlNodeType.Element, "OBLIGATION", "")

                            Transfer.AppendChild(childNode)
                            CoeiNode = mvarDoc.CreateNode(System.Xml.XmlNodeType.Element, "MATERIAL", "")

                            childNode.AppendChild(CoeiNode)
                            element = CoeiNode
                            element.SetAttribute("LINENUMBER", obligationMaterial("LineNumber").ToString)
                            element.SetAttribute("COUNTRYCODE", obligationMaterial("CountryOfObligation").ToString)

                            ' Obligation element rows keyed by ObligationID each get their own
                            ' ELEMENT, with isotope children below.
                            Dim ObligationElements() As DataRow = Data.Tables("TRANSACTIONOBLIGATIONELEMENT").Select("ObligationID = " & obligationMaterial("ObligationID").ToString)
                            For Each ObligationElement In ObligationElements
                                ChildChildNode = mvarDoc.CreateNode(System.Xml.XmlNodeType.Element, "ELEMENT", "")
                                CoeiNode.AppendChild(ChildChildNode)
                                element = ChildChildNode
                                element.SetAttribute("ELEMENTWEIGHT", ObligationElement("ElementWeight").ToString)
                                element.SetAttribute("UNIT", "")

                                ' Obligation isotopes carry only type, weight and an empty UNIT.
                                Dim ObligationIsotopeDetails() As DataRow = Data.Tables("TRANSACTIONOBLIGATIONISOTOPE").Select("ElementID = " & ObligationElement("ElementID").ToString)
                                For Each ObligationIsotopeDetail In ObligationIsotopeDetails
                                    node = mvarDoc.CreateNode(System.Xml.XmlNodeType.Element, "ISOTOPE", "")
                                    ChildChildNode.AppendChild(node)
                                    element = node
                                    element.SetAttribute("MATERIALTYPE", ObligationIsotopeDetail("MaterialType").ToString)
                                    element.SetAttribute("ISOTOPEWEIGHT", ObligationIsotopeDetail("IsotopeWeight").ToString)
                                    element.SetAttribute("UNIT", "")
                                Next
                            Next
                        Next

                        ' Materials are matched by the header's VersionID and placed straight
                        ' under SHIPMENT.
                        Dim Materials() As DataRow = Data.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & Header("VersionID").ToString)
                        For Each trans In Materials
                            CoeiNode = mvarDoc.CreateNode(System.Xml.XmlNodeType.Element, "MATERIAL", "")
                            Transfer.AppendChild(CoeiNode)

                            element = CoeiNode
                            element.SetAttribute("PROJECT", trans("PROJECT").ToString)
                            ' compCodeType comes from the RIS lookup, not from the PROCESSCODE
                            ' written from TRANSACTIONPROCESS. An empty code uses CompCode, "I"
                            ' uses IAEACompCode and "F" uses FacilityCompCode. Any other code
                            ' leaves COEILINENUMBER off.
                            Select Case compCodeType
                                Case ""
                                    element.SetAttribute("COEILINENUMBER", trans("CompCode").ToString)
                                Case "I"
                                    element.SetAttribute("COEILINENUMBER", trans("IAEACompCode").ToString)
                                Case "F"
                                    element.SetAttribute("COEILINENUMBER", trans("FacilityCompCode").ToString)

                            End Select

                            ' IAEACOMPCODE stays empty unless both CompCode and FacilityCompCode
                            ' are empty.
                            If (trans("CompCode").ToString = "" AndAlso trans("FacilityCompCode").ToString = "") Then
                                element.SetAttribute("IAEACOMPCODE", trans("IAEACompCode").ToString)
                            Else
                                element.SetAttribute("IAEACOMPCODE", "")
                            End If

                            element.SetAttribute("TYPEINVENTORYCHANGE", trans("UseCode").ToString)
                            element.SetAttribute("OWNER", trans("OwnerCode").ToString)
                            element.SetAttribute("KEYMEASUREPOINT", trans("KeyMeasurementPoint").ToString)
                            element.SetAttribute("MEASUREBASIS", trans("MeasurementBasis").ToString)
                            element.SetAttribute("OTHERMEASUREPOINT", trans("OtherKeyMeasurementPoint").ToString)
                            element.SetAttribute("MEASUREMETHOD", trans("MeasurementMethod").ToString)
                            element.SetAttribute("GROSSWEIGHT", trans("GrossWeight").ToString)
                            element.SetAttribute("NETWEIGHT", trans("NetWeight").ToString)
                            element.SetAttribute("TOPROJECT", trans("ToProject").ToString)
                            element.SetAttribute("TOCOEILINENUMBER", trans("ToCompCode").ToString)
                            ' Text concatenation: digit "1" and line "08" give "108".
                            element.SetAttribute("BACKREFLINENUMBER", trans("BackReferenceChangeDigit").ToString & trans("BackReferenceLineNumber").ToString)
                            element.SetAttribute("LINENUMBER", trans("LineNumber").ToString)
                            element.SetAttribute("BATCH", trans("BatchNumber").ToString)
                            element.SetAttribute("NUMBEROFITEMS", trans("NumberOfItems").ToString)

                            ' A single ELEMENT per material is created, even when no element rows
                            ' match.
                            childNode = mvarDoc.CreateNode(System.Xml.XmlNodeType.Element, "ELEMENT", "")
                            CoeiNode.AppendChild(childNode)
                            element = childNode
                            Dim Elements() As DataRow = Data.Tables("TRANSACTIONELEMENT").Select("MaterialID = " & trans("MaterialID").ToString)
                            For Each elementRow In Elements
                                ' Resetting element after each isotope loop means every element
                                ' row writes to the same ELEMENT, so the last row's attributes
                                ' remain and all isotopes collect there.
                                element = childNode
                                element.SetAttribute("ELEMENTWEIGHT", elementRow("ElementWeight").ToString)
                                element.SetAttribute("ELEMENTLOE", elementRow("ElementLOE").ToString)
                                element.SetAttribute("UNIT", "")
                                Dim isotopes() As DataRow = Data.Tables("TRANSACTIONISOTOPE").Select("ElementID = " & elementRow("ElementID").ToString)
                                For Each Isotope As DataRow In isotopes
                                    node = mvarDoc.CreateNode(System.Xml.XmlNodeType.Element, "ISOTOPE", "")
                                    childNode.AppendChild(node)
                                    element = node
                                    element.SetAttribute("MATERIALTYPE", Isotope("MaterialType").ToString)
                                    element.SetAttribute("WEIGHTPERCENT", Isotope("IsotopeWeightPercent").ToString)
                                    element.SetAttribute("ISOTOPEWEIGHT", Isotope("IsotopeWeight").ToString)
                                    element.SetAttribute("ISOTOPELOE", Isotope("IsotopeLOE").ToString)
                                    element.SetAttribute("UNIT", "")
                                Next
                            Next


                        Next trans

                    Next Header
                Next
            Next c

            ' The root becomes the document element only here. Repeated calls on one instance keep
            ' their earlier SHIPMENTs in it.
            Doc.AppendChild(RootNode)
            Doc.Save(fileName)
            Return True

        Catch ex As Exception
            ' An existing CyviLio gets this method's routing added and is rethrown. Any other
            ' exception is wrapped with a fixed message and Err.Description.
            If TypeOf (ex) Is CyviLio.CyviLio.Obj Then
                ' The TypeOf check above makes this assignment hold an Obj.
                Dim loc_Err As CyviLio.CyviLio.Obj = ex
                loc_Err.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, _
                                    MethodBase.GetCurrentMethod.DeclaringType.Name, _
                                    MethodBase.GetCurrentMethod.Name)
                Throw loc_Err
            Else
                ' The new exception carries the original's message through Err.Description,
                ' together with the assembly, type and method names.
                Dim loc_Err As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, _
                                                                MethodBase.GetCurrentMethod.DeclaringType.Name, _
                                                                MethodBase.GetCurrentMethod.Name, _
                                                                "An Error has occured while trying to ExportToXML", _
                                                                Err.Description)
                Throw loc_Err
            End If
        End Try

    End Function

End Class
