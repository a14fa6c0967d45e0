''' <summary>
''' Writes the data of a SAMS inventory or material balance export as the XML file the SAMS
''' export screens produce, for Inventory and Material Balance Processing to import: the names and
''' nesting TalviTra.Import and BraroMex.Import read (VERSION 2), as NS_Transaction.Export writes
''' what its Import reads. The export query returns the usual layout (report dates, material,
''' element, isotope, concise notes, then process and error tables, which are not written). Dates
''' are written as the short date, numbers as their text, an empty column as an empty attribute.
''' </summary>
Friend Module SAMSExport

    ''' <summary>
    ''' PHYSICALINVENTORY/INVENTORY (RIS, DATE)/MATERIAL/ELEMENT/ISOTOPE, a line's notes under its
    ''' MATERIAL. COEILINENUMBER carries the comp code the facility reports on the inventory date
    ''' (type I: IAEACompCode, F: FacilityCompCode, otherwise CompCode), as the import reads it.
    ''' </summary>
    Public Sub WriteInventoryFile(ByVal Data As DataSet, ByVal FileName As String)
        Dim Doc As New Xml.XmlDocument
        Dim Root As Xml.XmlElement = AddNode(Doc, "PHYSICALINVENTORY", "VERSION", "2")
        Dim Lookup As New RalraLor.ReferenceLookup
        For Each Period As DataRow In Data.Tables(0).Rows
            Dim InventoryDate As Date = CDate(Period("InventoryDate"))
            Dim Inventory As Xml.XmlElement = AddNode(Root, "INVENTORY", "RIS", Period("RIS"), "DATE", Format$(InventoryDate, "Short Date"))
            Dim CompCode As String = "CompCode"
            Select Case Lookup.IAEACompCodeType(Period("RIS").ToString, InventoryDate)
                Case "I"
                    CompCode = "IAEACompCode"
                Case "F"
                    CompCode = "FacilityCompCode"
            End Select
            For Each Material As DataRow In Data.Tables(1).Select("InventoryPeriodID = " & Period("InventoryPeriodID").ToString)
                ' In the order of the import's sample files: COEILINENUMBER before SCRAPPROGRAM.
                Dim Line As Xml.XmlElement = AddNode(Inventory, "MATERIAL", "SEQUENCENUMBER", Material("SequenceNumber"), "NUMBEROFITEMS", Material("NumberOfItems"),
                    "BATCH", Material("BatchNumber"), "PROJECT", Material("Project"), "COEILINENUMBER", Material(CompCode), "OWNER", Material("OwnerCode"),
                    "KEYMEASUREPOINT", Material("KeyMeasurementPoint"), "MEASUREBASIS", Material("MeasurementBasis"),
                    "OTHERMEASUREPOINT", Material("OtherKeyMeasurementPoint"), "MEASUREMETHOD", Material("MeasurementMethod"), "SCRAPPROGRAM", Material("Scrap"),
                    "PROCESSCODE", Material("ProcessCode"), "LOCATION", Material("Location"), "SITEMBA", Material("SiteMBA"))
                For Each Element As DataRow In Data.Tables(2).Select("MaterialID = " & Material("MaterialID").ToString)
                    Dim Weight As Xml.XmlElement = AddNode(Line, "ELEMENT", "ELEMENTWEIGHT", Element("ElementWeight"))
                    For Each Isotope As DataRow In Data.Tables(3).Select("ElementID = " & Element("ElementID").ToString)
                        AddNode(Weight, "ISOTOPE", "MATERIALTYPE", Isotope("MaterialType"), "WEIGHTPERCENT", Isotope("IsotopeWeightPercent"), "ISOTOPEWEIGHT", Isotope("IsotopeWeight"))
                    Next
                Next
                AddNotes(Data.Tables(4), Material, Line)
            Next
        Next
        Doc.Save(FileName)
    End Sub

    ''' <summary>
    ''' MATERIALBALANCEREPORT/MATERIALBALANCE (RIS, STARTDATE, ENDDATE)/MATERIAL/ELEMENT/ISOTOPE, a
    ''' line's notes under its MATERIAL. The import reads the line's inventory change type, other RIS
    ''' and entry status from its ELEMENT, and an isotope's MATERIALTYPE before its ISOTOPEWEIGHT.
    ''' </summary>
    Public Sub WriteMaterialBalanceFile(ByVal Data As DataSet, ByVal FileName As String)
        Dim Doc As New Xml.XmlDocument
        Dim Root As Xml.XmlElement = AddNode(Doc, "MATERIALBALANCEREPORT", "VERSION", "2")
        For Each Period As DataRow In Data.Tables(0).Rows
            Dim Balance As Xml.XmlElement = AddNode(Root, "MATERIALBALANCE", "RIS", Period("RIS"),
                "STARTDATE", Format$(CDate(Period("StartDate")), "Short Date"), "ENDDATE", Format$(CDate(Period("EndDate")), "Short Date"))
            For Each Material As DataRow In Data.Tables(1).Select("MaterialBalancePeriodID = " & Period("MaterialBalancePeriodID").ToString)
                Dim Line As Xml.XmlElement = AddNode(Balance, "MATERIAL", "SEQUENCENUMBER", Material("SequenceNumber"), "DATACODE", Material("TypeCode"),
                    "MATERIALBALANCECATEGORY", Material("MaterialBalanceCategory"))
                For Each Element As DataRow In Data.Tables(2).Select("MaterialID = " & Material("MaterialID").ToString)
                    Dim Weight As Xml.XmlElement = AddNode(Line, "ELEMENT", "ELEMENTWEIGHT", Element("ElementWeight"), "TYPEINVENTORYCHANGE", Material("InventoryChangeType"),
                        "OTHERRIS", Material("OtherRIS"), "ENTRYSTATUS", Material("ES"))
                    For Each Isotope As DataRow In Data.Tables(3).Select("ElementID = " & Element("ElementID").ToString)
                        AddNode(Weight, "ISOTOPE", "MATERIALTYPE", Isotope("MaterialType"), "ISOTOPEWEIGHT", Isotope("IsotopeWeight"))
                    Next
                Next
                AddNotes(Data.Tables(4), Material, Line)
            Next
        Next
        Doc.Save(FileName)
    End Sub

    ''' <summary>The concise notes of the line, each a CONCISENOTE under its MATERIAL.</summary>
    Private Sub AddNotes(ByVal Notes As DataTable, ByVal Material As DataRow, ByVal Line As Xml.XmlElement)
        For Each Note As DataRow In Notes.Select("MaterialID = " & Material("MaterialID").ToString)
            AddNode(Line, "CONCISENOTE", "LINENUMBER", Note("LineNumber"), "ENTRYREFERENCE", Note("EntryReference"), "TEXTOFCONCISENOTE", Note("ConciseNoteText"))
        Next
    End Sub

    ''' <summary>Appends an element of that name with the attributes given as name, value pairs.</summary>
    Private Function AddNode(ByVal Parent As Xml.XmlNode, ByVal Name As String, ByVal ParamArray NamesAndValues() As Object) As Xml.XmlElement
        Dim Doc As Xml.XmlDocument = If(TypeOf Parent Is Xml.XmlDocument, CType(Parent, Xml.XmlDocument), Parent.OwnerDocument)
        Dim Node As Xml.XmlElement = CType(Parent.AppendChild(Doc.CreateElement(Name)), Xml.XmlElement)
        For i As Integer = 0 To NamesAndValues.Length - 2 Step 2
            Node.SetAttribute(CStr(NamesAndValues(i)), NamesAndValues(i + 1).ToString)
        Next
        Return Node
    End Function

End Module
