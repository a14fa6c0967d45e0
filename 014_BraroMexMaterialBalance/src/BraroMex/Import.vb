' Reads a material balance XML report into an in-memory list of reporting periods, each keyed by
' RIS, start date and end date and holding its materials. ImportFromXML walks every
' MATERIALBALANCE block, finds or appends its period through FindReportDate and
' AddDefaultReportDate, and adds one material for each LINEITEM or MATERIAL node. Attributes are
' routed to MaterialXML, ElementXML, IsotopeXML and ConciseNotesXML, which write into the last
' element, isotope or note of the current material, and ConvertUnits then scales the weights. The
' report version and the last material type read are kept in instance fields, so what each helper
' does depends on which attributes were read before it. Errors in single values are logged on the
' material, while other failures are rethrown as CyviLio exceptions with routing added.
Imports BraroMex.MaterialBalance
Imports LSBase
Imports RalraLor
Imports NS_BusinessLogic
Imports NS_Material

Namespace Global.BraroMex
''' <summary>
''' Keeps per-import state in its fields: the version is set from each loaded file, and
''' ImportFromXML clears the material type fields when it starts.
''' </summary>
Public Class Import
    Inherits MaterialBalanceSetupParameters

#Region " Events "
    ''' <summary>
    ''' Raised once for each MATERIALBALANCE block, after all its child nodes are processed, with
    ''' the RIS, the dates, the last material type read and the number of materials added for that
    ''' block.
    ''' </summary>
    Public Event ImportReportDateMaterial(ByVal message As String)
#End Region

#Region " Attributes "
    ''' <summary>
    ''' Holds the VERSION attribute value, "New", or "" for an unversioned file; empty versus
    ''' non-empty chooses which weight checks ElementXML and IsotopeXML apply and whether
    ''' ConciseNotesXML stores a process code.
    ''' </summary>
    Private lXMLVersion As String
    ''' <summary>
    ''' Last material type text read by IsotopeXML; it is not reset between blocks or materials, so
    ''' the progress message and later checks can show a type read for an earlier material.
    ''' </summary>
    Private xmlMaterialType As String
    ''' <summary>
    ''' Rows of MaterialTypeTable matching xmlMaterialType; the first row's ElementWeightApplicable
    ''' and IsotopeWeightApplicable columns drive the weight checks. It is Nothing before any type
    ''' is read and an empty array for an unknown type; in both cases the checks are skipped.
    ''' </summary>
    Private MaterialTyperow() As DataRow
    ''' <summary>
    ''' Source of the unit conversion factors, used only by ConvertUnits.
    ''' </summary>
    Dim Lookup As New ReferenceLookup
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Scans the periods in order and returns the index of the first one whose RIS matches ignoring
    ''' case and whose dates are equal, time of day included. For example, a period with the same
    ''' RIS in another case and the same dates is reused, but a start date that differs only by its
    ''' time appends a new period. The result is always a valid index because a missing period is
    ''' appended.
    ''' </summary>
    Private Shared Function FindReportDate(ByRef MaterialBalanceReportDates As ReportDate.Collection, ByVal RIS As String, ByVal StartDate As Date,
                                           ByVal EndDate As Date) As Integer
        ' Same error pattern as every method here: a CyviLio exception gets this method's routing
        ' appended and is rethrown, while any other exception is wrapped in a new CyviLio
        ' exception with a generic message and Err.Description.
        Try
            With MaterialBalanceReportDates
                Dim i As Integer
                For i = 0 To .Count - 1
                    With .Item(i)
                        If String.Compare(.RIS, RIS, True) = 0 AndAlso
                           .StartDate.Equals(StartDate) AndAlso
                           .EndDate.Equals(EndDate) Then
                            Return i
                        End If
                    End With
                Next

                ' No match: append a period with these keys and return its index.
                Return AddDefaultReportDate(MaterialBalanceReportDates, RIS, StartDate, EndDate)
            End With
        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                          Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name,
                          Reflection.MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Dim lException As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                                                               Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name,
                                                               Reflection.MethodInfo.GetCurrentMethod.Name,
                                                               "A fatal error has occured during the Material Balance import XML process.",
                                                               Err.Description, "")
            Throw lException
        End Try
    End Function

    ''' <summary>
    ''' Returns the first material whose SequenceNumber equals lineNumber, or Nothing when none
    ''' does. ImportFromXML uses this to attach a standalone CONCISENOTE to its line.
    ''' </summary>
    Private Shared Function FindMaterialByLineNumber(ByRef materials As Material.Collection, ByVal lineNumber As Integer) As Material.Obj
        Try
            For Each lMaterial As Material.Obj In materials
                If lMaterial.SequenceNumber.Value = lineNumber Then
                    Return lMaterial
                End If
            Next
            Return Nothing
        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                          Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name,
                          Reflection.MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Dim lException As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                                                               Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name,
                                                               Reflection.MethodInfo.GetCurrentMethod.Name,
                                                               "A fatal error has occured during the Material Balance import XML process.",
                                                               Err.Description, "")
            Throw lException
        End Try
    End Function

    ''' <summary>
    ''' Appends a default period and fills in its keys. It relies on AddDefault appending at the
    ''' end, because it then fills and returns index Count - 1, which FindReportDate passes back to
    ''' its caller.
    ''' </summary>
    Private Shared Function AddDefaultReportDate(ByRef MaterialBalanceReportDates As ReportDate.Collection, ByVal RIS As String,
                                                 ByVal StartDate As Date, ByVal EndDate As Date) As Integer
        Try
            With MaterialBalanceReportDates
                .AddDefault()
                With .Item(.Count - 1)
                    .RIS = RIS
                    .StartDate = StartDate
                    .EndDate = EndDate
                End With
                Return .Count - 1
            End With
        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                          Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name,
                          Reflection.MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Dim lException As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                                                               Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name,
                                                               Reflection.MethodInfo.GetCurrentMethod.Name,
                                                               "A fatal error has occured during the Material Balance import XML process.",
                                                               Err.Description, "")
            Throw lException
        End Try
    End Function

    ''' <summary>
    ''' Loads every MATERIALBALANCE block into its period, creating periods as needed. Returns True
    ''' on completion. Any failure is thrown as an CyviLio.
    ''' </summary>
    Public Function ImportFromXML(ByVal fileName As String, ByRef MaterialBalanceReportDates As ReportDate.Collection) As Boolean
        ' Returns True only on success; any failure leaves the procedure as a thrown CyviLio
        ' exception. Periods and materials added before the failure stay in the ByRef collection.
        Dim lXMLDocument As New Xml.XmlDocument
        Dim lStartDate, lEndDate As Date
        Dim lRIS As String = ""
        Dim lActivityDate As String = ""
        Dim lSequence As String = ""
        Dim lReportDateIndex As Integer
        Dim lMaterial As New Material.Obj
        Dim lSequenceNumber As Integer
        Dim ltblMaterialType As New DataTable
        Dim lis_Numeric As Boolean
        Dim lMaterialCount As Integer
        Dim lLookup As New ReferenceLookup
        Try
            ltblMaterialType = lLookup.MaterialTypes.Table
            'Flags set when the start or end date of the import is invalid
            Dim lIsImportStartInvalid As Boolean = False
            Dim lIsImportEndInvalid As Boolean = False
            ' Set when a CONCISENOTE had to create a placeholder material in an empty period, so
            ' that the next LINEITEM or MATERIAL node fills that placeholder instead of adding
            ' another material.
            Dim lIsPseudoMaterialCreated As Boolean = False
            ' Clear the material type state so that a type read in an earlier import does not
            ' affect this file's weight checks.
            xmlMaterialType = ""
            MaterialTyperow = Nothing
            ' With no resolver, Load does not fetch external DTDs or entities that the file refers
            ' to.
            lXMLDocument.XmlResolver = Nothing
            lXMLDocument.Load(fileName)
            'Get the version from the tag
            If lXMLDocument.SelectSingleNode("MATERIALBALANCEREPORT").Attributes("VERSION") IsNot Nothing Then
                lXMLVersion = lXMLDocument.SelectSingleNode("MATERIALBALANCEREPORT").Attributes("VERSION").Value
            ElseIf NS_Utility.Utility.XMLDATE <> "" AndAlso NS_Utility.Utility.XMLDATE <= Now() Then
                lXMLVersion = "New"
            Else
                lXMLVersion = ""
            End If

            ' Each block is loaded into one period; blocks with the same RIS and dates share a
            ' period and add to its materials.
            For Each lXMLMaterialBalance As Xml.XmlNode In lXMLDocument.SelectNodes("MATERIALBALANCEREPORT/MATERIALBALANCE")

                ' -1 means the period is not resolved yet; the invalid-date branch or the lookup
                ' further down sets it.
                lReportDateIndex = -1
                ' A block without RIS throws here, and that ends the whole import through the
                ' outer catch.
                lRIS = lXMLMaterialBalance.Attributes("RIS").Value
                ' Counts only the materials added for this block, which the progress event
                ' reports.
                lMaterialCount = 0
                'Reset the invalid date flags
                lIsImportStartInvalid = False
                lIsImportEndInvalid = False
                lIsPseudoMaterialCreated = False

                Try
                    ' A missing attribute throws when .Value is read, and unparseable text throws
                    ' in Date.Parse, which uses the current culture; both set the flag and
                    ' substitute Now().
                    lActivityDate = lXMLMaterialBalance.Attributes("STARTDATE").Value
                    lStartDate = Date.Parse(lActivityDate)
                Catch ex As Exception
                    lIsImportStartInvalid = True
                    lStartDate = Now()
                End Try

                Try
                    lActivityDate = lXMLMaterialBalance.Attributes("ENDDATE").Value
                    lEndDate = Date.Parse(lActivityDate)
                Catch ex As Exception
                    lIsImportEndInvalid = True
                    lEndDate = Now()
                End Try

                ' With an invalid date, the period is keyed by Now(), which includes the current
                ' time, so an existing period is matched only if its dates equal that moment.
                If lIsImportStartInvalid Or lIsImportEndInvalid Then
                    lReportDateIndex = FindReportDate(MaterialBalanceReportDates, lRIS, lStartDate, lEndDate)
                    With MaterialBalanceReportDates(lReportDateIndex).MaterialBalanceMaterials
                        ' The date errors are logged on the period's first material, so an empty
                        ' period gets a default material to hold them. The pseudo flag stays
                        ' False, so the line items that follow add their own materials after this
                        ' one.
                        If .Count = 0 Then
                            .AddDefault()
                        End If
                        If lIsImportStartInvalid Then
                            .Item(0).LogError(14, 0) 'Invalid start dt.. pseudo import
                        End If
                        If lIsImportEndInvalid Then
                            .Item(0).LogError(17, 0)  'Invalid end dt.. pseudo import
                        End If
                    End With
                End If
                ' Valid dates: resolve the period here.
                If lReportDateIndex = -1 Then lReportDateIndex = FindReportDate(MaterialBalanceReportDates, lRIS, lStartDate, lEndDate)
                With MaterialBalanceReportDates(lReportDateIndex).MaterialBalanceMaterials
                    ' Children are dispatched by name; nodes other than LINEITEM, MATERIAL and
                    ' CONCISENOTE are ignored.
                    For Each lXMLNode As Xml.XmlNode In lXMLMaterialBalance.ChildNodes
                        lis_Numeric = False
                        Select Case lXMLNode.Name
                            Case "LINEITEM", "MATERIAL"
                                Dim lMBC As String = ""
                                ' The long category attribute wins over the short one; when
                                ' neither is present the category is "" and the node is loaded.
                                If lXMLNode.Attributes("MATERIALBALANCECATEGORY") IsNot Nothing Then
                                    lMBC = lXMLNode.Attributes("MATERIALBALANCECATEGORY").Value
                                ElseIf lXMLNode.Attributes("MBC") IsNot Nothing Then
                                    lMBC = lXMLNode.Attributes("MBC").Value
                                End If

                                ' Categories "40" and "82" are skipped completely: no material is
                                ' added and lMaterialCount is not increased.
                                If lMBC.Equals("40") OrElse lMBC.Equals("82") Then
                                    Continue For
                                End If

                                'Use the pseudo material record if one was created
                                If lIsPseudoMaterialCreated Then
                                    ' The placeholder was added to an empty collection and nothing
                                    ' has been added since, so it is the last item; clearing the
                                    ' flag means it is reused only once.
                                    lMaterial = .Item(.Count - 1)
                                    lMaterialCount = lMaterialCount + 1
                                    lIsPseudoMaterialCreated = False
                                Else
                                    ' A new material is appended for this node and counted.
                                    .AddDefault()
                                    lMaterial = .Item(.Count - 1)
                                    lMaterialCount = lMaterialCount + 1
                                End If
                                With lMaterial
                                    ' Attributes of the line item itself go to MaterialXML, which
                                    ' ignores names it does not handle, except
                                    ' SUMMARYMATERIALTYPE, which goes to the isotope handler.
                                    For Each lXMLAttributes As Xml.XmlAttribute In lXMLNode.Attributes

                                        Select Case lXMLAttributes.Name
                                            Case "SUMMARYMATERIALTYPE"

                                                ' Indexes the last element and that element's last
                                                ' isotope, so it relies on a new material already
                                                ' holding at least one of each. Because line item
                                                ' attributes are read before the ELEMENT children, a
                                                ' type read here is already set when ElementXML
                                                ' checks weights.
                                                IsotopeXML(lXMLAttributes, .MaterialBalanceElements(.MaterialBalanceElements.Count - 1).MaterialBalanceIsotopes(.MaterialBalanceElements(.MaterialBalanceElements.Count - 1).MaterialBalanceIsotopes.Count - 1), lMaterial)
                                            Case Else
                                                MaterialXML(lXMLAttributes, lMaterial)
                                        End Select
                                    Next
                                    ' Every ELEMENT child writes into this same last element; no
                                    ' element is added per node, so a second ELEMENT overwrites
                                    ' values from the first.
                                    With .MaterialBalanceElements(.MaterialBalanceElements.Count - 1)
                                        For Each lXMLElementNode As Xml.XmlNode In lXMLNode.ChildNodes
                                            If lXMLElementNode.Name = "ELEMENT" Then
                                                For Each lXMLAttributes As Xml.XmlAttribute In lXMLElementNode.Attributes
                                                    ElementXML(lXMLAttributes, lMaterial.MaterialBalanceElements(lMaterial.MaterialBalanceElements.Count - 1), lMaterial)
                                                Next
                                            ElseIf lXMLElementNode.Name = "CONCISENOTE" Then
                                                ' A note directly under the line item gets its own
                                                ' new entry in the material's note list.
                                                With lMaterial.MaterialBalanceConciseNotes
                                                    .AddDefault()
                                                    With .Item(.Count - 1)
                                                        For Each lXMLAttributes As Xml.XmlAttribute In lXMLElementNode.Attributes
                                                            ConciseNotesXML(lXMLAttributes, lMaterial.MaterialBalanceConciseNotes(lMaterial.MaterialBalanceConciseNotes.Count - 1))
                                                        Next
                                                    End With
                                                End With
                                            End If
                                            ' This isotope scan runs over the children of every
                                            ' child node, not only of ELEMENT nodes.
                                            Dim lIsotopeRead As Boolean = False
                                            For Each lXMLIsotopeNode As Xml.XmlNode In lXMLElementNode.ChildNodes

                                                If lXMLIsotopeNode.Name = "ISOTOPE" Then
                                                    For Each lXMLAttributes As Xml.XmlAttribute In lXMLIsotopeNode.Attributes
                                                        ' Every ISOTOPE writes into the element's last
                                                        ' isotope; a MATERIALTYPE attribute here replaces
                                                        ' the shared material type used by later checks.
                                                        IsotopeXML(lXMLAttributes, .MaterialBalanceIsotopes(.MaterialBalanceIsotopes.Count - 1), lMaterial)
                                                    Next
                                                    lIsotopeRead = True
                                                ElseIf lXMLIsotopeNode.Name = "CONCISENOTE" Then
                                                    With lMaterial.MaterialBalanceConciseNotes
                                                        .AddDefault()
                                                        With .Item(.Count - 1)
                                                            For Each lXMLAttributes As Xml.XmlAttribute In lXMLIsotopeNode.Attributes
                                                                ConciseNotesXML(lXMLAttributes, lMaterial.MaterialBalanceConciseNotes(lMaterial.MaterialBalanceConciseNotes.Count - 1))
                                                            Next
                                                        End With
                                                    End With
                                                End If
                                            Next
                                            If lIsotopeRead Then
                                                ' This runs once after the isotopes' attributes are read,
                                                ' so the conversion uses the last isotope's material
                                                ' type and weight. The period end date is passed as
                                                ' the activity date.
                                                ConvertUnits(lRIS, lEndDate,
                                                lMaterial, lMaterial.MaterialBalanceElements(lMaterial.MaterialBalanceElements.Count - 1),
                                                .MaterialBalanceIsotopes(.MaterialBalanceIsotopes.Count - 1))
                                            End If
                                        Next
                                    End With
                                End With
                            ' A standalone note is attached to the material in this period whose
                            ' sequence number matches the note's number.
                            Case "CONCISENOTE"
                                Dim lMBConciseNoteCol As Material.Collection
                                Dim lConciseNotesCol As ConciseNote.Collection

                                Try
                                    ' SEQUENCENUMBER wins over LINENUMBER. With neither, the error
                                    ' goes on the current lMaterial, which is the last material
                                    ' handled or, before any, an object not in any collection, and
                                    ' the note is dropped.
                                    If lXMLNode.Attributes("SEQUENCENUMBER") Is Nothing Then
                                        If lXMLNode.Attributes("LINENUMBER") Is Nothing Then
                                            lMaterial.LogError(1007, 0) 'Missing sequence number
                                            lis_Numeric = False
                                        Else
                                            lSequence = lXMLNode.Attributes("LINENUMBER").Value
                                            ' Leading zeros are stripped before CInt: "0042" gives
                                            ' 42, "000" gives "" and so 0, and " 7" gives 7. Text
                                            ' such as "A1" makes CInt throw, so the catch logs the
                                            ' error and the note is dropped.
                                            lSequenceNumber = CInt(IIf(String.IsNullOrEmpty(lSequence.TrimStart("0"c).Trim), "0", lSequence.TrimStart("0"c)))
                                            lis_Numeric = True
                                        End If
                                    Else
                                        lSequence = lXMLNode.Attributes("SEQUENCENUMBER").Value
                                        lSequenceNumber = CInt(IIf(String.IsNullOrEmpty(lSequence.TrimStart("0"c).Trim), "0", lSequence.TrimStart("0"c)))
                                        lis_Numeric = True
                                    End If
                                Catch ex As Exception
                                    lMaterial.LogError(1007, 0) 'Missing sequence number
                                    lis_Numeric = False
                                End Try
                                If lis_Numeric Then
                                    ' The search covers only the current period's materials.
                                    lMBConciseNoteCol = MaterialBalanceReportDates(lReportDateIndex).MaterialBalanceMaterials

                                    ' lMaterial is replaced by the lookup result, or by the first
                                    ' material of the period when no line matches.
                                    lMaterial = FindMaterialByLineNumber(lMBConciseNoteCol, lSequenceNumber)
                                    ' With no matching line, the note goes to the period's first
                                    ' material; if the period has none, a placeholder is created
                                    ' and flagged for the next line item to fill.
                                    If lMaterial Is Nothing Then
                                        Dim lMBMaterialsCol = MaterialBalanceReportDates(lReportDateIndex).MaterialBalanceMaterials
                                        If lMBMaterialsCol.Count = 0 Then
                                            lMBMaterialsCol.AddDefault()

                                            'Flag that a pseudo material record was created
                                            lIsPseudoMaterialCreated = True

                                        End If
                                        lMaterial = lMBMaterialsCol(0)
                                        lConciseNotesCol = lMaterial.MaterialBalanceConciseNotes
                                    Else
                                        lConciseNotesCol = lMaterial.MaterialBalanceConciseNotes
                                    End If

                                    With lConciseNotesCol
                                        ' A new note is appended and filled from this node's
                                        ' attributes; ConciseNotesXML ignores SEQUENCENUMBER and
                                        ' any other names it does not handle.
                                        .AddDefault()
                                        With .Item(.Count - 1)
                                            For Each lXMLAttributes As Xml.XmlAttribute In lXMLNode.Attributes
                                                ConciseNotesXML(lXMLAttributes, lConciseNotesCol(lConciseNotesCol.Count - 1))
                                            Next
                                        End With
                                    End With

                                End If
                        End Select

                    Next
                End With

                ' Reported after the block's children are processed; the material type shown is
                ' whatever was read last, possibly in an earlier block.
                RaiseEvent ImportReportDateMaterial("  Importing - " &
                                            "RIS: " & lRIS &
                                            " StartDate: " & lStartDate.ToShortDateString() &
                                            " EndDate: " & lEndDate.ToShortDateString() &
                                            " MaterialType: " & xmlMaterialType & " ... " & lMaterialCount.ToString.Trim() & " records imported.")
            Next

            Return True
        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                          Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name,
                          Reflection.MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            ' Unlike the helper methods, this wrapper passes ex.Message rather than
            ' Err.Description as the detail.
            Dim lException As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                                                               Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name,
                                                               Reflection.MethodInfo.GetCurrentMethod.Name,
                                                               "A fatal error has occured during the import XML process. Please contact the software developers.",
                                                               ex.Message)
            Throw lException
        End Try
    End Function

    ''' <summary>
    ''' Copies known note attributes into the note by name and ignores all others.
    ''' </summary>
    Private Sub ConciseNotesXML(ByVal p_Attr As Xml.XmlAttribute, ByRef p_ConciseNotes As ConciseNote.Obj)
        Try
            Select Case p_Attr.Name
                Case "LINENUMBER"
                    p_ConciseNotes.SetValue("LineNumber", p_Attr.Value)
                Case "ENTRYREFERENCE"
                    p_ConciseNotes.SetValue("EntryReference", p_Attr.Value)
                Case "TEXTOFCONCISENOTE"
                    p_ConciseNotes.SetValue("ConciseNoteText", p_Attr.Value)
                Case "PROCESSCODE"
                    ' Set the process code only for versioned XML files
                    If lXMLVersion <> "" Then
                        CType(p_ConciseNotes.Parent.ParentObject, Material.Obj).MaterialBalanceProcesses(CType(p_ConciseNotes.Parent.ParentObject, Material.Obj).MaterialBalanceProcesses.Count - 1).SetValue("ProcessCode", p_Attr.Value)
                    End If
            End Select
        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                          Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name,
                          Reflection.MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Dim lException As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                                                               Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name,
                                                               Reflection.MethodInfo.GetCurrentMethod.Name,
                                                               "A fatal error has occured during the Material Balance import XML process.",
                                                               Err.Description, "")
            Throw lException
        End Try
    End Sub

    ''' <summary>
    ''' Copies material-level attributes. DATACODE and TYPECODE both set TypeCode, so when both are
    ''' present the later one in the node wins.
    ''' </summary>
    Private Sub MaterialXML(ByVal p_Attr As Xml.XmlAttribute, ByRef p_Material As Material.Obj)
        Try
            Select Case p_Attr.Name
                Case "SEQUENCENUMBER"
                    ' A blank or whitespace-only value is skipped; "000" is stored as "0", "0015"
                    ' as 15, and a value CInt cannot convert logs the error and leaves the field
                    ' unchanged.
                    If (p_Attr.Value.TrimEnd) <> "" Then
                        Try
                            If String.IsNullOrEmpty(p_Attr.Value.TrimStart("0"c).Trim) Then
                                p_Material.SetValue("SequenceNumber", "0")
                            Else
                                p_Material.SetValue("SequenceNumber", CInt(p_Attr.Value.TrimStart("0"c)))
                            End If
                        Catch ex As Exception
                            p_Material.LogError(1002, 0) 'Processing error. Skipping '.....'
                        End Try
                    End If
                Case "DATACODE", "TYPECODE"
                    p_Material.SetValue("TypeCode", p_Attr.Value)
                Case "MBC", "MATERIALBALANCECATEGORY"
                    p_Material.SetValue("MaterialBalanceCategory", p_Attr.Value)
            End Select
        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                          Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name,
                          Reflection.MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Dim lException As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                                                               Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name,
                                                               Reflection.MethodInfo.GetCurrentMethod.Name,
                                                               "A fatal error has occured during the Material Balance import XML process.",
                                                               Err.Description, "")
            Throw lException
        End Try
    End Sub

    ''' <summary>
    ''' Handles attributes of an ELEMENT node. Only ELEMENTWEIGHT goes to the element; the other
    ''' three attributes are stored on the material.
    ''' </summary>
    Private Sub ElementXML(ByVal p_Attr As Xml.XmlAttribute, ByRef p_Element As Element.Obj, ByRef p_Material As Material.Obj)
        Try
            Select Case p_Attr.Name
                Case "ELEMENTWEIGHT"
                    'Log error if an element weight is given where the material type does not apply it
                    If lXMLVersion = "" Then
                        ' The check uses the type read most recently, which is this material's
                        ' type only if its line item carried SUMMARYMATERIALTYPE; the weight is
                        ' still stored after error 20 is logged.
                        If MaterialTyperow IsNot Nothing AndAlso MaterialTyperow.Length > 0 Then
                            If Not String.IsNullOrEmpty(p_Attr.Value.Trim) And String.Equals(MaterialTyperow(0)("ElementWeightApplicable").ToString, "X") Then
                                p_Material.LogError(20, 0)
                            End If
                        End If
                    End If
                    ' Stripping zeros before CDbl: "0.75" becomes ".75" and gives 0.75, "00" gives
                    ' 0, and a non-numeric value logs the error and keeps the previous weight.
                    If (p_Attr.Value.TrimEnd) <> "" Then
                        Try
                            If String.IsNullOrEmpty(p_Attr.Value.TrimStart("0"c).Trim) Then
                                p_Element.SetValue("ElementWeight", "0")
                            Else
                                p_Element.SetValue("ElementWeight", CDbl(p_Attr.Value.TrimStart("0"c)))
                            End If
                        Catch ex As Exception
                            p_Material.LogError(1004, 0) 'Processing error. Skipping '.....'
                        End Try
                    End If
                Case "TYPEINVENTORYCHANGE"
                    p_Material.SetValue("InventoryChangeType", p_Attr.Value)
                Case "OTHERRIS"
                    p_Material.SetValue("OtherRIS", p_Attr.Value)
                Case "ENTRYSTATUS"
                    p_Material.SetValue("ES", p_Attr.Value)
            End Select
        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                          Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name,
                          Reflection.MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Dim lException As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                                                               Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name,
                                                               Reflection.MethodInfo.GetCurrentMethod.Name,
                                                               "A fatal error has occured during the Material Balance import XML process.",
                                                               Err.Description, "")
            Throw lException
        End Try
    End Sub

    ''' <summary>
    ''' Handles isotope attributes and the line item's SUMMARYMATERIALTYPE, updating the shared
    ''' material type state that the weight checks read.
    ''' </summary>
    Private Sub IsotopeXML(ByVal p_Attr As Xml.XmlAttribute, ByRef p_Isotope As Isotope.Obj, ByRef p_Material As Material.Obj)
        Try
            Select Case p_Attr.Name
                Case "SUMMARYMATERIALTYPE", "MATERIALTYPE"
                    ' Save the material type from the XML

                    xmlMaterialType = p_Attr.Value
                    ' Apostrophes are doubled so that a type containing one stays a single literal
                    ' in the filter expression; an unknown type gives an empty array.
                    MaterialTyperow = MaterialTypeTable.Select("MaterialType = '" + xmlMaterialType.Replace("'", "''") + "'")
                    p_Isotope.SetValue("MaterialType", xmlMaterialType)
                    ' Both the raw type from the file and its converted generic form are stored on
                    ' the isotope.
                    p_Isotope.SetValue("GenericMaterialType", ConvertMaterialType(xmlMaterialType))
                    'Log error if an element weight is given where the material type does not apply it
                    If lXMLVersion <> "" Then
                        If MaterialTyperow.Length > 0 Then
                            If p_Isotope.MyParent.ParentElement.ElementWeight.Value <> 0 And String.Equals(MaterialTyperow(0)("ElementWeightApplicable").ToString, "X") Then
                                p_Material.LogError(20, 0)
                            End If
                        End If
                    End If
                Case "ISOTOPEWEIGHT"
                    ' A blank value or one made only of zeros is skipped entirely, so no weight is
                    ' set and no check runs. "0.0" still passes: a versioned file parses it as 0
                    ' and logs nothing, while an unversioned file logs error 20 when the flag is
                    ' "X".
                    If (p_Attr.Value.TrimStart("0"c).TrimEnd) <> "" Then
                        'Log error if an isotope weight is given where the material type does not apply it
                        If MaterialTyperow IsNot Nothing AndAlso MaterialTyperow.Length > 0 Then
                            If (lXMLVersion = "" And Not String.IsNullOrEmpty(p_Attr.Value.Trim) Or (lXMLVersion <> "" And IsNumeric(p_Attr.Value.Trim()) = True AndAlso CDec(p_Attr.Value.Trim()) <> 0)) And String.Equals(MaterialTyperow(0)("IsotopeWeightApplicable").ToString, "X") Then
                                p_Material.LogError(20, 0)
                            End If
                        End If
                        Try
                            If String.IsNullOrEmpty(p_Attr.Value.TrimStart("0"c).Trim) Then
                                p_Isotope.SetValue("IsotopeWeight", "0")
                            Else
                                ' "0012.5" becomes "12.5" and gives 12.5; a value CDbl cannot
                                ' parse logs the error and leaves the weight unchanged.
                                p_Isotope.SetValue("IsotopeWeight", CDbl(p_Attr.Value.TrimStart("0"c)))
                            End If
                        Catch ex As Exception
                            p_Material.LogError(1005, 0) 'Processing error. Skipping '.....'
                        End Try
                    End If
            End Select
        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                          Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name,
                          Reflection.MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Dim lException As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                                                               Reflection.MethodInfo.GetCurrentMethod.DeclaringType.Name,
                                                               Reflection.MethodInfo.GetCurrentMethod.Name,
                                                               "A fatal error has occured during the Material Balance import XML process.",
                                                               Err.Description, "")
            Throw lException
        End Try
    End Sub

    ''' <summary>
    ''' Scales the stored weights in place by factors looked up for this RIS, the isotope's material
    ''' type and the activity date. For example, an element weight of 1.5 with a factor of 2 is
    ''' stored as 3.0. Each call multiplies whatever value is currently stored.
    ''' </summary>
    Private Sub ConvertUnits(ByVal lRIS As String, ByVal lActivityDate As Date, ByRef p_Material As Material.Obj,
                             ByRef p_Element As Element.Obj, ByRef p_Isotope As Isotope.Obj)
        ' The material type must already be set on the isotope, since it selects both conversion
        ' factors.
        Dim lMaterialType As String = p_Isotope.GetValue("MaterialType").ToString
        Dim lElementWeight As Double = CType(p_Element.GetValue("ElementWeight"), Double)
        Dim lIsotopeWeight As Double = CType(p_Isotope.GetValue("IsotopeWeight"), Double)

        lElementWeight = lElementWeight * Lookup.ConvertMBRElementReportingUnits(lRIS, lMaterialType, lActivityDate)
        p_Element.SetValue("ElementWeight", lElementWeight)

        lIsotopeWeight = lIsotopeWeight * Lookup.ConvertMBRIsotopeReportingUnits(lRIS, lMaterialType, lActivityDate)
        p_Isotope.SetValue("IsotopeWeight", lIsotopeWeight)
    End Sub

#End Region

End Class
End Namespace
