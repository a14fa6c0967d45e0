Imports System.Reflection

''' <summary>
''' Reads shipment XML into transfer series, headers, materials, elements, isotopes, notes and
''' obligations. Per-attribute handlers share state through the fields below, such as indexes,
''' captured comp codes, weights and the layout version. The handlers depend on the order in which
''' attributes and nodes are visited.
''' </summary>
Public Class Import

#Region " Properties "

    ''' <summary>
    ''' Raised once per shipment that is not skipped. The receiver and transfer are joined with no
    ''' space, e.g. "Import - AAA BBB00000012".
    ''' </summary>
    Public Event ImportTransferSeries(ByVal message As String)

    ''' <summary>
    ''' LineNumber counts material LINENUMBER attributes, and NumberOfLines holds the header's
    ''' NUMBEROFLINES. Both are reset after each shipment.
    ''' </summary>
    Private NumberOfLines As Integer
    Private LineNumber As Integer
    Private xmlKMP As String
    ''' <summary>
    ''' Holds the last TYPEINVENTORYCHANGE value. setNRCCode maps it to an NRC code.
    ''' </summary>
    Private xmlNRCCode As String

    Private mvarIAEAHistory As RalraLor.IAEAHistory.Collection
    Private mvarIAEAFacilityAttachment As RalraLor.IAEAFacilityAttachment.Collection
    Private mvarTransactionRulesBase As NS_BusinessLogic.TransactionRulesBase = New NS_BusinessLogic.TransactionRulesBase
    Private lDate As Date
    Private lProcessPeriod As Integer
    Private DupProcessCodes As Boolean

    ''' <summary>
    ''' IsNRCCodeAssigned records whether setNRCCode produced a code. The three weight flags record
    ''' successful element weight, isotope weight and weight percent reads, and all four gate
    ''' GetGenericUseCode.
    ''' </summary>
    Private IsNRCCodeAssigned As Boolean
    Private IsElementWtAssigned As Boolean
    Private IsIsotopeWtAssigned As Boolean
    Private IsIsotopeWtPctAssigned As Boolean

    Private LookUp As New RalraLor.ReferenceLookup

    ''' <summary>
    ''' These indexes are shared with the attribute handlers, which use them to reach the current
    ''' objects and to position logged errors.
    ''' </summary>
    Private Seriesidx As Integer
    Private Headeridx As Integer
    Private ProcessIdx As Integer
    Private Materialidx As Integer
    Private Elementidx As Integer
    Private Isotopeidx As Integer
    Private Conciseidx As Integer
    Private Obligationidx As Integer

    ''' <summary>
    ''' These are the last element weight, isotope weight and weight percent read, passed to
    ''' GetGenericUseCode.
    ''' </summary>
    Private xmlElementWeight As Decimal
    Private xmlIsotopeWeight As Decimal
    Private xmlIsotopeWeightPercent As Decimal
    Private mvarIAEACompCodeType As String
    Private lIAEARIS As String
    Private xmlCompCode As String
    Private xmlIAEACompCode As String
    Private xmlFacilityCompCode As String
    Private xmlGenericMaterialType As String
    Private xmlUseCode As String
    ''' <summary>
    ''' "" selects the old XML layout. Any other value selects the new one.
    ''' </summary>
    Private lXMLVersion As String

#End Region

#Region " Methods "

    ''' <summary>
    ''' Returns the index of the series with the same shipper, receiver and transfer, or -1 when
    ''' none matches. The fiscal year argument is not compared.
    ''' </summary>
    Private Shared Function FindTransferSeries(ByRef TransferSeries As Transaction.TransferSeries.Collection, ByVal lShipRIS As String, _
                                              ByVal lRcvRIS As String, ByVal lTransfer As String, ByVal lFiscal As Integer) As Integer

        Try
            Dim idx As Integer

            For idx = 0 To TransferSeries.Count - 1
                With TransferSeries.Item(idx)
                    ' Stored values are trimmed but the arguments are not. The transfer number is
                    ' left-padded to eight zeros, e.g. "123" matches a stored "00000123". All
                    ' three tests are evaluated, because And does not short-circuit.
                    If .ShipperRIS.TrimEnd = lShipRIS And .ReceiverRIS.TrimEnd = lRcvRIS And .TransferNumber.TrimEnd = lTransfer.PadLeft(8, "0"c) Then Return idx
                End With
            Next

            Return -1

        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception

            Throw New CyviLio.CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, _
                                                   MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Transaction import XML process.", _
                                                   Err.Description, "")

        End Try

    End Function

    ''' <summary>
    ''' Returns the index of the header with the same correction, action code and first-process
    ''' code, or -1.
    ''' </summary>
    Private Shared Function FindHeader(ByRef TransactionHeaders As Transaction.Header.Collection, ByVal lActionCode As _
                                       String, ByVal lCorrection As String, ByVal lProcessCode As String) As Integer

        Try
            Dim idx As Integer

            For idx = 0 To TransactionHeaders.Count - 1
                With TransactionHeaders.Item(idx)
                    ' The process code is compared on the first process of each header, so every
                    ' header in the collection must have at least one process.
                    If .CorrectionNumber.TrimEnd = lCorrection And .ActionCode.TrimEnd = lActionCode And _
                       .TransactionProcesses.Item(0).ProcessCode = lProcessCode Then Return idx
                End With
            Next

            Return -1

        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception

            Throw New CyviLio.CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, _
                                                   MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Transaction import XML process.", _
                                                   Err.Description, "")

        End Try

    End Function

    Private Function FindAttribute(ByVal Node As Xml.XmlNode, ByVal NodeName As String) As String

        Try

            ' A missing attribute returns "", so callers treat an absent attribute and an empty
            ' one alike.
            If Node.Attributes(NodeName) IsNot Nothing Then Return Node.Attributes(NodeName).Value Else Return ""

        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception

            Throw New CyviLio.CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, _
                                                   MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Transaction import XML process.", _
                                                   Err.Description, "")

        End Try

    End Function

    ''' <summary>
    ''' Returns True when every shipment is read. Failures are rethrown as CyviLio with the
    ''' current shipper, receiver and transfer attached. lHeaderRecords and lDetailRecords are added
    ''' to, not reset, so they keep the caller's starting values.
    ''' </summary>
    Public Function ImportFromXML(ByVal fileName As String, ByVal Transferseries As Transaction.TransferSeries.Collection, ByVal CurrentProcessPeriod As Integer, ByRef lHeaderRecords As Integer, ByRef lDetailRecords As Integer) As Boolean

        mvarIAEACompCodeType = ""
        lIAEARIS = ""
        xmlCompCode = ""
        xmlIAEACompCode = ""
        xmlFacilityCompCode = ""
        xmlGenericMaterialType = ""
        xmlUseCode = ""
        xmlElementWeight = 0
        xmlIsotopeWeight = 0
        xmlIsotopeWeightPercent = 0
        Dim MyTriggerValue As Decimal = 0

        IsNRCCodeAssigned = False
        IsElementWtAssigned = False
        IsIsotopeWtAssigned = False
        IsIsotopeWtPctAssigned = False

        Dim XMLDoc As New Xml.XmlDocument
        Dim RNode, TransactionNode, SNode, CNode, KNode, INode, ONode As Xml.XmlNode
        Dim xmlAttr As Xml.XmlAttribute
        Dim lShipRIS, lRcvRIS, lTransfer As String
        Dim lCorrection As String
        Dim lActionCode As String
        Dim lProcessCode As String
        Dim lFiscal As Integer
        Dim lErrFlag As Boolean = False

        With LookUp
            ' Reference lookups log their errors into the series collection's error list.
            .Errors = Transferseries.Errors
        End With

        DupProcessCodes = False

        lShipRIS = ""
        lRcvRIS = ""
        lTransfer = ""


        Try
            ' A missing or malformed file, or a document without TRANSACTIONS, ends in the general
            ' exception handler below.
            Call XMLDoc.Load(fileName)

            ' Any attribute on TRANSACTIONS means VERSION is read from it. With no attributes,
            ' version "New" applies once the configured XMLDATE has passed, and "" applies
            ' otherwise. An empty version selects the old layout, where material attributes and
            ' isotopes sit under a child of each element.
            If XMLDoc.SelectSingleNode("TRANSACTIONS").Attributes().Count <> 0 Then
                lXMLVersion = XMLDoc.SelectSingleNode("TRANSACTIONS").Attributes("VERSION").Value
            Else
                If NS_Utility.Utility.XMLDATE <> "" AndAlso CDate(NS_Utility.Utility.XMLDATE) <= Now Then
                    lXMLVersion = "New"
                Else
                    lXMLVersion = ""
                End If

            End If

            ' proceed with existing code
            For Each TransactionNode In XMLDoc.SelectNodes("TRANSACTIONS/SHIPMENT")
                ' The RIS and transfer values are truncated before matching, so series are found
                ' and created with the truncated values.
                lShipRIS = TruncateString(FindAttribute(TransactionNode, "SHIPPERRIS"), "SHIPPERRIS")
                lRcvRIS = TruncateString(FindAttribute(TransactionNode, "RECEIVERRIS"), "RECEIVERRIS")
                lTransfer = TruncateString(FindAttribute(TransactionNode, "TRANSFERNUMBER"), "TRANSFERNUMBER")

                ' Avoids errors when the RIS is not inputted by getting the code of the first character
                ' 32 represents a Space in ASCII         
                If lShipRIS.Trim.Length = 1 AndAlso (Asc(lShipRIS.PadRight(1).Substring(0, 1)) < 32 Or _
                   Asc(lShipRIS.PadRight(1).Substring(0, 1)) > 126) Then
                    Continue For

                    ' end of avoidance
                Else
                    Seriesidx = FindTransferSeries(Transferseries, lShipRIS, lRcvRIS, lTransfer, lFiscal)

                    If Seriesidx = -1 Then
                        Call Transferseries.AddDefault()
                        Seriesidx = Transferseries.Count - 1
                        With Transferseries.Item(Seriesidx)
                            .ShipperRIS = lShipRIS
                            .ReceiverRIS = lRcvRIS
                            .TransferNumber = lTransfer
                        End With
                    End If

                    RaiseEvent ImportTransferSeries("Import - " & lShipRIS & " " & lRcvRIS & lTransfer)

                    lActionCode = TruncateString(FindAttribute(TransactionNode, "ACTIONCODE"), "ACTIONCODE")
                    lCorrection = TruncateString(FindAttribute(TransactionNode, "CORRECTION"), "CORRECTION")
                    lProcessCode = TruncateString(FindAttribute(TransactionNode, "PROCESSCODE"), "PROCESSCODE")

                    'Finds the Header from the header list and then updates it only after its import and validated in VB, which was the previous logic.
                    'With this logic, we can avoid unnecessary logging of errors for the same header again in VB, and set all import logic logging at one place: Stored Procedure, by setting a flag on the header.
                    Headeridx = FindHeader(Transferseries(Seriesidx).TransactionHeaders, lActionCode, lCorrection, lProcessCode)

                    'Adding a new header in any case, and the will be removed before insert procedure if the header already exists. Changes in logic of How import works and stored procedure.
                    Call Transferseries(Seriesidx).TransactionHeaders.AddDefault()
                    Headeridx = Transferseries(Seriesidx).TransactionHeaders.Count - 1
                    lHeaderRecords += 1
                    ' Each new header starts in the current period. ACTIONDATE can only move it
                    ' later.
                    Transferseries(Seriesidx).TransactionHeaders.Item(Headeridx).ProcessPeriod = CurrentProcessPeriod

                    ' This turns a YYYYMM period into the first day of that month, e.g. 201907
                    ' becomes "7/1/2019". CInt(201907 / 100) rounds 2019.07 down to 2019. The
                    ' string is month/day/year, so the current culture must read that order.
                    lDate = Convert.ToDateTime(Convert.ToString(CurrentProcessPeriod Mod 100) & "/1/" & Convert.ToString(CInt(CurrentProcessPeriod / 100)))

                    'Get Fiscal year from utility function to avoid local declaration of calender fiscal year 
                    If Transferseries(Seriesidx).FiscalYear = 0 Then Transferseries(Seriesidx).FiscalYear = NS_Utility.Utility.GetFiscalYear(lDate)
                    ' Every imported header is marked "I" before any of its attributes are read.
                    Transferseries(Seriesidx).TransactionHeaders(Headeridx).ErrorCode = "I"

                    ' String.IndexOf("") returns 0, so a missing or empty action code counts as
                    ' shipper side. Multi-character values such as "AC" also match.
                    If "ACM".IndexOf(lActionCode) <> -1 Then
                        lIAEARIS = lShipRIS
                        ' ProcessIdx is never assigned in this class, so it stays 0 and always
                        ' addresses the first process of the header.
                        Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionProcesses(ProcessIdx).RIS = lShipRIS
                    Else
                        lIAEARIS = lRcvRIS
                        Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionProcesses(ProcessIdx).RIS = lRcvRIS
                    End If


                    ' Import the Header data
                    For Each xmlAttr In TransactionNode.Attributes
                        ' Resetting the flag here means that, after the last header attribute, the
                        ' flag is False for the first material of this shipment.
                        lErrFlag = False
                        HeaderXML(xmlAttr, CurrentProcessPeriod, lProcessCode, Transferseries(Seriesidx).TransactionHeaders(Headeridx), Transferseries(Seriesidx))
                    Next xmlAttr

                    Materialidx = 0

                    For Each RNode In TransactionNode.ChildNodes
                        Select Case RNode.Name
                            Case "LINEITEM", "MATERIAL"

                                Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials.AddDefault()
                                Materialidx = Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials.Count - 1
                                lDetailRecords += 1
                                ' In the new layout the comp code values and KMP are cleared once
                                ' per material. In the old layout they are cleared per CNode
                                ' below, so values never leak from one material into the next.
                                If lXMLVersion <> "" Then
                                    'All these variable should be assigned "" string
                                    xmlCompCode = ""
                                    xmlIAEACompCode = ""
                                    xmlFacilityCompCode = ""
                                    xmlKMP = ""
                                End If
                                For Each xmlAttr In RNode.Attributes
                                    MaterialXML(xmlAttr, lProcessCode, lErrFlag, Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx), Transferseries(Seriesidx).TransactionHeaders(Headeridx))
                                Next

                                Elementidx = 0

                                For Each SNode In RNode.ChildNodes
                                    ' No element is added per SNode. Every SNode writes into the
                                    ' last element already on the material, so the material must
                                    ' hold at least one element before this loop.
                                    Elementidx = Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx).TransactionElements.Count - 1
                                    For Each xmlAttr In SNode.Attributes
                                        ElementXML(xmlAttr, Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx).TransactionElements(Elementidx), Transferseries(Seriesidx).TransactionHeaders(Headeridx))
                                    Next

                                    If lXMLVersion = "" Then
                                        Dim rawElementWeight As Double = Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx).TransactionElements(Elementidx).ElementWeight
                                        For Each CNode In SNode.ChildNodes
                                            xmlCompCode = ""
                                            xmlIAEACompCode = ""
                                            xmlFacilityCompCode = ""
                                            xmlKMP = ""
                                            For Each xmlAttr In CNode.Attributes
                                                MaterialXML(xmlAttr, lProcessCode, lErrFlag, Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx), Transferseries(Seriesidx).TransactionHeaders(Headeridx))
                                            Next

                                            'Material - Comp Code Logic
                                            SetCompCodeValues(Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx))

                                            Isotopeidx = 0

                                            For Each INode In CNode.ChildNodes
                                                ' Isotopes are not added per INode either. Each
                                                ' INode writes into the last isotope already on the
                                                ' current element.
                                                Isotopeidx = Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx).TransactionElements(Elementidx).TransactionIsotopes.Count - 1

                                                For Each xmlAttr In INode.Attributes
                                                    IsotopeXML(xmlAttr, Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx).TransactionElements(Elementidx).TransactionIsotopes(Isotopeidx), Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx), Transferseries(Seriesidx).TransactionHeaders(Headeridx))
                                                Next
                                                'Convert Unit from MT and CI to G if the Unit of Measure is any present gramms
                                                Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx).TransactionElements(Elementidx).ElementWeight = rawElementWeight
                                                ConvertUnits(Transferseries(Seriesidx), Transferseries(Seriesidx).TransactionHeaders(Headeridx), Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx), Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx).TransactionElements(Elementidx), Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx).TransactionElements(Elementidx).TransactionIsotopes(Isotopeidx))
                                            Next
                                        Next
                                    Else
                                        Isotopeidx = 0

                                        For Each INode In SNode.ChildNodes
                                            Isotopeidx = Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx).TransactionElements(Elementidx).TransactionIsotopes.Count - 1

                                            For Each xmlAttr In INode.Attributes
                                                IsotopeXML(xmlAttr, Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx).TransactionElements(Elementidx).TransactionIsotopes(Isotopeidx), Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx), Transferseries(Seriesidx).TransactionHeaders(Headeridx))
                                            Next
                                        Next

                                        'Material - Comp Code Logic
                                        SetCompCodeValues(Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx))

                                        'Convert Unit from MT and CI to G if the Unit of Measure is any present gramms
                                        ConvertUnits(Transferseries(Seriesidx), Transferseries(Seriesidx).TransactionHeaders(Headeridx), Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx), Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx).TransactionElements(Elementidx), Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx).TransactionElements(Elementidx).TransactionIsotopes(Isotopeidx))

                                    End If

                                Next SNode

                            Case "CONCISENOTE"

                                Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionConciseNotes.AddDefault()
                                Conciseidx = Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionConciseNotes.Count - 1

                                For Each xmlAttr In RNode.Attributes
                                    ConciseNotesXML(xmlAttr, Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionConciseNotes(Conciseidx), Transferseries(Seriesidx).TransactionHeaders(Headeridx))
                                Next

                            Case "OBLIGATION"

                                With Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionObligationMaterials

                                    ' In the old layout every attribute of the OBLIGATION node
                                    ' adds its own obligation material. In the new layout each
                                    ' child node adds one, and the attributes of its children and
                                    ' grandchildren are merged into that same record.
                                    If lXMLVersion = "" Then
                                        For Each xmlAttr In RNode.Attributes
                                            .AddDefault()
                                            Obligationidx = .Count - 1
                                            OblMaterialXML(xmlAttr, .Item(Obligationidx), Transferseries(Seriesidx).TransactionHeaders(Headeridx))
                                        Next

                                    Else
                                        For Each CNode In RNode.ChildNodes
                                            .AddDefault()
                                            Obligationidx = .Count - 1
                                            For Each xmlAttr In CNode.Attributes
                                                OblMaterialXML(xmlAttr, .Item(Obligationidx), Transferseries(Seriesidx).TransactionHeaders(Headeridx))
                                            Next

                                            For Each SNode In CNode.ChildNodes

                                                For Each xmlAttr In SNode.Attributes
                                                    OblMaterialXML(xmlAttr, .Item(Obligationidx), Transferseries(Seriesidx).TransactionHeaders(Headeridx))
                                                Next

                                                For Each INode In SNode.ChildNodes

                                                    For Each xmlAttr In INode.Attributes
                                                        OblMaterialXML(xmlAttr, .Item(Obligationidx), Transferseries(Seriesidx).TransactionHeaders(Headeridx))
                                                    Next

                                                Next

                                            Next


                                        Next
                                    End If


                                End With


                        End Select

                        ' This runs after every child node, not only after materials. The three
                        ' weight flags are reset only at the start of ImportFromXML, so once a
                        ' weight has been seen it stays flagged for every later material and
                        ' shipment. The derived code is written to the material at Materialidx,
                        ' which is the last material added.
                        If IsElementWtAssigned AndAlso IsIsotopeWtAssigned AndAlso IsIsotopeWtPctAssigned AndAlso Not IsNRCCodeAssigned Then
                            Transferseries(Seriesidx).TransactionHeaders(Headeridx).TransactionMaterials(Materialidx).NRCCode = mvarTransactionRulesBase.GetGenericUseCode(xmlUseCode, xmlGenericMaterialType, xmlElementWeight, xmlIsotopeWeight, xmlIsotopeWeightPercent)
                        End If
                    Next RNode

                    ' need to reset LineNuber and NumberOfLines because Material Line-Number in MELBERIA_xml format conains leading zeroes! Need toincr LineNumber in real time!
                    LineNumber = 0
                    NumberOfLines = 0

                End If

            Next TransactionNode

            Return True


        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            ' The shipment context is appended so the failing transfer can be identified. Fiscal
            ' year is never set in this method, so it always reports 0.
            ex.ErrorText += vbCr & "Shipper RIS: " & lShipRIS & " " & "Reciever RIS: " & lRcvRIS & " " & "Transfer#: " & lTransfer & " " & "Fiscal Year: " & CStr(lFiscal)
            Throw ex

        Catch ex As Exception

            ' Any other exception is wrapped with the same context, and its message is kept as the
            ' detail.
            Throw New CyviLio.CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, _
                                                   MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Transaction import XML process." + vbCr + "Shipper RIS: " & lShipRIS & " " & "Reciever RIS: " & lRcvRIS & " " & "Transfer#: " & lTransfer & " " & "Fiscal Year: " & CStr(lFiscal), _
                                                   ex.Message)

        Finally

            XMLDoc = Nothing
            RNode = Nothing
            TransactionNode = Nothing
            SNode = Nothing
            CNode = Nothing
            KNode = Nothing
            INode = Nothing
            ONode = Nothing
            xmlAttr = Nothing


        End Try

    End Function

    Private Sub ConciseNotesXML(ByVal p_Attr As Xml.XmlAttribute, ByRef p_ConciseNotes As Transaction.ConciseNote.Obj, ByRef p_Header As Transaction.Header.Obj)

        ' this sub takes an XML attribute from the XML doc and put its value in the Transaction obj, as defined in the VB code below
        ' it needs a Concise Note obj, since all values are assigned to it, and a Header Obj to log errors

        'Change Import Logic including import history with mismatch facility component

        Try

            Select Case p_Attr.Name

                Case "LINENUMBER"

                    ' An absent or whitespace-only value leaves the default. All zeros store "0",
                    ' and otherwise leading zeros are dropped, e.g. "007" becomes "7".
                    If p_Attr.Value.TrimEnd <> "" Then

                        ' allowing blank for the LineNumber for Concise Notes 
                        'if Concise Line Number blank then need to store as 0
                        If String.IsNullOrEmpty(p_Attr.Value.TrimStart("0"c).Trim) Then
                            p_ConciseNotes.LineNumber = "0"
                        Else
                            Try
                                p_ConciseNotes.LineNumber = p_Attr.Value.TrimStart("0"c)
                            Catch ex As Exception
                                ' Conversion failures are logged against the note index rather
                                ' than stopping the import.
                                p_Header.LogError(1668, Conciseidx, Conciseidx, "i")
                            End Try
                        End If
                    End If


                Case "TEXTOFCONCISENOTE"
                    If p_Attr.Value.TrimEnd <> "" Then p_ConciseNotes.ConciseNoteText = TruncateString(p_Attr.Value, "ConciseNoteText")

                Case "ENTRYREFERENCE"

                    If p_Attr.Value.TrimEnd <> "" Then p_ConciseNotes.EntryReference = TruncateString(p_Attr.Value, "EntryReference")


            End Select

        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex

        Catch ex As Exception

            Throw New CyviLio.CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, _
                                                   MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Transaction import XML process.", _
                                                   Err.Description, "")

        End Try

    End Sub

    Private Sub ElementXML(ByVal p_Attr As Xml.XmlAttribute, ByRef p_Element As Transaction.Element.Obj, ByRef p_header As Transaction.Header.Obj)

        ' this sub takes an XML attribute from the XML doc and put its value in the Transaction obj, as defined in the VB code below
        ' it needs an Element obj, since all values are assigned to it, and a Header Obj to log errors
        ' note that MaterialType is located in the Isotopes, not in the Material as it used to be in the old MAterial import

        'Change Import Logic including import history with mismatch facility component

        Try
            Dim lChar As String

            Select Case p_Attr.Name

                Case "ELEMENTLOE"

                    If p_Attr.Value.TrimEnd <> "" Then

                        ' allowing blank for the Element LOE (Level of Enrichment) for CO2' 
                        'if element loe is blank then need to store as 0
                        If String.IsNullOrEmpty(p_Attr.Value.TrimStart("0"c).Trim) Then
                            p_Element.ElementLOE = 0
                        Else
                            Try
                                p_Element.ElementLOE = p_Attr.Value.TrimStart("0"c)
                            Catch ex As Exception
                                p_header.LogError(1663, Materialidx + 1, Materialidx, "i")
                            End Try
                        End If
                    End If

                Case "ELEMENTWEIGHT"

                    lChar = "0" ' this is handled differently than for just null -- it takes an automatic zero
                    If p_Attr.Value.TrimEnd <> "" Then
                        If String.IsNullOrEmpty(p_Attr.Value.TrimStart("0"c).Trim) Then
                            lChar = "0"
                        Else
                            lChar = p_Attr.Value.TrimStart("0"c)

                            ' A value of all zeros with a point, e.g. "000.", trims to "." and is
                            ' stored as "0.0".
                            If lChar = "." Then
                                lChar = "0.0"
                            End If
                        End If
                    End If
                    Try
                        p_Element.ElementWeight = lChar
                        ' xmlElementWeight feeds GetGenericUseCode. "0.0" trims to ".0", which is
                        ' not empty and converts to 0. The flag is set only when the assignment to
                        ' the element succeeds.
                        If Not String.IsNullOrEmpty(lChar.TrimStart("0"c)) Then
                            'This variable is used in the GetGenericUseCode method of the TransactionRulesBase class
                            xmlElementWeight = lChar.TrimStart("0"c)
                        Else
                            xmlElementWeight = 0
                        End If
                        IsElementWtAssigned = True

                    Catch ex As Exception
                        ' A value containing "*" that fails conversion is logged as 1674 rather
                        ' than the general 1664 weight error.
                        If lChar.Contains("*") Then
                            p_header.LogError(1674, Materialidx + 1, Materialidx, "i")
                        Else
                            p_header.LogError(1664, Materialidx + 1, Materialidx, "i")
                        End If

                    End Try

            End Select

        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex

        Catch ex As Exception

            Throw New CyviLio.CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, _
                                                   MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Transaction import XML process.", _
                                                   Err.Description, "")

        End Try

    End Sub

    Private Sub HeaderXML(ByVal p_attr As Xml.XmlAttribute, ByRef p_CurrentProcessPeriod As Integer, ByRef p_ProcessCode As String, _
                          ByRef p_Header As Transaction.Header.Obj, ByRef p_Series As Transaction.TransferSeries.Obj)

        ' this sub takes an XML attribute from the XML doc and put its value in the Transaction obj, as defined in the VB code below
        ' it needs a Header obj, since all values are assigned to it, 
        ' and a Series obj since it is needed to validate the process against the other headers
        'Change Import Logic including import history with mismatch facility component

        Try

            Dim lChar As String
            Dim lTempString As String = ""

            Select Case p_attr.Name

                Case "PROCESSCODE", "SHIPPERRIS", "RECEIVERRIS", "RIS"

                    ' since we re setting many values at once, we need to emulate a CLIP behaviour
                    Select Case p_attr.Name
                        Case "PROCESSCODE"
                            lTempString = TruncateString(p_attr.Value.TrimEnd, "PROCESSCODE")
                        Case "SHIPPERRIS"
                            lTempString = TruncateString(p_attr.Value.TrimEnd, "SHIPPERRIS")
                        Case "RECEIVERRIS"
                            lTempString = TruncateString(p_attr.Value.TrimEnd, "RECEIVERRIS")
                        Case "RIS"
                            lTempString = TruncateString(p_attr.Value.TrimEnd, "RIS")
                    End Select

                    ' we need to start passing the ProcessCode to all objects to validate the process
                    If p_attr.Name = "PROCESSCODE" Then p_ProcessCode = lTempString

                    If lTempString <> "" And p_attr.Name = "PROCESSCODE" Then

                        p_Header.TransactionProcesses.Item(ProcessIdx).ProcessCode = lTempString
                        ' The duplicate check walks every header in the series, including p_Header
                        ' itself, and compares only headers with the same action code. A process
                        ' counts as a clash when its VersionID differs from the current process
                        ' and its ProcessCode differs from the current action code. If the current
                        ' process has no details, that is enough. Otherwise at least one detail
                        ' must carry an error other than 473. Error 473 can be logged once per
                        ' matching header.
                        If (p_Series.TransactionHeaders.MyCount > 1) Then
                            'Check each active process to see if there is only one active process for the given action type only for add, change and multi action shipment and reciepts.
                            For Each HeadObj As Transaction.Header.Obj In p_Series.TransactionHeaders
                                ' The flag is reset for each header compared, so one header's
                                ' result never carries into the next.
                                DupProcessCodes = False
                                'Only shipment/receipt with multi action type will assign the complete headers.
                                'So there is no point of comparing to other headers to see if there is only one active process for the given action type.
                                'This is more important for the addition, chnage and multi action type shipment and receipt only.
                                If p_Header.ActionCode = HeadObj.ActionCode Then
                                    For Each procObj As Transaction.Process.Obj In HeadObj.TransactionProcesses
                                        If procObj.VersionID <> p_Header.TransactionProcesses(ProcessIdx).VersionID AndAlso p_Header.ActionCode <> procObj.ProcessCode Then 'Latest active header found already
                                            If p_Header.TransactionProcesses(ProcessIdx).TransactionProcessDetails.MyCount = 0 Then 'Something to import
                                                DupProcessCodes = True
                                            Else 'Does it have errors?
                                                For Each procDetailObj As Transaction.ProcessDetail.Obj In p_Header.TransactionProcesses(ProcessIdx).TransactionProcessDetails
                                                    If procDetailObj.ErrorID <> 473 Then 'Add error only if there is a valid entry in the current transaction file for the header
                                                        DupProcessCodes = True
                                                        Exit For
                                                    End If
                                                Next
                                            End If
                                        End If
                                    Next
                                End If
                                If DupProcessCodes Then
                                    p_Header.LogError(473, 0, 0, "i")
                                End If
                            Next
                        End If

                    End If

                Case "ACTIONDATE"
                    ' The date is padded to ten characters with spaces before IsDate, e.g.
                    ' "7/1/2019" becomes "7/1/2019  ".
                    lChar = p_attr.Value.PadRight(10, Char.Parse(" "))
                    If Not IsDate(lChar) Then
                        p_Header.LogError(1657, 0, 0, "i")
                    Else
                        Try

                            ' the Import Data_Today field passed out by MELBERIA represents the last day of the month following
                            ' the date passed on by the Nuclear Facility (we use the Date they pass directly otherwise)
                            lDate = lChar

                            p_Header.ActivityDate = lDate

                            ' The period is in YYYYMM form, e.g. 15 Aug 2019 gives 2019 * 100 + 8
                            ' = 201908.
                            lProcessPeriod = (Year(lDate) * 100) + Month(lDate)

                            ' The period is only ever raised. An action date in or before the
                            ' current period leaves the CurrentProcessPeriod set when the header
                            ' was added.
                            If lProcessPeriod > p_CurrentProcessPeriod Then
                                p_Header.ProcessPeriod = lProcessPeriod
                            End If

                            'The process period will be same for all the Receipts and shipment until the active process comes
                            ' so removed the code of setting the current process period

                        Catch ex As Exception
                            p_Header.LogError(1657, 0, 0, "i")
                        End Try
                    End If

                Case "TOTALGROSSWEIGHT"

                    If p_attr.Value.TrimEnd <> "" Then
                        ' allowing blank for the TotalGrossWeight
                        'if Gross Weight is Blank then need to store as 0
                        If String.IsNullOrEmpty(p_attr.Value.TrimStart("0"c).Trim) Then
                            p_Header.GrossWeight = "0"
                        Else
                            Try
                                p_Header.GrossWeight = p_attr.Value.TrimStart("0"c)
                            Catch ex As Exception
                                p_Header.LogError(1658, 0, 0, "i")
                            End Try
                        End If
                    End If


                Case "TOTALVOLUME"

                    If p_attr.Value.TrimEnd <> "" Then
                        ' allowing blank for the TotalVolume
                        'if Volume is blank then need to store as 0
                        If String.IsNullOrEmpty(p_attr.Value.TrimStart("0"c).Trim) Then
                            p_Header.TotalVolume = "0"
                        Else
                            Try
                                p_Header.TotalVolume = p_attr.Value.TrimStart("0"c)
                            Catch ex As Exception
                                p_Header.LogError(1659, 0, 0, "i")
                            End Try
                        End If
                    End If


                Case "TRANSFERAUTHORITY"
                    If p_attr.Value.TrimEnd <> "" Then p_Header.TransferAuthority = TruncateString(p_attr.Value, "TransferAuthority")

                Case "NATUREOFTRANSACTION"
                    If p_attr.Value.TrimEnd <> "" Then p_Header.TICode = TruncateString(p_attr.Value, "TICode")

                Case "SHIPPEDFORRIS"
                    If p_attr.Value.TrimEnd <> "" Then p_Header.ForAccount = TruncateString(p_attr.Value, "ForAccount")

                Case "SHIPPEDTORIS"
                    If p_attr.Value.TrimEnd <> "" Then p_Header.ToAccount = TruncateString(p_attr.Value, "ToAccount")

                Case "UKFLAG"
                    If p_attr.Value.TrimEnd <> "" Then p_Header.SpecialIAEACode = TruncateString(p_attr.Value, "SpecialIAEACode")

                Case "LICENSENUMBER"
                    If p_attr.Value.TrimEnd <> "" Then p_Header.LicenseNumber = TruncateString(p_attr.Value, "LicenseNumber")
                Case "CONCISENOTEIND"
                    ' The concise note flag is read only in the old layout.
                    If lXMLVersion = "" Then

                        If p_attr.Value.TrimEnd <> "" Then p_Header.ConciseNoteFlag = TruncateString(p_attr.Value, "ConciseNoteFlag")
                    End If
                Case "SEALEDSOURCE"
                    If p_attr.Value.TrimEnd <> "" Then p_Header.SealedSource = TruncateString(p_attr.Value, "SealedSource")

                Case "TOTRANSFERAUTHORITY"
                    If p_attr.Value.TrimEnd <> "" Then p_Header.TransferAuthorityTo = TruncateString(p_attr.Value, "TransferAuthorityTo")

                Case "PORTOFENTRY"
                    If p_attr.Value.TrimEnd <> "" Then p_Header.PortOfEntry = TruncateString(p_attr.Value, "PortOfEntry")

                Case "ACTIONCODE"
                    If p_attr.Value.TrimEnd <> "" Then p_Header.ActionCode = TruncateString(p_attr.Value, "ActionCode")

                Case "CORRECTION"
                    If p_attr.Value.TrimEnd <> "" Then p_Header.CorrectionNumber = TruncateString(p_attr.Value, "CorrectionNumber")

                Case "NUMBEROFLINES"
                    If p_attr.Value.Length > 0 Then
                        ' "00", all zeros or whitespace after zeros give 0. Otherwise leading
                        ' zeros are dropped before the value is converted to an integer.
                        If p_attr.Value = "00" OrElse String.IsNullOrEmpty(p_attr.Value.TrimStart("0"c).Trim) Then
                            NumberOfLines = 0
                        Else
                            NumberOfLines = p_attr.Value.TrimStart("0"c)
                        End If
                        Try
                            p_Header.NumberofLines = NumberOfLines
                        Catch ex As Exception
                            p_Header.LogError(1660, 0, 0, "i")
                        End Try
                    End If

                Case "MATERIALDESCRIPTION"
                    If p_attr.Value.TrimEnd <> "" Then p_Header.MaterialDescription = TruncateString(p_attr.Value, "MaterialDescription")

                Case "MISCELLANEOUS"
                    If p_attr.Value.TrimEnd <> "" Then p_Header.Misc = TruncateString(p_attr.Value, "Misc")

            End Select

        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex

        Catch ex As Exception

            Throw New CyviLio.CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, _
                                                   MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Transaction import XML process.", _
                                                   Err.Description, "")

        End Try

    End Sub

    Private Sub IsotopeXML(ByVal p_attr As Xml.XmlAttribute, ByRef p_Isotope As Transaction.Isotope.Obj, ByRef p_Material As Transaction.Material.Obj, ByRef p_Header As Transaction.Header.Obj)

        'Change Import Logic including import history with mismatch facility component
        ' this sub takes an XML attribute from the XML doc and put its value in the Transaction obj, as defined in the VB code below
        ' it needs an Isotope obj, since all values are assigned to it, a Material obj for the NRC code, and a Header Obj to log errors

        Try

            Dim lChar As String
            Select Case p_attr.Name

                Case "ISOTOPELOE" ' this is calculated in the SetProcess procedure! If it needs to be stored, then that is true but just make it a field on the Isotope object

                    If p_attr.Value.TrimEnd <> "" Then

                        ' allowing blank for the Isotope LOE (Level of Enrichment) for CO2' 
                        'is Isotope LOE is blank then need to store as 0
                        If String.IsNullOrEmpty(p_attr.Value.TrimStart("0"c).Trim) Then
                            p_Isotope.IsotopeLOE = "0"
                        Else
                            Try
                                p_Isotope.IsotopeLOE = p_attr.Value.TrimStart("0"c)
                            Catch ex As Exception
                                p_Header.LogError(1665, Materialidx + 1, Materialidx, "i")
                            End Try
                        End If
                    End If

                Case "ISOTOPEWEIGHT"

                    lChar = "0" ' this is handled differently than for just null -- it takes an automatic zero
                    If p_attr.Value.TrimEnd <> "" Then
                        If String.IsNullOrEmpty(p_attr.Value.TrimStart("0"c).Trim) Then
                            lChar = "0"
                        Else
                            lChar = p_attr.Value.TrimStart("0"c)

                            If lChar = "." Then
                                lChar = "0.0"
                            End If
                        End If
                    End If
                    Try
                        p_Isotope.IsotopeWeight = lChar
                        If Not String.IsNullOrEmpty(lChar.TrimStart("0"c)) Then
                            'This variable is used in the GetGenericUseCode method of the TransactionRulesBase class
                            xmlIsotopeWeight = lChar.TrimStart("0"c)
                        Else
                            xmlIsotopeWeight = 0
                        End If
                        IsIsotopeWtAssigned = True

                    Catch ex As Exception
                        ' As with element weight, a failing value with "*" is logged as 1675 and
                        ' any other failure as 1666.
                        If lChar.Contains("*") Then
                            p_Header.LogError(1675, Materialidx + 1, Materialidx, "i")
                        Else
                            p_Header.LogError(1666, Materialidx + 1, Materialidx, "i")
                        End If

                    End Try

                Case "MATERIALTYPE"
                    'Generic Material Type Change
                    If lXMLVersion <> "" Then
                        p_Isotope.MaterialType = TruncateString(p_attr.Value, "MaterialType")
                        xmlGenericMaterialType = TruncateString(p_attr.Value, "MaterialType")

                        ' This relies on xmlNRCCode and on the material attributes, which are read
                        ' before the isotopes in the new layout.
                        setNRCCode(p_Material)

                    End If

                    Case "WEIGHTPERCENT"
                        If p_attr.Value.TrimEnd <> "" Then
                            ' allowing blank for the WeightPercent' 
                            'if WeightPercent is blank then need to store as 0
                            If String.IsNullOrEmpty(p_attr.Value.TrimStart("0"c).Trim) Then
                                p_Isotope.IsotopeWeightPercent = "0"
                            Else
                                Try

                                    ' This writes back to the XML attribute, so the loaded
                                    ' document itself loses the "%". For example, "050.5%" is
                                    ' stored as "50.5". The blank test above ran before the "%"
                                    ' was removed.
                                    p_attr.Value = Replace(p_attr.Value, "%", "")
                                    p_Isotope.IsotopeWeightPercent = p_attr.Value.TrimStart("0"c)

                                    If Not String.IsNullOrEmpty(p_attr.Value.TrimStart("0"c)) Then
                                        'This variable is used in the GetGenericUseCode method of the TransactionRulesBase class
                                        xmlIsotopeWeightPercent = p_attr.Value.TrimStart("0"c)
                                    Else
                                        xmlIsotopeWeightPercent = 0
                                    End If

                                    IsIsotopeWtPctAssigned = True

                                Catch ex As Exception
                                    p_Header.LogError(1667, Materialidx + 1, Materialidx, "i")
                                End Try
                            End If

                        End If

            End Select

        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex

        Catch ex As Exception

            Throw New CyviLio.CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, _
                                                   MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Transaction import XML process.", _
                                                   Err.Description, "")

        End Try

    End Sub

    Private Sub MaterialXML(ByVal p_Attr As Xml.XmlAttribute, ByRef p_ProcessCode As String, ByRef p_ErrFlag As Boolean, ByRef p_Material As Transaction.Material.Obj, ByRef p_Header As Transaction.Header.Obj)
        'Change Import Logic including import history with mismatch facility component
        ' this sub takes an XML attribute from the XML doc and put its value in the Transaction obj, as defined in the VB code below
        ' it needs a Material obj, since all values are assigned to it, and a Header Obj since we need to read the ProcessCode value

        Try
            Dim lIsotopeIdx As Integer

            Select Case p_Attr.Name

                ' all line numbers from the MELBERIA XML are captured and incresed by one in Online
                Case "LINENUMBER"
                    If p_Attr.Value.TrimEnd <> "" Then

                        ' Add check if ProcessCode = Delete, and there are LineNumbers in the mat section of the xml file, then log an Error to the Header
                        If p_ProcessCode = "D" Then
                            If p_ErrFlag = False Then
                                p_ErrFlag = True
                                ' lErrFlag is reset only while header attributes are read. Error
                                ' 457 is therefore logged at most once per shipment, however many
                                ' materials carry a line number.
                                p_Header.LogError(457, 0, Materialidx, "i")
                            End If

                        End If

                        Try
                            ' allowing blank for the line item
                            If String.IsNullOrEmpty(p_Attr.Value.TrimStart("0"c).Trim) Then
                                ' A line number of all zeros is stored as "0", and otherwise
                                ' leading zeros are dropped.
                                p_Material.LineNumber = "0"
                            Else
                                p_Material.LineNumber = p_Attr.Value.TrimStart("0"c)
                            End If

                            If p_Attr.Name() = "LINENUMBER" Then
                                LineNumber += 1
                                If String.IsNullOrEmpty(p_Attr.Value.TrimStart("0"c).Trim) Then
                                    p_Header.TransactionProcesses.Item(ProcessIdx).NumberOfReportedLines = "0"
                                Else
                                    ' This holds the last line number seen, not a count. After all
                                    ' materials it is the line number of the final LINENUMBER
                                    ' attribute, with leading zeros removed.
                                    p_Header.TransactionProcesses.Item(ProcessIdx).NumberOfReportedLines = p_Attr.Value.TrimStart("0"c)
                                End If
                            End If

                        Catch ex As Exception
                            p_Header.LogError(1661, Materialidx + 1, Materialidx, "i")
                        End Try
                    End If

                Case "NUMBEROFITEMS"
                    If p_Attr.Value.TrimEnd <> "" Then
                        ' allowing blank for the NumberOfItems
                        'if # of Items  is blank then need to store as 0
                        Try
                            If String.IsNullOrEmpty(p_Attr.Value.TrimStart("0"c).Trim) Then
                                p_Material.NumberOfItems = "0"
                            Else
                                p_Material.NumberOfItems = p_Attr.Value.TrimStart("0"c)
                            End If
                        Catch ex As Exception
                            p_Header.LogError(1662, Materialidx + 1, Materialidx, "i")
                        End Try
                    End If

                Case "BATCH"
                    p_Material.BatchNumber = TruncateString(p_Attr.Value, "BatchNumber")

                Case "BACKREFLINENUMBER"
                    ' backreference line numbers from the MELBERIA XML are captured and incresed by one in Online
                    Dim lTempString As String

                    ' if the length is greater than 3, the extra characters are ignored
                    If p_Attr.Value.Length > 3 Then
                        lTempString = p_Attr.Value.Substring(0, 3)
                    Else
                        lTempString = p_Attr.Value
                    End If

                    ' now we load the line number component into the back reference line number attribute
                    If lTempString.Length = 3 Then p_Material.BackReferenceLineNumber = lTempString.Substring(1, 2) ' Decrement by 1 was removed
                    ' finally, if there is a valid digit, then we load it into the back reference C/No attribute
                    If lTempString.Length > 0 Then p_Material.BackReferenceChangeDigit = lTempString.Substring(0, 1)

                Case "GROSSWEIGHT"
                    If p_Attr.Value.TrimEnd <> "" Then
                        ' allowing blank for the GrossWeight
                        'if Gross Weight is Blank then need to store as 0
                        If String.IsNullOrEmpty(p_Attr.Value.TrimStart("0"c)) Then
                            p_Material.GrossWeight = "0"
                        Else
                            Try
                                p_Material.GrossWeight = p_Attr.Value.TrimStart("0"c)
                            Catch ex As Exception
                                p_Header.LogError(1672, Materialidx + 1, Materialidx, "i") ' Gross Weight MisMatch (Missing * ) 
                            End Try
                        End If
                    End If

                Case "NETWEIGHT"
                    If p_Attr.Value.TrimEnd <> "" Then
                        ' allowing blank for the NetWeight
                        'if Net Weight is Blank then need to store as 0
                        If String.IsNullOrEmpty(p_Attr.Value.TrimStart("0"c)) Then
                            p_Material.NetWeight = "0"
                        Else
                            Try
                                p_Material.NetWeight = p_Attr.Value.TrimStart("0"c)
                            Catch ex As Exception
                                p_Header.LogError(1673, Materialidx + 1, Materialidx, "i") ' Net Weight MisMatch (Missing * )
                            End Try
                        End If
                    End If

                Case "SUMMARYMATERIALTYPE" 'Generic Material Type

                    If lXMLVersion = "" Then
                        ' This is the old layout only. The summary material type goes to the last
                        ' isotope of the element at Elementidx, and it also becomes the generic
                        ' material type used by setNRCCode.
                        lIsotopeIdx = p_Material.TransactionElements(Elementidx).TransactionIsotopes.Count - 1
                        p_Material.TransactionElements(Elementidx).TransactionIsotopes(lIsotopeIdx).MaterialType = TruncateString(p_Attr.Value, "MaterialType")

                        xmlGenericMaterialType = TruncateString(p_Attr.Value, "MaterialType")

                    End If

                Case "PROJECT"
                    p_Material.Project = TruncateString(p_Attr.Value, "Project")

                Case "COEILINENUMBER" ' this is the same as the LINENUMBER in the MATERIAL record from the MELBERIA XML

                    ' allowing blank for the line item
                    If Not String.IsNullOrEmpty(p_Attr.Value) Then
                        mvarIAEACompCodeType = LookUp.IAEACompCodeType(lIAEARIS, lDate)
                    Else
                        mvarIAEACompCodeType = ""
                    End If

                    ' The comp code type comes from the IAEA RIS and lDate. "" stores CompCode,
                    ' "I" stores IAEACompCode and "F" stores FacilityCompCode. Any other type
                    ' stores nothing. An empty attribute value forces type "", so CompCode
                    ' receives "".
                    Select Case mvarIAEACompCodeType
                        Case "" ' this code is set to null because there is a reporting requirements issue -- it is passed in XML but should be ignored
                            xmlCompCode = TruncateString(p_Attr.Value, "CompCode")
                            p_Material.CompCode = xmlCompCode
                        Case "I"
                            xmlIAEACompCode = TruncateString(p_Attr.Value, "IAEACompCode")
                            p_Material.IAEACompCode = xmlIAEACompCode
                        Case "F"
                            xmlFacilityCompCode = TruncateString(p_Attr.Value, "FacilityCompCode")
                            p_Material.FacilityCompCode = xmlFacilityCompCode

                    End Select

                Case "IAEACOMPCODE"
                    If String.IsNullOrEmpty(mvarIAEACompCodeType) Then mvarIAEACompCodeType = LookUp.IAEACompCodeType(lIAEARIS, lDate)

                    ' An IAEACOMPCODE attribute is used only when no comp code has yet been
                    ' captured for this material, or for this CNode in the old layout. A
                    ' COEILINENUMBER read earlier takes priority, so attribute order decides which
                    ' value wins.
                    If String.IsNullOrEmpty(xmlCompCode) AndAlso String.IsNullOrEmpty(xmlIAEACompCode) AndAlso String.IsNullOrEmpty(xmlFacilityCompCode) Then
                        xmlIAEACompCode = TruncateString(p_Attr.Value, "IAEACompCode")
                        p_Material.IAEACompCode = p_Attr.Value
                    End If

                Case "TYPEINVENTORYCHANGE"
                    p_Material.UseCode = TruncateString(p_Attr.Value, "UseCode")
                    xmlNRCCode = TruncateString(p_Attr.Value, "UseCode")

                    'Update NRCCode field in the Material on the basis of Generic UseCode
                    If Not "2NEW".Contains(lXMLVersion) Then setNRCCode(p_Material)

                Case "OWNER"
                    p_Material.OwnerCode = TruncateString(p_Attr.Value, "OwnerCode")

                Case "KEYMEASUREPOINT"
                    ' The raw, untruncated value is kept in xmlKMP, while the material gets the
                    ' truncated one.
                    xmlKMP = p_Attr.Value ' this variable is used while importing other measurement points
                    p_Material.KeyMeasurementPoint = TruncateString(p_Attr.Value, "KeyMeasurementPoint")

                Case "MEASUREBASIS"
                    p_Material.MeasurementBasis = TruncateString(p_Attr.Value, "MeasurementBasis")

                Case "OTHERMEASUREPOINT"
                    p_Material.OtherKeyMeasurementPoint = TruncateString(p_Attr.Value, "OtherKeyMeasurementPoint")

                Case "MEASUREMETHOD"
                    p_Material.MeasurementMethod = TruncateString(p_Attr.Value, "MeasurementMethod")

                Case "TOPROJECT"
                    p_Material.ToProject = TruncateString(p_Attr.Value, "ToProject")

                Case "TOCOEILINENUMBER"
                    p_Material.ToCompCode = TruncateString(p_Attr.Value, "ToCompCode")

            End Select

        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex

        Catch ex As Exception

            Throw New CyviLio.CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, _
                                                   MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Transaction import XML process.", _
                                                   Err.Description, "")

        End Try

    End Sub


    Private Sub OblMaterialXML(ByVal p_Attr As Xml.XmlAttribute, ByRef p_ObligationMaterial As Transaction.ObligationMaterial.Obj, ByRef p_Header As Transaction.Header.Obj)

        'This new routine replaces all the code that imports material for the OBLIGATION node

        'Change Import Logic including import history with mismatch facility component
        'This is the original code created for version import
        Dim lChar As String

        Try

            Select Case p_Attr.Name

                Case "LINENUMBER"
                    If p_Attr.Value.TrimEnd <> "" Then
                        ' allowing blank for the line item
                        If String.IsNullOrEmpty(p_Attr.Value.TrimStart("0"c).Trim) Then
                            p_ObligationMaterial.LineNumber = "0"
                            p_Header.TransactionProcesses(ProcessIdx).NumberOfObligatedLines = "0"
                        Else
                            Try
                                p_ObligationMaterial.LineNumber = p_Attr.Value.TrimStart("0"c)
                                ' As with reported lines, this ends up as the last obligation line
                                ' number read, not a count.
                                p_Header.TransactionProcesses(ProcessIdx).NumberOfObligatedLines = p_Attr.Value.TrimStart("0"c)
                            Catch ex As Exception
                                p_Header.LogObligationError(1669, Materialidx + 1, Materialidx, "i")
                            End Try

                        End If

                    End If

                Case "COUNTRYCODE"

                    p_ObligationMaterial.CountryOfObligation = IIf(p_Attr.Value.Equals(DBNull.Value), "", TruncateString(p_Attr.Value, "CountryOfObligation"))

                Case "SUMMARYMATERIALTYPE", "MATERIALTYPE"

                    ' Elementidx is not set by the obligation loop. It is the element index left
                    ' over from the last material processed for this shipment.
                    With p_ObligationMaterial.TransactionObligationElements(Elementidx).TransactionObligationIsotopes

                        ' Isotopeidx is a shared field. ISOTOPEWEIGHT below writes to the isotope
                        ' it points at, and this method sets it only under MATERIALTYPE. Without a
                        ' preceding material type, it holds whatever index the material loop left.
                        Isotopeidx = .Count - 1
                        .Item(Isotopeidx).MaterialType = IIf(p_Attr.Value.Equals(DBNull.Value), "", TruncateString(p_Attr.Value, "MaterialType"))

                    End With

                Case "ELEMENTWEIGHT"
                    'Changes in Import Logic to check for mismatch facility component
                    lChar = "0" ' this is handled differently than for just null -- it takes an automatic zero
                    If p_Attr.Value.TrimEnd <> "" Then
                        ' A blank or all-zero weight becomes "0", and leading zeros are dropped,
                        ' e.g. "000.25" becomes ".25".
                        If Not String.IsNullOrEmpty(p_Attr.Value.TrimStart("0"c).Trim) Then lChar = p_Attr.Value.TrimStart("0"c)
                    End If

                    Try
                        ' the ElementWeight field is a char type, as it must be nullable, so when storing the decimal value from the XML it 
                        ' must be passed as a character -- it's a direct xfer
                        p_ObligationMaterial.TransactionObligationElements(Elementidx).ElementWeight = lChar.PadRight(1, "0"c)
                    Catch ex As Exception
                        p_Header.LogObligationError(1670, Materialidx + 1, Materialidx, "i")
                    End Try


                Case "ISOTOPEWEIGHT"

                    'Changes in Import Logic to check for mismatch facility component
                    lChar = "0" ' this is handled differently than for just null -- it takes an automatic zero
                    If p_Attr.Value.TrimEnd <> "" Then
                        If Not String.IsNullOrEmpty(p_Attr.Value.TrimStart("0"c).Trim) Then lChar = p_Attr.Value.TrimStart("0"c)
                    End If

                    Try
                        p_ObligationMaterial.TransactionObligationElements(Elementidx).TransactionObligationIsotopes(Isotopeidx).IsotopeWeight = lChar.PadRight(1, "0"c)
                    Catch ex As Exception
                        p_Header.LogObligationError(1671, Materialidx + 1, Materialidx, "i")
                    End Try

            End Select

        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex

        Catch ex As Exception
            Throw New CyviLio.CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, _
                                                   MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Transaction import XML process.", _
                                                   Err.Description, "")

        End Try


    End Sub

    Private Sub ConvertUnits(ByRef p_TransferSeries As Transaction.TransferSeries.Obj, ByRef p_Header As Transaction.Header.Obj, ByRef p_Material As Transaction.Material.Obj, _
                             ByRef p_Element As Transaction.Element.Obj, ByRef p_Isotope As Transaction.Isotope.Obj)
        Dim lTransactionDate As Date
        Dim lMaterialType As String
        Dim lElementWeight, lIsotopeWeight As Double
        Dim Ris As String

        'Fetching the Ris number for calculating the appropriate conversion factor from Tranferseries Object.
        If p_Header.ActionCode.ToString = "A" Or p_Header.ActionCode.ToString = "C" Then
            Ris = p_TransferSeries.ShipperRIS
        Else
            Ris = p_TransferSeries.ReceiverRIS
        End If

        lTransactionDate = p_Header.ActivityDate
        'Getting the Material Type of the Isotope in Isotope Obj
        lMaterialType = p_Isotope.MaterialType

        'Getting the Element Weight from the Element Obj and Isotope Weight from the Isotope Obj (MT/CI)
        'Fetching ElementWeight and IsotopeWeight.                    
        lElementWeight = p_Element.ElementWeight
        lIsotopeWeight = p_Isotope.IsotopeWeight

        ' The stored weights are scaled and written back, so each call multiplies them again. For
        ' example, 0.5 with a factor of 1000 becomes 500 after one call and 500000 after two; the
        ' older layout, which calls this once per isotope, puts the read element weight back first.
        lElementWeight = lElementWeight * LookUp.ConvertTransElementReportingUnits(Ris, lMaterialType, lTransactionDate)
        p_Element.ElementWeight = lElementWeight

        lIsotopeWeight = lIsotopeWeight * LookUp.ConvertTransIsotopeReportingUnits(Ris, lMaterialType, lTransactionDate)
        p_Isotope.IsotopeWeight = lIsotopeWeight

    End Sub

    Private Sub SetCompCodeValues(ByRef p_Material As Transaction.Material.Obj)

        Try

            ' The values are copied only for types "I" and "F". Type "" is matched by neither
            ' case, because MaterialXML already stored CompCode directly.
            If Not String.IsNullOrEmpty(mvarIAEACompCodeType) Or Not String.IsNullOrEmpty(xmlIAEACompCode) Or Not String.IsNullOrEmpty(xmlFacilityCompCode) Then

                Select Case mvarIAEACompCodeType

                    Case "I"
                        p_Material.CompCode = xmlCompCode
                        p_Material.IAEACompCode = xmlIAEACompCode
                        p_Material.FacilityCompCode = xmlFacilityCompCode

                    Case "F"

                        p_Material.CompCode = xmlCompCode
                        p_Material.IAEACompCode = xmlIAEACompCode
                        p_Material.FacilityCompCode = xmlFacilityCompCode

                End Select
            End If

        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex

        Catch ex As Exception

            Throw New CyviLio.CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, _
                                                   MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Transaction import XML process.", _
                                                   Err.Description, "")

        End Try
    End Sub

    Private Sub setNRCCode(ByVal p_Material As Transaction.Material.Obj)

        If IsNumeric(xmlNRCCode) Then
            p_Material.NRCCode = xmlNRCCode
            IsNRCCodeAssigned = True
        Else
            Select Case xmlNRCCode
                ' A VB string compared with Nothing is equal to "". An empty TYPEINVENTORYCHANGE
                ' value lands here, stores a single space and counts as an assigned code.
                Case Nothing
                    p_Material.NRCCode = " "
                    IsNRCCodeAssigned = True
                Case "NP"
                    p_Material.NRCCode = "21"
                    IsNRCCodeAssigned = True
                Case "GA"
                    p_Material.NRCCode = "23"
                    IsNRCCodeAssigned = True
                Case "TN"
                    p_Material.NRCCode = "72"
                    IsNRCCodeAssigned = True
                Case "LN"
                    p_Material.NRCCode = "73"
                    IsNRCCodeAssigned = True
                Case "LD", "TW", "SN"
                    p_Material.NRCCode = "74"
                    IsNRCCodeAssigned = True
                Case "LA"
                    p_Material.NRCCode = "75"
                    IsNRCCodeAssigned = True
                Case "EQ"
                    p_Material.NRCCode = "76"
                    IsNRCCodeAssigned = True
                Case "MF"
                    p_Material.NRCCode = "77"
                    IsNRCCodeAssigned = True
                ' For EN/ED, NE/ND and DE/DN the NRC code depends on the generic material type
                ' captured from MATERIALTYPE or SUMMARYMATERIALTYPE. For example, "EN" with type
                ' "20" gives "71", and "EN" with "10" or "81" gives "22". Any other type assigns
                ' nothing and leaves IsNRCCodeAssigned as it was.
                Case "EN", "ED"
                    If String.Equals(xmlGenericMaterialType, "20") Then
                        p_Material.NRCCode = "71"
                        IsNRCCodeAssigned = True
                    ElseIf String.Equals(xmlGenericMaterialType, "10") OrElse String.Equals(xmlGenericMaterialType, "81") Then
                        p_Material.NRCCode = "22"
                        IsNRCCodeAssigned = True
                    End If
                Case "NE", "ND"
                    If String.Equals(xmlGenericMaterialType, "81") Then
                        p_Material.NRCCode = "71"
                        IsNRCCodeAssigned = True
                    ElseIf String.Equals(xmlGenericMaterialType, "10") OrElse String.Equals(xmlGenericMaterialType, "20") Then
                        p_Material.NRCCode = "22"
                        IsNRCCodeAssigned = True
                    End If
                Case "DE", "DN"
                    If String.Equals(xmlGenericMaterialType, "10") Then
                        p_Material.NRCCode = "71"
                        IsNRCCodeAssigned = True
                    ElseIf String.Equals(xmlGenericMaterialType, "20") OrElse String.Equals(xmlGenericMaterialType, "81") Then
                        p_Material.NRCCode = "22"
                        IsNRCCodeAssigned = True
                    End If
                ' An unmapped, non-numeric code is kept in xmlUseCode and the flag is cleared. The
                ' check after each child node then derives the code through GetGenericUseCode.
                Case Else
                    xmlUseCode = xmlNRCCode
                    IsNRCCodeAssigned = False
            End Select
        End If
    End Sub

    Private Function TruncateString(ByRef lString As String, ByRef lDataFieldName As String) As String

        ' The maximum length comes from the data dictionary by field name, e.g. a limit of 6 turns
        ' "ABCDEFGH" into "ABCDEF". Shorter values are returned unchanged.
        Dim iStringMaxLength As Integer = LookUp.FindMELBERIADataDictinary(lDataFieldName)
        If lString.Length > iStringMaxLength Then
            Return lString.Substring(0, iStringMaxLength)
        Else
            Return lString
        End If
    End Function

    Private Shared Function ChangeExtensionToXML(ByVal fileName As String) As String

        Try

            Dim lExtension As String

            lExtension = fileName.Substring(fileName.Length - 4)

            Return fileName.Replace(lExtension, ".xml")

        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex

        Catch ex As Exception

            Throw New CyviLio.CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, _
                                                   MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Transaction import XML process.", _
                                                   Err.Description, "")

        End Try

    End Function

#End Region

End Class
