' Reads a physical inventory XML file into a collection of report dates, each holding materials
' with elements, isotopes and concise notes. ImportFromXML walks each INVENTORY node, finds or
' creates the report date for its RIS and date, then builds materials from LINEITEM or MATERIAL
' children and hands each attribute to MaterialXML, ElementXML, IsotopeXML or ConciseNotesXML. Bad
' values are logged on the material as error codes rather than stopping the import. Instance
' fields carry state between these calls: the code fields written while parsing attributes are
' read by SetCodeValues, which compares them with the snapshot it kept from its previous call. The
' root VERSION attribute chooses between two nesting layouts, and other failures are rethrown as
' CyviLio.Obj with routing added.
Imports TalviTra.Inventory
Imports System.Reflection
Imports System.Xml
Imports ObvoTix.Base
Imports CyviLio
Imports CyviLio.CyviLio
Imports GalnoNix.GalnoNix
Imports NS_Utility.Utility
Imports NS_BusinessLogic

Namespace Global.TalviTra
  ''' <summary>
  ''' The previous* snapshot fields are never reset by ImportFromXML, so a reused instance carries
  ''' them from one import into the next.
  ''' </summary>
  Public Class Import
    ''' <summary>
    ''' Raised once per INVENTORY node, after all its children are processed, with the count of
    ''' materials started for that node.
    ''' </summary>
    Public Event ImportReportDateMaterial(ByVal message As String)
    ''' <summary>
    ''' Set by the KEYMEASUREPOINT attribute and used by SetCodeValues as part of its grouping key.
    ''' </summary>
    Dim xmlKMP As String
    ''' <summary>
    ''' RIS of the INVENTORY node being processed, after truncation; also read by SetCodeValues and
    ''' added to error text.
    ''' </summary>
    Dim risValue As String
    ''' <summary>
    ''' Written only at the end of SetCodeValues, so they describe the material handled just before
    ''' the current one.
    ''' </summary>
    Dim previousKMP As String
    Dim previousRIS As String
    Dim previousGenericMaterialType As String
    Dim previousCompCode As String
    Dim previousIAEACompCode As String
    ''' <summary>
    ''' Cleared at the start of each import, and in the legacy layout before each child of an
    ''' ELEMENT node.
    ''' </summary>
    Dim xmlMaterialType As String
    Dim xmlCompCode As String
    Dim xmlIAEACompCode As String
    Dim xmlFacilityCompCode As String
    Dim xmlGenericMaterialType As String
    ''' <summary>
    ''' Fetched per INVENTORY node. An empty value sends COEILINENUMBER to CompCode with scrap-code
    ''' translation, "I" sends it to IAEACompCode and "F" to FacilityCompCode; SetCodeValues does
    ''' nothing while it is empty.
    ''' </summary>
    Dim mvarIAEACompCodeType As String
    ''' <summary>
    ''' Raw code that was found in the scrap-code list before translation. A non-empty value stops
    ''' SCRAPPROGRAM from being stored. It is cleared only at import start and in the empty-type
    ''' COEILINENUMBER branch.
    ''' </summary>
    Dim tScrapCode As String
    Dim PreviousMaterialType As String
    ''' <summary>
    ''' Empty means the legacy layout; any non-empty value, either the VERSION text or "New", means
    ''' the new layout.
    ''' </summary>
    Dim lXMLVersion As String
    ''' <summary>
    ''' Keeps the last raw ISOTOPEWEIGHT text so a failed conversion can be given the right error
    ''' code.
    ''' </summary>
    Dim lIsotopeWeight As String = ""
    ''' <summary>
    ''' Stays True across consecutive SetCodeValues calls while the grouping key stays the same, so
    ''' the scrap code is only translated once per group for type "I".
    ''' </summary>
    Dim FoundScrapCode As Boolean
    Dim bl As New NSBusinessLogic
    ''' <summary>
    ''' Replaced with Lookup.MaterialTypes.Table at the start of every import; IsotopeXML filters it
    ''' to find the generic material type.
    ''' </summary>
    Dim MaterialTypeTable As New DataTable
    Dim Lookup As New RalraLor.ReferenceLookup

    ''' <summary>
    ''' Linear search that matches RIS case-insensitively and the date exactly, including time of
    ''' day. If nothing matches it appends a new entry, so the returned index is always valid.
    ''' </summary>
    Private Shared Function FindReportDate(ByRef inventoryReportDates As ReportDate.Collection, ByVal RIS As String, ByVal reportDate As Date) As Integer
      Try
        With inventoryReportDates
          For i As Integer = 0 To .Count - 1
            With .Item(i)
              If String.Compare(.RIS, RIS, True) = 0 Then
                If .InventoryDate.Equals(reportDate) Then
                  Return i
                End If
              End If
            End With
          Next
        End With

        ' No match, so a new report date is appended and its index returned.
        Return AddDefaultReportDate(inventoryReportDates, RIS, reportDate)

      Catch ex As CyviLio.Obj
        ' Same pattern in each helper: a CyviLio.Obj gets this assembly, class and method added to
        ' its routing and is rethrown as the same object. Any other exception is wrapped in a new
        ' CyviLio.Obj with a generic message and Err.Description, which VB fills from the caught
        ' exception.
        ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
        Throw ex
      Catch ex As Exception
        Throw New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Inventory import XML process.", Err.Description)
      End Try
    End Function


    ''' <summary>
    ''' Returns the first material whose SequenceNumber equals the line number, so with duplicates
    ''' the earliest wins. Returns Nothing for an empty collection or when nothing matches.
    ''' </summary>
    Private Shared Function FindMaterialByLineNumber(ByRef materials As Material.Collection, lineNumber As NullableInt32) As Material.Obj
      Try
        For Each material As Material.Obj In materials
          If material.SequenceNumber.Value = lineNumber.Value Then
            Return material
          End If
        Next

        Return Nothing

      Catch ex As CyviLio.Obj
        ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
        Throw ex
      Catch ex As Exception
        Throw New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Inventory import XML process.", Err.Description)
      End Try
    End Function


    ''' <summary>
    ''' Appends a default entry, stamps RIS and date on it, and returns its index. For example, a
    ''' collection of 3 entries yields index 3.
    ''' </summary>
    Private Shared Function AddDefaultReportDate(ByRef inventoryReportDates As ReportDate.Collection, ByVal RIS As String, ByVal reportDate As Date) As Integer
      Try
        With inventoryReportDates
          .AddDefault()

          With .Item(.Count - 1)
            .RIS = RIS
            .InventoryDate = reportDate
          End With

          Return .Count - 1
        End With

      Catch ex As CyviLio.Obj
        ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
        Throw ex
      Catch ex As Exception
        Throw New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Inventory import XML process.", Err.Description)
      End Try
    End Function


    ''' <summary>
    ''' Returns True when the whole file is processed. Every failure reaches the caller as a thrown
    ''' CyviLio.Obj, so False is never returned. Problems with individual values are logged on
    ''' materials and do not stop the import.
    ''' </summary>
    Public Function ImportFromXML(ByVal fileName As String, ByRef inventoryReportDates As ReportDate.Collection) As Boolean
      Dim defaultMaterial As Boolean = False
      Dim doc As XmlDocument = New XmlDocument()
      Dim reportDate As Date = Now
      Dim dte As String
      Dim sequenceNumberValue As String
      Dim reportDateIndex As Integer
      ' Holds the parsed line number of a top-level CONCISENOTE, used to find the material the
      ' note belongs to.
      Dim lineNumberValue As New NullableInt32(0)
      Dim material As Material.Obj = Nothing
      Dim addSuccessful As Boolean
      Dim currentMaterial As Integer
      Dim processCodeValue As String = ""
      ' Set when a placeholder material was created only to carry an error or a note, so the next
      ' LINEITEM fills that row instead of adding another.
      Dim addRow As Boolean = False
      MaterialTypeTable = Lookup.MaterialTypes.Table
      ' The collection's Errors is handed to Lookup before any lookup runs.
      Lookup.Errors = inventoryReportDates.Errors
      PreviousMaterialType = ""
      Dim tempRis As String = ""
      Me.tScrapCode = ""
      dte = ""
      FoundScrapCode = False
      Me.xmlCompCode = ""
      Me.xmlIAEACompCode = ""
      Me.xmlFacilityCompCode = ""
      Me.xmlMaterialType = ""
      Me.xmlGenericMaterialType = ""
      Try
        ' With no resolver, Load does not fetch external DTDs or entities.
        doc.XmlResolver = Nothing
        doc.Load(fileName)
        ' If the root has any attribute at all, VERSION must be one of them. Otherwise the lookup
        ' yields Nothing and the import fails with the wrapped fatal error.
        If doc.SelectSingleNode("PHYSICALINVENTORY").Attributes.Count <> 0 Then
          lXMLVersion = doc.SelectSingleNode("PHYSICALINVENTORY").Attributes("VERSION").Value
        Else
          ' For a root without attributes, XMLDATE that is set and not later than now switches the
          ' file to the new layout.
          If XMLDATE <> "" Then
            If CDate(XMLDATE) <= Now Then
              lXMLVersion = "New"
            Else
              lXMLVersion = ""
            End If
          Else
            lXMLVersion = ""
          End If
        End If

        ' Each INVENTORY node is one RIS and date group; materials go into that group's
        ' InventoryMaterials.
        For Each inventoryNode As XmlNode In doc.SelectNodes("PHYSICALINVENTORY/INVENTORY")
          defaultMaterial = False
          material = Nothing
          addRow = False
          reportDateIndex = -1
          risValue = TruncateString(inventoryNode.Attributes("RIS").Value, "RIS")
          ' The cached attachment table in Lookup is dropped whenever the RIS differs from the
          ' previous node. Consecutive nodes with the same RIS keep it.
          If risValue <> tempRis Then
            Lookup.mvarIAEAFacilityAttachmentTable_RIS_MT = Nothing
          End If
          tempRis = risValue
          ' Counts materials started for this node only; the event message reports it.
          currentMaterial = 0

          ' A missing or unparseable DATE falls back to today's date. The report date is resolved
          ' here so that error 1001 can go on the group's first material, with a placeholder added
          ' if the group is empty.
          Try
            dte = inventoryNode.Attributes("DATE").Value
            reportDate = Date.Parse(dte)
          Catch ex As Exception
            'Invalid date
            reportDate = Now.Date
            reportDateIndex = FindReportDate(inventoryReportDates, risValue, reportDate)
            With inventoryReportDates.Item(reportDateIndex).InventoryMaterials
              If .Count = 0 Then
                .AddDefault()
                ' Marks the placeholder so the first LINEITEM fills it instead of adding another
                ' material.
                defaultMaterial = True
              End If
              ' The error goes on Item(0) even when that material existed before this node.
              .Item(0).LogError(1001, 0)
            End With
          End Try
          ' Depends on both RIS and the resolved date, so it must run after the date fallback
          ' above.
          mvarIAEACompCodeType = Lookup.IAEACompCodeType(risValue, reportDate)

          ' Only reached with -1 when the date parsed; the catch has already resolved the index
          ' otherwise.
          If reportDateIndex = -1 Then
            reportDateIndex = FindReportDate(inventoryReportDates, risValue, reportDate)
          End If

          If (inventoryNode.Attributes("PROCESSCODE") IsNot Nothing) Then
            processCodeValue = inventoryNode.Attributes("PROCESSCODE").Value
            ' A "D" process code on the INVENTORY node adds its own material with sequence 0 and
            ' process code D, and counts it.
            If processCodeValue = "D" Then
              With inventoryReportDates.Item(reportDateIndex).InventoryMaterials

                .AddDefault()
                material = .Item(.Count - 1)
                currentMaterial = currentMaterial + 1
                material.SetValue("ProcessCode", "D")
                material.InventoryProcesses(0).ProcessCode = "D"
                material.InventoryProcesses(0).SequenceNumber = 0
                material.SequenceNumber = New NullableInt32(0)
              End With
            End If
          End If


          With inventoryReportDates.Item(reportDateIndex).InventoryMaterials
            For Each materialNode As XmlNode In inventoryNode.ChildNodes
              addSuccessful = False
              ' Only LINEITEM, MATERIAL and CONCISENOTE children are handled; any other child is
              ' ignored.
              Select Case materialNode.Name

                Case "LINEITEM", "MATERIAL"

                  ' Three cases. A placeholder created for a note error is reused. A placeholder
                  ' created for a date error (defaultMaterial) is reused. Otherwise a new material
                  ' is appended. For example, with an invalid date the first LINEITEM fills the
                  ' placeholder and the second appends a new row.
                  If addRow = True Then
                    material = .Item(.Count - 1)
                    currentMaterial = currentMaterial + 1

                    addRow = False
                  Else
                    If defaultMaterial = False Then
                      .AddDefault()
                    End If
                    defaultMaterial = False
                    material = .Item(.Count - 1)
                    currentMaterial = currentMaterial + 1

                  End If


                  With material
                    ' All material attributes are applied before any ELEMENT child, so codes such
                    ' as COEILINENUMBER and KEYMEASUREPOINT are set before SetCodeValues runs.
                    For Each materialAttribute As XmlAttribute In materialNode.Attributes
                      MaterialXML(materialAttribute, material)
                    Next
                    ' Always works on the material's last existing element, so every ELEMENT child
                    ' writes into that same element rather than adding a new one.
                    With .InventoryElements(.InventoryElements.Count - 1)

                      For Each elementNode As XmlNode In materialNode.ChildNodes

                        If elementNode.Name = "ELEMENT" Then
                          For Each elementAttribute As XmlAttribute In elementNode.Attributes
                            ElementXML(elementAttribute, material.InventoryElements(material.InventoryElements.Count - 1), material)
                          Next
                          ' The weight is captured before conversion and written back before each
                          ' ConvertUnits call, so several isotopes do not compound the factor. For
                          ' example, with weight 10 and factor 1000, the first isotope gives
                          ' 10000; without the reset the second would give 10,000,000.
                          Dim rawElementWeight As Object = material.InventoryElements(material.InventoryElements.Count - 1).GetValue("ElementWeight")
                          ' Legacy layout: ELEMENT contains MATERIAL nodes, which hold the
                          ' material type, extra material attributes, ISOTOPE nodes and
                          ' CONCISENOTE nodes.
                          If lXMLVersion = "" Then
                            For Each materialChildNode As XmlNode In elementNode.ChildNodes
                              ' Cleared for every child, so SetCodeValues only sees codes set by
                              ' this MATERIAL node.
                              Me.xmlCompCode = ""
                              Me.xmlIAEACompCode = ""
                              Me.xmlFacilityCompCode = ""
                              Me.xmlMaterialType = ""
                              Me.xmlGenericMaterialType = ""
                              If materialChildNode.Name = "MATERIAL" Then
                                For Each attribute As XmlAttribute In materialChildNode.Attributes
                                  Select Case attribute.Name
                                    ' In this layout the material type sits on the MATERIAL node
                                    ' and is stored on the last isotope; every other attribute
                                    ' goes to MaterialXML.
                                    Case "SUMMARYMATERIALTYPE"
                                      IsotopeXML(attribute, material.InventoryElements(material.InventoryElements.Count - 1).InventoryIsotopes(material.InventoryElements(material.InventoryElements.Count - 1).InventoryIsotopes.Count - 1), material)
                                    Case Else
                                      MaterialXML(attribute, material)
                                  End Select
                                Next
                                ' Runs after all attributes of the MATERIAL node, because it needs
                                ' the comp code, KMP and generic material type they set.
                                SetCodeValues(material, reportDate)

                                ' The With refers to the element opened above; each ISOTOPE node
                                ' writes into its last isotope.
                                With .InventoryIsotopes(.InventoryIsotopes.Count - 1)
                                  For Each isotopeNode As XmlNode In materialChildNode.ChildNodes
                                    If isotopeNode.Name = "ISOTOPE" Then
                                      For Each attribute As XmlAttribute In isotopeNode.Attributes
                                        IsotopeXML(attribute, material.InventoryElements(material.InventoryElements.Count - 1).InventoryIsotopes(material.InventoryElements(material.InventoryElements.Count - 1).InventoryIsotopes.Count - 1), material)
                                      Next
                                      'convert elements and isotopes
                                      material.InventoryElements(material.InventoryElements.Count - 1).SetValue("ElementWeight", rawElementWeight)
                                      ' Converts after each ISOTOPE node, using the material type
                                      ' set on that isotope, so the lookup factors match the type.
                                      ConvertUnits(risValue, reportDate, material, material.InventoryElements(material.InventoryElements.Count - 1), material.InventoryElements(material.InventoryElements.Count - 1).InventoryIsotopes(material.InventoryElements(material.InventoryElements.Count - 1).InventoryIsotopes.Count - 1))
                                    ElseIf isotopeNode.Name = "CONCISENOTE" Then
                                      ' In the legacy layout, notes nested under MATERIAL are
                                      ' always imported.
                                      With material.InventoryConciseNotes
                                        .AddDefault()
                                        With .Item(.Count - 1)
                                          For Each concisenoteAttribute As XmlAttribute In isotopeNode.Attributes
                                            ConciseNotesXML(concisenoteAttribute, material.InventoryConciseNotes(material.InventoryConciseNotes.Count - 1))
                                          Next
                                        End With
                                      End With
                                    End If
                                  Next
                                End With
                              End If
                            Next
                          Else
                            ' New layout: every child of ELEMENT is treated as an isotope node
                            ' whatever its name, and SetCodeValues runs once after all of them.
                            For Each materialChildNode As XmlNode In elementNode.ChildNodes
                              For Each attribute As XmlAttribute In materialChildNode.Attributes
                                IsotopeXML(attribute, material.InventoryElements(material.InventoryElements.Count - 1).InventoryIsotopes(material.InventoryElements(material.InventoryElements.Count - 1).InventoryIsotopes.Count - 1), material)
                              Next
                              'convert elements and isotopes
                              material.InventoryElements(material.InventoryElements.Count - 1).SetValue("ElementWeight", rawElementWeight)
                              ConvertUnits(risValue, reportDate, material, material.InventoryElements(material.InventoryElements.Count - 1), material.InventoryElements(material.InventoryElements.Count - 1).InventoryIsotopes(material.InventoryElements(material.InventoryElements.Count - 1).InventoryIsotopes.Count - 1))
                            Next
                            SetCodeValues(material, reportDate)
                          End If
                        ElseIf elementNode.Name = "CONCISENOTE" Then
                          ' A CONCISENOTE directly under ELEMENT is kept only in the new layout.
                          If lXMLVersion <> "" Then
                            With material.InventoryConciseNotes
                              .AddDefault()
                              With .Item(.Count - 1)
                                For Each concisenoteAttribute As XmlAttribute In elementNode.Attributes
                                  ConciseNotesXML(concisenoteAttribute, material.InventoryConciseNotes(material.InventoryConciseNotes.Count - 1))
                                Next
                              End With
                            End With
                          End If
                        End If
                      Next
                    End With
                  End With

                ' A CONCISENOTE beside the line items is attached to the material whose sequence
                ' number matches its line number.
                Case "CONCISENOTE"
                  Try
                    ' Legacy files use SEQUENCENUMBER and new files use LINENUMBER. A missing
                    ' attribute throws on .Value and is logged as 1007.
                    If lXMLVersion = "" Then
                      sequenceNumberValue = materialNode.Attributes("SEQUENCENUMBER").Value
                    Else
                      sequenceNumberValue = materialNode.Attributes("LINENUMBER").Value
                    End If

                    ' Leading zeros are stripped, and blank or all-zero text becomes 0. For
                    ' example, "007" gives 7 and "000" gives 0. Non-numeric text makes CInt throw
                    ' and is logged as 1007.
                    lineNumberValue = New NullableInt32(CInt(CStr(IIf(String.IsNullOrEmpty(sequenceNumberValue.TrimStart("0").Trim()), "0", sequenceNumberValue.TrimStart("0")))))
                    addSuccessful = True
                  Catch ex As Exception
                    'Invalid sequence number
                    If material IsNot Nothing Then
                      material.LogError(1007, 0)
                    Else
                      With inventoryReportDates.Item(reportDateIndex).InventoryMaterials
                        If .Count = 0 Then
                          .AddDefault()
                          addRow = True
                        End If
                        .Item(0).LogError(1007, 0)
                      End With
                    End If
                    addSuccessful = False
                  End Try

                  If addSuccessful = True Then

                    Dim mats As Material.Collection = inventoryReportDates.Item(reportDateIndex).InventoryMaterials
                    Dim conciseNotes As ConciseNote.Collection
                    ' Reassigning material here means that after a failed match it is Nothing, so
                    ' a later note error in this node goes to Item(0).
                    material = FindMaterialByLineNumber(mats, lineNumberValue)
                    ' An unmatched note is attached to the group's first material; a placeholder
                    ' is added if there is none.
                    If (material Is Nothing) Then
                      With inventoryReportDates.Item(reportDateIndex).InventoryMaterials

                        If (.Count = 0) Then
                          .AddDefault()
                          addRow = True
                        End If

                        conciseNotes = .Item(0).InventoryConciseNotes
                      End With
                    Else
                      conciseNotes = material.InventoryConciseNotes
                    End If

                    With conciseNotes
                      .AddDefault()
                      With .Item(.Count - 1)
                        For Each concisenoteAttribute As XmlAttribute In materialNode.Attributes
                          ConciseNotesXML(concisenoteAttribute, conciseNotes(conciseNotes.Count - 1))
                        Next
                      End With
                    End With
                  End If
              End Select
            Next
          End With
          ' Message for progress display; the count includes placeholder and "D" rows that were
          ' started.
          RaiseEvent ImportReportDateMaterial("  Importing - RIS: " & risValue & " ReportDate: " & reportDate.ToShortDateString & " ... " & CStr(currentMaterial).Trim & " records imported.")
        Next inventoryNode

        Return True

      Catch ex As CyviLio.Obj
        ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
        ' Adds the current RIS, the raw DATE text and the last material type, so the failing node
        ' can be located.
        ex.ErrorText = ex.ErrorText & vbCr & "RIS: " & risValue & " Report Date: " & dte & " Mat Type: " & xmlMaterialType
        Throw ex
      Catch ex As Exception
        Throw New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Inventory import XML process. " & vbCr & "RIS: " & risValue & " Report Date: " & dte & " Mat Type: " & xmlMaterialType, Err.Description)
      End Try
    End Function


    ''' <summary>
    ''' Handles three attributes: LINENUMBER is stored as raw text, the other two are truncated to
    ''' their field size, and any other attribute is ignored.
    ''' </summary>
    Private Sub ConciseNotesXML(ByVal p_Attr As XmlAttribute, ByRef p_ConciseNotes As ConciseNote.Obj)
      Try
        With p_ConciseNotes
          Select Case p_Attr.Name
            Case "LINENUMBER"
              .SetValue("LineNumber", p_Attr.Value)
            Case "ENTRYREFERENCE"
              .SetValue("EntryReference", TruncateString(p_Attr.Value, "EntryReference"))
            Case "TEXTOFCONCISENOTE"
              .SetValue("ConciseNoteText", TruncateString(p_Attr.Value, "ConciseNoteText"))

          End Select

        End With
      Catch ex As CyviLio.Obj
        ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
        Throw ex
      Catch ex As Exception
        Throw New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Inventory import XML process.", Err.Description)
      End Try
    End Sub


    'Inventory Elements XML
    Private Sub ElementXML(ByVal p_Attr As XmlAttribute, ByRef p_Element As Element.Obj, ByRef p_Material As Material.Obj)
      ' Only ELEMENTWEIGHT is read. A blank value leaves the element's weight unchanged.
      Try
        Dim tWeight As String = ""


        Select Case p_Attr.Name
          Case "ELEMENTWEIGHT"
            If p_Attr.Value.TrimEnd <> "" Then
              tWeight = p_Attr.Value
              Try
                ' Leading zeros are stripped before CDbl, which uses the current culture. For
                ' example, "0012.5" gives 12.5 and "000" gives 0.
                If String.IsNullOrEmpty(p_Attr.Value.TrimStart("0").Trim()) Then
                  p_Element.SetValue("ElementWeight", CDbl("0"))
                Else
                  p_Element.SetValue("ElementWeight", CDbl(p_Attr.Value.TrimStart("0")))
                End If
              Catch ex As Exception
                ' Text containing "*" is logged as 1013, any other conversion failure as 1004.
                If tWeight.Contains("*") Then
                  p_Material.LogError(1013, 0)
                Else
                  p_Material.LogError(1004, 0)
                End If
              End Try
            End If

        End Select

      Catch ex As CyviLio.Obj
        ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
        Throw ex
      Catch ex As Exception
        Throw New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Inventory import XML process.", Err.Description)
      End Try
    End Sub

    'Material XML
    Private Sub MaterialXML(ByVal p_Attr As XmlAttribute, ByRef p_Material As Material.Obj)
      ' Maps material attributes onto the material. Numeric fields are parsed leniently and
      ' failures are logged; text fields are truncated to their data dictionary size.
      Try
        Select Case p_Attr.Name
          Case "SEQUENCENUMBER"
            'Determine if the sequence number is valid.
            If p_Attr.Value.TrimEnd <> "" Then
              Try
                ' Blank or all-zero gives 0; otherwise leading zeros are stripped before CInt, so
                ' "0042" gives 42. A conversion failure is logged as 1002.
                If String.IsNullOrEmpty(p_Attr.Value.TrimStart("0").Trim()) Then
                  p_Material.SetValue("SequenceNumber", 0)
                Else
                  p_Material.SetValue("SequenceNumber", CInt(p_Attr.Value.TrimStart("0")))
                End If

              Catch ex As Exception
                'Invalid sequence number
                p_Material.LogError(1002, 0)
              End Try
            End If

          Case "NUMBEROFITEMS"
            'Determine if the number of items is valid.
            If p_Attr.Value.TrimEnd <> "" Then
              Try
                ' Same parsing as SEQUENCENUMBER; a failure is logged as 1003.
                If String.IsNullOrEmpty(p_Attr.Value.TrimStart("0").Trim()) Then
                  p_Material.SetValue("NumberOfItems", 0)
                Else
                  p_Material.SetValue("NumberOfItems", CInt(p_Attr.Value.TrimStart("0")))
                End If

              Catch ex As Exception
                'Invalid number of items
                p_Material.LogError(1003, 0)
              End Try
            End If

          Case "BATCH"
            p_Material.SetValue("BatchNumber", TruncateString(p_Attr.Value, "BatchNumber"))

          Case "PROCESSCODE"
            p_Material.SetValue("ProcessCode", TruncateString(p_Attr.Value, "ProcessCode"))
            ' Also copied onto the first process row so the process code and the material stay in
            ' step.
            p_Material.InventoryProcesses(0).ProcessCode = TruncateString(p_Attr.Value, "ProcessCode")

          Case "PROJECT"
            p_Material.SetValue("Project", TruncateString(p_Attr.Value, "Project"))

          Case "COEILINENUMBER"
            ' With an empty type, a value that bl reports as present in the scrap-code list is
            ' kept raw as ANSIScrapCode and replaced in CompCode by its translated value. For "I"
            ' and "F" the raw value is stored as-is and scrap handling happens in SetCodeValues.
            ' Any other type stores nothing.
            Select Case mvarIAEACompCodeType
              Case ""
                tScrapCode = ""
                Me.xmlCompCode = TruncateString(p_Attr.Value, "CompCode")
                If bl.ValueDoesNotExistsInScrapCode(xmlCompCode, "") = False Then
                  tScrapCode = xmlCompCode
                  xmlCompCode = bl.GetScrapCodeValue("CompCode", xmlCompCode, "")
                  p_Material.SetValue("ANSIScrapCode", tScrapCode)
                End If
                p_Material.SetValue("CompCode", xmlCompCode)
              Case "I"
                Me.xmlIAEACompCode = TruncateString(p_Attr.Value, "IAEACompCode")
                p_Material.SetValue("IAEACompCode", xmlIAEACompCode)
              Case "F"
                Me.xmlFacilityCompCode = TruncateString(p_Attr.Value, "FacilityCompCode")
                p_Material.SetValue("FacilityCompCode", xmlFacilityCompCode)
            End Select

          Case "OWNER"
            p_Material.SetValue("OwnerCode", TruncateString(p_Attr.Value, "OwnerCode"))

          Case "KEYMEASUREPOINT"
            ' Also kept in xmlKMP because SetCodeValues groups rows by KMP.
            Me.xmlKMP = TruncateString(p_Attr.Value, "KeyMeasurementPoint")
            p_Material.SetValue("KeyMeasurementPoint", xmlKMP)

          Case "MEASUREBASIS"
            p_Material.SetValue("MeasurementBasis", TruncateString(p_Attr.Value, "MeasurementBasis"))

          Case "OTHERMEASUREPOINT"
            p_Material.SetValue("OtherKeyMeasurementPoint", TruncateString(p_Attr.Value, "OtherKeyMeasurementPoint"))

          Case "MEASUREMETHOD"
            p_Material.SetValue("MeasurementMethod", TruncateString(p_Attr.Value, "MeasurementMethod"))

          Case "SCRAPPROGRAM"
            ' Skipped when a scrap code was captured. This depends on COEILINENUMBER coming
            ' earlier in the node's attribute order.
            If tScrapCode.Length = 0 Then
              p_Material.SetValue("Scrap", TruncateString(p_Attr.Value, "Scrap"))
            End If
          ' Read but deliberately not stored.
          Case "ENTRYSTATUS"

          Case "LOCATION"
            ' LOCATION and SITEMBA are stored only for the new layout.
            If lXMLVersion <> "" Then
              p_Material.SetValue("Location", TruncateString(p_Attr.Value, "Location"))
            End If

          Case "SITEMBA"
            If lXMLVersion <> "" Then
              p_Material.SetValue("SiteMBA", TruncateString(p_Attr.Value, "SiteMBA"))
            End If


        End Select

      Catch ex As CyviLio.Obj
        ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
        Throw ex
      Catch ex As Exception
        Throw New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Inventory import XML process.", Err.Description)
      End Try
    End Sub 'MaterialXML

    'Inventory Isotopes XML
    Private Sub IsotopeXML(ByVal p_Attr As XmlAttribute, ByRef p_Isotope As Isotope.Obj, ByRef p_Material As Material.Obj)
      Try
        Select Case p_Attr.Name
          ' Sets material type and generic material type on the isotope. The generic type comes
          ' from the lookup table and falls back to the material type when no row matches or the
          ' row's value is empty; for example, a type with no table row gets itself as generic
          ' type.
          Case "SUMMARYMATERIALTYPE", "MATERIALTYPE"
            With p_Isotope
              Me.xmlMaterialType = TruncateString(p_Attr.Value, "MaterialType")
              PreviousMaterialType = xmlMaterialType
              ' Single quotes are doubled so the value cannot break the DataTable.Select filter
              ' expression.
              If MaterialTypeTable.Select("MaterialType = '" & xmlMaterialType.Replace("'", "''") & "'").Length > 0 Then
                xmlGenericMaterialType = MaterialTypeTable.Select("MaterialType = '" & xmlMaterialType.Replace("'", "''") & "'")(0).Item("GenericMaterialType").ToString
                If String.IsNullOrEmpty(xmlGenericMaterialType) Then
                  xmlGenericMaterialType = xmlMaterialType
                End If
              Else
                Me.xmlGenericMaterialType = Me.xmlMaterialType
              End If
              .SetValue("MaterialType", xmlMaterialType)
              .SetValue("GenericMaterialType", xmlGenericMaterialType)
            End With

          Case "ISOTOPEWEIGHT"

            ' Parsed the same way as ELEMENTWEIGHT. The raw text is kept so "*" can be logged as
            ' 1014 and other failures as 1005.
            If p_Attr.Value.TrimEnd <> "" Then
              lIsotopeWeight = p_Attr.Value
              Try
                If String.IsNullOrEmpty(p_Attr.Value.TrimStart("0").Trim()) Then
                  p_Isotope.SetValue("IsotopeWeight", CDbl("0"))
                Else
                  p_Isotope.SetValue("IsotopeWeight", CDbl(p_Attr.Value.TrimStart("0")))
                End If

              Catch ex As Exception
                If lIsotopeWeight.Contains("*") Then
                  p_Material.LogError(1014, 0)
                Else
                  p_Material.LogError(1005, 0)
                End If
              End Try
            End If

          Case "WEIGHTPERCENT"

            ' Same parsing; a failure is logged as 1006.
            If p_Attr.Value.TrimEnd <> "" Then
              Try
                If String.IsNullOrEmpty(p_Attr.Value.TrimStart("0").Trim()) Then
                  p_Isotope.SetValue("IsotopeWeightPercent", CDbl("0"))
                Else
                  p_Isotope.SetValue("IsotopeWeightPercent", CDbl(p_Attr.Value.TrimStart("0")))
                End If

              Catch ex As Exception
                'Invalid weight percent
                p_Material.LogError(1006, 0)
              End Try
            End If


        End Select

      Catch ex As CyviLio.Obj
        ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
        Throw ex
      Catch ex As Exception
        Throw New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Inventory import XML process.", Err.Description)
      End Try
    End Sub


    ''' <summary>
    ''' Only acts when the comp code type is "I" or "F". It may reuse the previous row's codes,
    ''' applies scrap-code translation, and records this row as the previous one for the next call.
    ''' </summary>
    Private Sub SetCodeValues(ByRef p_Material As Material.Obj, ByVal p_Date As DateTime)
      Try
        If mvarIAEACompCodeType.Length > 0 Then

          ' VB's And binds tighter than Or, so this reads as (same RIS, generic type, KMP and
          ' non-empty equal CompCode) or (equal non-empty IAEACompCode). A match copies the
          ' previous codes forward and keeps FoundScrapCode; otherwise FoundScrapCode resets.
          If risValue = previousRIS And xmlGenericMaterialType = previousGenericMaterialType And previousKMP = xmlKMP And (xmlCompCode = previousCompCode And xmlCompCode <> "" And xmlCompCode <> Nothing Or (xmlIAEACompCode = previousIAEACompCode And xmlIAEACompCode <> "")) Then
            Me.xmlCompCode = previousCompCode
            Me.xmlIAEACompCode = previousIAEACompCode
          Else
            FoundScrapCode = False
          End If

          Select Case mvarIAEACompCodeType
            ' Translation happens only on the first row of a group. For example, if raw S is in
            ' the scrap list, row 1 sets tScrapCode to S and CompCode to its translation. Row 2 of
            ' the same group inherits that translated CompCode, skips translation and still gets
            ' ANSIScrapCode S.
            Case "I"
              If bl.ValueDoesNotExistsInScrapCode(xmlCompCode, "") = False OrElse FoundScrapCode = True Then
                If FoundScrapCode = False Then
                  tScrapCode = xmlCompCode
                  xmlCompCode = bl.GetScrapCodeValue("CompCode", xmlCompCode, "")
                End If

                p_Material.SetValue("ANSIScrapCode", tScrapCode)
                FoundScrapCode = True
              End If
              p_Material.SetValue("CompCode", xmlCompCode)

            Case "F"
              ' Unlike "I", the translation runs again on every call where the condition holds,
              ' including rows that inherited an already translated CompCode.
              If bl.ValueDoesNotExistsInScrapCode(xmlCompCode, "") = False OrElse FoundScrapCode = True Then
                tScrapCode = xmlCompCode
                xmlCompCode = bl.GetScrapCodeValue("CompCode", xmlCompCode, "")
                p_Material.SetValue("ANSIScrapCode", tScrapCode)
                FoundScrapCode = True
              End If
              p_Material.SetValue("CompCode", xmlCompCode)
              p_Material.SetValue("IAEACompCode", xmlIAEACompCode)
          End Select
          ' Snapshot for the grouping test on the next call; it is taken only when the type is
          ' non-empty.
          previousCompCode = xmlCompCode
          previousIAEACompCode = xmlIAEACompCode
          previousRIS = risValue
          previousGenericMaterialType = xmlGenericMaterialType
          previousKMP = xmlKMP

        End If

      Catch ex As CyviLio.Obj
        ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
        Throw ex
      Catch ex As Exception
        Throw New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "A fatal error has occured during the Inventory import XML process.", Err.Description)
      End Try
    End Sub


    ''' <summary>
    ''' Multiplies element and isotope weights by reporting-unit factors looked up by RIS, the
    ''' isotope's material type and date; for example, 2.5 with factor 1000 becomes 2500. It has no
    ''' handler of its own, so failures go to ImportFromXML's handler.
    ''' </summary>
    Private Sub ConvertUnits(ByVal RIS As String, ByVal activityDate As Date, ByRef material As Material.Obj, ByRef element As Element.Obj, ByRef isotope As Isotope.Obj)
      Dim strMatType As String
      Dim Eweight As Double
      Dim Iweight As Double
      strMatType = CStr(isotope.GetValue("MaterialType"))

      Eweight = CDbl(element.GetValue("ElementWeight"))
      Iweight = CDbl(isotope.GetValue("IsotopeWeight"))

      Eweight = Eweight * Lookup.ConvertInvElementReportingUnits(RIS, strMatType, activityDate)
      element.SetValue("ElementWeight", Eweight)

      Iweight = Iweight * Lookup.ConvertInvIsotopeReportingUnits(RIS, strMatType, activityDate)
      isotope.SetValue("IsotopeWeight", Iweight)
    End Sub

    ''' <summary>
    ''' Caps the text at the maximum length the data dictionary gives for the field; for example,
    ''' with a maximum of 10, a 14-character value keeps its first 10 characters. Shorter text is
    ''' returned unchanged, and the ByRef arguments are not modified.
    ''' </summary>
    Private Function TruncateString(ByRef lString As String, ByRef lDataFieldName As String) As String
      Dim maxValue As Integer
      maxValue = Lookup.FindMELBERIADataDictinary(lDataFieldName)

      If lString.Length > maxValue Then
        Return lString.Substring(0, maxValue)
      Else
        Return lString
      End If
    End Function

  End Class

End Namespace
