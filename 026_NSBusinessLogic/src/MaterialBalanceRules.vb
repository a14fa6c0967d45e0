' Checks material balance reports held in a DataSet and records each rule failure as a numbered
' error row in the MaterialBalanceProcessDetail table. ValidateMaterialBalance walks each open
' period row, then its material rows, their element rows and each element's isotope rows. At each
' level the Set* helpers copy row values into fields, and the Val* checks then read those fields.
' Whether the call chain contains ValidateClick decides which process row stands for a material,
' and whether weights are summed into a work table that ValidateTotals checks afterwards. After
' the walk, UpdateTableIndex renumbers the error rows, and any exception is rethrown as a
' CyviLio.Obj carrying the RIS, the name of the current check and the material row.
Imports System.Reflection
Imports LSBase.LSBase
Imports LSInterface
Imports LSBusinessLogic.LSBusinessLogic
Imports CyviLio
Imports NS_DataLogic.InventoryReportsDataLogic
Imports NS_Interface.Reports
Imports NS_Utility.Utility

''' <summary>
''' The class keeps one validation pass's state in fields. The Set* methods copy values from the
''' current period, material, process, element and isotope rows, and the Val* checks read those
''' fields; only some checks also read their row parameters. A check called before its Set* method
''' therefore judges the previous row's values. A field changes only where a Set* method or a check
''' assigns it.
''' </summary>
Public Class MaterialBalanceRules
    Inherits MaterialBalanceSetupParameters

    ''' <summary>
    ''' Backing store of the mbData property. ValidateMaterialBalance points it at the caller's
    ''' DataSet, so every error logged through mbData lands in the caller's tables.
    ''' </summary>
    Private mvarmbdata As DataSet
    ''' <summary>
    ''' True when APPLICATIONNAME is exactly "SAMS", as set by getDBName. While it is True,
    ''' ValStartDate skips its stored-procedure check and ValidateAuthorizedMaterialTypes does not
    ''' log error 1022.
    ''' </summary>
    Private samsdb As Boolean
    ''' <summary>
    ''' Sequence state for the concise notes of one material: whether the next note is the first,
    ''' and the LineNumber of the note checked before it. Both are reset before each notes loop and
    ''' passed to ValConciseNoteText by value.
    ''' </summary>
    Private IsFirstConciseNote As Boolean
    Private PreviousConciseNoteLineNumber As Integer
    ''' <summary>
    ''' Name of the table into which every LogMaterialBalanceError and LogInventoryError call in
    ''' this class writes its error rows.
    ''' </summary>
    Private ProcessDetailTable As String = "MaterialBalanceProcessDetail"
    Private mvarValidatePressed As Boolean
    ''' <summary>
    ''' Output values of the Get_ProcessRun procedure, filled by GetPreviousRunNumberWorkDate at the
    ''' start of ValidateMaterialBalance.
    ''' </summary>
    Private PreviousRunNumber As Integer
    Private PreviousWorkDate As DateTime

    ''' <summary>
    ''' Class-level row variables that ValidateTotals uses as loop variables. The Val* methods take
    ''' parameters with the same names, and those parameters hide these fields inside those methods.
    ''' </summary>
    Private rdRow As DataRow
    Private matlRow As DataRow
    Private elemRow As DataRow
    Private isoRow As DataRow
    Private conRow As DataRow
    Private proRow As DataRow
    ''' <summary>
    ''' Name of the check that is running. ValidateMaterialBalance appends it, with RIS and
    ''' materialRow, to the text of any exception it rethrows.
    ''' </summary>
    Private validationProcess As String
    ''' <summary>
    ''' One-based position of the current material row within its period. ValidateMaterialBalance
    ''' counts it and resets it to 0 for each period, and it is used only in error text.
    ''' </summary>
    Private materialRow As Integer

    ''' <summary>
    ''' Assay limits of the current MaterialType as stored in the material type table.
    ''' ValMaterialType multiplies them by 100 before comparing them with percentages, so a stored
    ''' 0.05 bounds a 5 percent value.
    ''' </summary>
    Private tableLowerAssayLimit As Decimal
    Private tableUpperAssayLimit As Decimal

    ''' <summary>
    ''' Values of the current period row, set by SetReportDate. StartDate and EndDate hold the
    ''' instance's creation time until the first period is read.
    ''' </summary>
    Private MaterialBalancePeriodID As Integer = 0
    Private RIS As String
    Private RISCategory As String
    Private RISStatusInventory As String
    Private StartDate As Date = Now
    Private EndDate As Date = Now
    ''' <summary>
    ''' True when IAEASelected reports the RIS as selected on StartDate. It lifts the status and
    ''' category errors 3 and 50 in ValRIS, and it turns on the ES check in ValEntryStatus.
    ''' </summary>
    Private IsIAEAAttachedRIS_Selected As Boolean
    ''' <summary>
    ''' True when the RIS appears in the RIS table. When False, RISCategory and RISStatusInventory
    ''' are blanked, and ValRIS logs error 2 and stops.
    ''' </summary>
    Private IsValidRIS As Boolean
    ''' <summary>
    ''' SetReportDate sets this to True for every period. ValStartDate calls
    ''' Get_MaterialBalanceValidStartDate only while it is True, and otherwise treats the result as
    ''' 0.
    ''' </summary>
    Private IsValidStartDate As Boolean
    ''' <summary>
    ''' True when the period has exactly one material and that material has concise note rows. For
    ''' such a material only the RIS, date and concise-note checks and the totalling run; the type,
    ''' category and weight checks are skipped.
    ''' </summary>
    Private StandAloneConciseNote As Boolean = False
    Private MaterialID As Integer

    ''' <summary>
    ''' Category of the current material in two forms. MaterialBalanceCategory holds the integer
    ''' value, or 0 when the text does not parse. strMaterialBalanceCategory keeps the text as read,
    ''' so "08" is 8 in one and "08" in the other.
    ''' </summary>
    Private MaterialBalanceCategory As Integer = 0
    Private strMaterialBalanceCategory As String = "0"
    ''' <summary>
    ''' Receipt or removal code of the current category, taken from the MBR category table.
    ''' SetMatlValues refreshes it only when the category text is not "0", so a "0" category keeps
    ''' the code of the material read before it.
    ''' </summary>
    Private ReceiptRemovalCode As String = ""
    Private InventoryChangeType As String = ""
    Private TypeCode As String = ""
    Private tmpMBC As String
    ''' <summary>
    ''' SequenceNumber of the current material row. The RIS, date, type, category and weight checks
    ''' pass it as the last argument of the errors they log.
    ''' </summary>
    Private SequenceNumber As Integer

    ''' <summary>
    ''' Values of the current element and isotope rows, set by SetElemValues and SetIsoValues.
    ''' ValMaterialType also reassigns MaterialType from the isotope row, and ValidateTotals
    ''' reassigns it from the work table.
    ''' </summary>
    Private ElementID As Integer
    Private ElementWeight As Decimal
    Private IsotopeID As Integer
    Private MaterialType As String
    Private GenericMaterialType As String
    Private IsotopeWeight As Decimal

    ''' <summary>
    ''' Values of the process row chosen for the current material. SetMatlValues clears them, so a
    ''' material without a process row keeps ProcessID 0, and ValidateMaterialBalance then skips its
    ''' element checks.
    ''' </summary>
    Private ProcessID As Integer
    Private myRunNumber As Integer
    Private myWorkDate As Date

    Private RunType As String = "M"

    ''' <summary>
    ''' True when a process of the current material already has error 99 in
    ''' MaterialBalanceProcessDetail. Such a material gets no further checks and is not stamped with
    ''' the run number.
    ''' </summary>
    Private DuplicateRecord As Boolean
    ''' <summary>
    ''' Loads the period row into the period fields and logs the future-date errors.
    ''' StandAloneConciseNote becomes True only when the period's select returns exactly one
    ''' material row and that row has concise notes; any other count, or a Nothing row, gives False.
    ''' Example: a period with materials 5 and 9 gives False even if both have notes.
    ''' </summary>
    Private Sub SetReportDate(row As DataRow)
        If row IsNot Nothing Then
            If mbData.Tables("MATERIALBALANCEMATERIAL").Select("MaterialBalancePeriodID = " & GetIntValue(row, "MaterialBalancePeriodID").ToString, "MaterialID").Length = 1 Then
                For Each MBRow As DataRow In mbData.Tables("MATERIALBALANCEMATERIAL").Select("MaterialBalancePeriodID = " & GetIntValue(row, "MaterialBalancePeriodID").ToString, "MaterialID")
                    If mbData.Tables("MATERIALBALANCECONCISENOTES").Select("MATERIALID = " & GetIntValue(MBRow, "MaterialID").ToString, "MaterialID").Length > 0 Then
                        StandAloneConciseNote = True
                    Else
                        StandAloneConciseNote = False
                    End If
                Next
            Else
                StandAloneConciseNote = False
            End If
        Else
            StandAloneConciseNote = False
        End If
        MaterialBalancePeriodID = GetIntValue(row, "MaterialBalancePeriodID")
        RIS = GetStringValue(row, "RIS")
        IsValidRIS = ValueExistsInTable("RIS", "RIS", RIS)

        StartDate = GetDateValue(row, "StartDate")
        EndDate = GetDateValue(row, "EndDate")
        ' A start date later than the current time logs error 1026 for every process row of the
        ' period. A future end date logs 1027 the same way.
        If StartDate > Now Then
            For Each PRow As DataRow In mbData.Tables("MaterialBalanceProcess").Select("MaterialBalancePeriodID = " & MaterialBalancePeriodID, "MaterialID")
                LogInventoryError(mbData, ProcessDetailTable, CInt(PRow("ProcessID")), 1026, SequenceNumber)
            Next
        End If
        If EndDate > Now Then
            For Each MBRow As DataRow In mbData.Tables("MaterialBalanceProcess").Select("MaterialBalancePeriodID = " & MaterialBalancePeriodID, "MaterialID")
                LogInventoryError(mbData, ProcessDetailTable, CInt(MBRow("ProcessID")), 1027, SequenceNumber)
            Next
        End If
        ' RIS properties are looked up only for a RIS found in the RIS table. Otherwise they are
        ' blanked, so no value from the previous period remains.
        If IsValidRIS Then
            RISCategory = GetRISValue(RIS, "Category")
            RISStatusInventory = GetRISValue(RIS, "StatusInventory")
            IsIAEAAttachedRIS_Selected = IAEASelected(RIS, StartDate)
        Else
            RISCategory = ""
            RISStatusInventory = ""
            IsIAEAAttachedRIS_Selected = False
        End If
        IsValidStartDate = True

    End Sub
    ''' <summary>
    ''' Loads one material row. ProcessID and myRunNumber are reset to 0, and myWorkDate to a fixed
    ''' placeholder date, before the row is read. Values from the previous material therefore cannot
    ''' survive when this material has no process row.
    ''' </summary>
    Private Sub SetMatlValues(row As DataRow)
        ProcessID = Nothing
        myRunNumber = Nothing
        myWorkDate = CDate("1/1/1800")

        MaterialID = GetIntValue(row, "MaterialID")
        tmpMBC = GetStringValue(row, "MaterialBalanceCategory")
        strMaterialBalanceCategory = tmpMBC
        ' Example: category text "08" gives 8. Text "X1", or an empty text, fails to parse and
        ' gives 0, while strMaterialBalanceCategory keeps "X1".
        If Not Integer.TryParse(tmpMBC, MaterialBalanceCategory) Then
            MaterialBalanceCategory = Nothing
        End If
        If strMaterialBalanceCategory <> "0" Then
            ReceiptRemovalCode = GetMBRCategoryStringValue("ReceiptRemovalCode", strMaterialBalanceCategory)
        End If

        InventoryChangeType = GetStringValue(row, "InventoryChangeType")
        TypeCode = GetStringValue(row, "TypeCode")
        SequenceNumber = GetIntValue(row, "SequenceNumber")
    End Sub
    ''' <summary>
    ''' Copies the chosen process row. The caller picks which row by sort order and stops after the
    ''' first.
    ''' </summary>
    Private Sub SetProcessValues(row As DataRow)
        ProcessID = GetIntValue(row, "ProcessID")
        myRunNumber = GetIntValue(row, "RunNumber")
        myWorkDate = GetDateValue(row, "WorkDate")
    End Sub
    Private Sub SetElemValues(row As DataRow)
        ElementID = GetIntValue(row, "ElementID")
        ElementWeight = GetNumericValue(row, "ElementWeight")
    End Sub
    Private Sub SetIsoValues(row As DataRow)
        IsotopeID = GetIntValue(row, "IsotopeID")
        MaterialType = GetStringValue(row, "MaterialType")
        GenericMaterialType = GetStringValue(row, "GenericMaterialType")
        IsotopeWeight = GetNumericValue(row, "IsotopeWeight")
    End Sub
    ''' <summary>
    ''' Sets DuplicateRecord from whether the detail table already holds an error with ErrorID 99
    ''' for this row's ProcessID. The callers stop scanning process rows once it is True.
    ''' </summary>
    Private Sub SetDuplicateRecord(row As DataRow)
        If mbData.Tables("MaterialBalanceProcessDetail").Select("ProcessID = " & GetStringValue(row, "ProcessID") & " And ErrorID = 99").Length > 0 Then
            DuplicateRecord = True
        Else
            DuplicateRecord = False
        End If
    End Sub
    ''' <summary>
    ''' The comparison with "SAMS" is exact, so any difference in case or spacing leaves samsdb
    ''' False.
    ''' </summary>
    Private Sub getDBName()
        If APPLICATIONNAME = "SAMS" Then
            samsdb = True
        Else
            samsdb = False
        End If
    End Sub
    ''' <summary>
    ''' Runs Get_ProcessRun with RunType "M" and reads the RunNumber and WorkDate output parameters
    ''' back into PreviousRunNumber and PreviousWorkDate. The field values passed in only seed the
    ''' parameters.
    ''' </summary>
    Private Sub GetPreviousRunNumberWorkDate()
        Dim req As New ReportRequest("Get_ProcessRun")
        With req
            .ProcedureName = "Get_ProcessRun"
            .Parameters.Add("RunNumber", PreviousRunNumber, ParameterDirection.Output)
            .Parameters.Add("WorkDate", PreviousWorkDate, ParameterDirection.Output)
            .Parameters.Add("RunType", "M")
        End With
        GetReport(req)
        PreviousRunNumber = Convert.ToInt32(req.Parameters("RunNumber").Value)
        PreviousWorkDate = Convert.ToDateTime(req.Parameters("WorkDate").Value)
    End Sub
    ''' <summary>
    ''' Writes the new run number and work date onto the current material's process row with the
    ''' highest ProcessID. Exit Sub after the first row leaves the other process rows unchanged. The
    ''' filter uses the MaterialID field, so SetMatlValues must have run first.
    ''' </summary>
    Private Sub SetMaterialBalanceProcessRunNumberWorkDate(RunNumber As Integer, WorkDate As Date)
        For Each row As DataRow In mbData.Tables("MATERIALBALANCEPROCESS").Select("MATERIALID = " & MaterialID, "ProcessID Desc")
            row("RunNumber") = RunNumber
            row("WorkDate") = WorkDate
            Exit Sub
        Next
    End Sub
    Private Property mbData() As DataSet
        Get
            Return mvarmbdata
        End Get
        Set(ByVal Value As DataSet)
            mvarmbdata = Value
        End Set
    End Property
    ''' <summary>
    ''' True only while a frame whose text contains ValidateClick is on the current call stack, read
    ''' through My.Application.Info.StackTrace on every access. The same ValidateMaterialBalance
    ''' call thus runs in one of two modes, depending on its caller. The mode decides whether the
    ''' lowest or the highest ProcessID represents a material, and whether weights are totalled or
    ''' filter lists are built.
    ''' </summary>
    Private ReadOnly Property ValidatePressed() As Boolean
        Get
            If My.Application.Info.StackTrace.Contains("ValidateClick") Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    ''' <summary>
    ''' Classifies an inventory change code as receipt ("R"), removal ("S") or neither (""). A code
    ''' missing from the static data under INVENTORY CHANGE TYP gives "" before the lists are tried.
    ''' The lists are searched by substring and the receipt list first, so "RN" gives "R", "SD"
    ''' gives "S", and "N", found inside "RN", gives "R".
    ''' </summary>
    Private Function ISInventoryReceiptRemoval(ByVal MaterialBalanceCategory As String) As String
        Dim rowArray As DataRow()
        rowArray = StaticDataTable.Select("FIELDNAME ='INVENTORY CHANGE TYP' and IDCODE ='" & MaterialBalanceCategory & "'")
        If rowArray Is Nothing OrElse rowArray.Length = 0 Then
            Return ""
        End If
        If "PB,RN,NP,RD,RF,GA".IndexOf(MaterialBalanceCategory) <> -1 Then
            Return "R"
        ElseIf "SD,SF,SN,TN,LN,LD,LA,MF,PE".IndexOf(MaterialBalanceCategory) <> -1 Then
            Return "S"
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Does the same classification for an integer category. A category absent from the INVENTORY
    ''' CHANGE TYP static data gives "". Otherwise the number's text is searched in the receipt
    ''' list, then in the removal list.
    ''' </summary>
    Private Function IsReceiptRemoval(MaterialBalanceCategory As Integer) As String
        If ValueDoesNotExistsInStaticData("INVENTORY CHANGE TYP", MaterialBalanceCategory.ToString) Then
            Return ""
        ElseIf "PB,RN,NP,RD,RF,GA".IndexOf(MaterialBalanceCategory.ToString) <> -1 Then
            Return "R"
        ElseIf "SD,SF,SN,TN,LN,LD,LA,MF,PE".IndexOf(MaterialBalanceCategory.ToString) <> -1 Then
            Return "S"
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Maps a two-letter change type to a material type code by its second letter: D gives "10", E
    ''' gives "20" and N gives "81"; any other text gives "". ValInventoryChangeType compares the
    ''' result with MaterialType for type code 3.
    ''' </summary>
    Private Function InventoryChangeTypeToMaterialType(ICT As String) As String
        Select Case ICT
            Case "DE"
                Return "20"
            Case "DN"
                Return "81"
            Case "EE"
                Return "20"
            Case "EN"
                Return "81"
            Case "ND"
                Return "10"
            Case "NE"
                Return "20"
            Case "ED"
                Return "10"
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' Counterpart of the mapping above, keyed on the first letter: D gives "10", E gives "20" and
    ''' N gives "81". For example "DE" maps to "10" here and to "20" above. ValInventoryChangeType
    ''' uses it for type code 4.
    ''' </summary>
    Private Function InventoryChangeTypeFromMaterialType(ICT As String) As String
        Select Case ICT
            Case "DE"
                Return "10"
            Case "DN"
                Return "10"
            Case "EE"
                Return "20"
            Case "EN"
                Return "20"
            Case "ND"
                Return "81"
            Case "NE"
                Return "81"
            Case "ED"
                Return "20"
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' Validates every open period in Table against the rows of Data and logs errors into Data's
    ''' MaterialBalanceProcessDetail table. For each non-duplicate material that has a process row,
    ''' the process row with the highest ProcessID receives RunNumber and WorkDate. Every isotope
    ''' row of every element of that material then runs the checks below. mbData refers to the same
    ''' DataSet object as Data, so the caller's tables are the ones changed.
    ''' </summary>
    Public Sub ValidateMaterialBalance(ByRef Data As DataSet, ByVal Table As DataTable, ByVal RunNumber As Integer, ByVal WorkDate As Date)
        Try
            materialRow = 0
            Dim WorkTable As New DataTable
            Dim RISFilter As New Text.StringBuilder(1330)
            Dim GenericMaterialTypeFilter As New Text.StringBuilder(1330)
            GetPreviousRunNumberWorkDate()
            ' Column order matters here. TotMB adds rows by position, filling these columns
            ' through ChgIso and leaving ProcessID empty unless it sets it.
            With WorkTable.Columns
                .Add("MaterialBalancePeriodID", Type.GetType("System.Int32"))
                .Add("RIS", Type.GetType("System.String"))
                .Add("MaterialID", Type.GetType("System.Int32"))
                .Add("MaterialType", Type.GetType("System.String"))
                .Add("BegElem", Type.GetType("System.Decimal"))
                .Add("BegIso", Type.GetType("System.Decimal"))
                .Add("OblElem", Type.GetType("System.Decimal"))
                .Add("OblIso", Type.GetType("System.Decimal"))
                .Add("ChgElem", Type.GetType("System.Decimal"))
                .Add("ChgIso", Type.GetType("System.Decimal"))
                .Add("ProcessID", Type.GetType("System.Int32"))
            End With
            mvarmbdata = New DataSet
            mbData = Data
            Dim firstTime As Boolean = True
            For Each periodRow As DataRow In Table.Rows
                ' A period counts as open when GetDateValue returns the default Date for
                ' DateClosed. Closed periods and deleted rows are skipped without any check.
                If GetDateValue(periodRow, "DateClosed") = Nothing Then
                    validationProcess = "ValidateMaterialBalance"
                    firstTime = True
                    materialRow = 0
                    If RowDeleted(periodRow) Then
                        Continue For
                    End If
                    ' SetReportDate must run before the material loop, because every check below
                    ' reads the StandAloneConciseNote, RIS and date fields it sets.
                    SetReportDate(periodRow)
                    For Each MBRow As DataRow In mbData.Tables("MATERIALBALANCEMATERIAL").Select("MaterialBalancePeriodID = " & GetIntValue(periodRow, "MaterialBalancePeriodID").ToString, "MaterialID")
                        materialRow += 1
                        SetMatlValues(MBRow)
                        ' ValidateMBTotals runs for every material before the duplicate test, so
                        ' its errors are logged even for materials that are skipped later.
                        ValidateMBTotals()
                        DuplicateRecord = False
                        ' In ValidateClick mode the process row with the lowest ProcessID supplies
                        ' the process fields; otherwise the highest does. The duplicate scan then
                        ' walks the same order and stops at the first row whose process already
                        ' carries error 99.
                        If ValidatePressed Then
                            For Each PRow As DataRow In mbData.Tables("MATERIALBALANCEPROCESS").Select("MATERIALID = " & MaterialID, "ProcessID Asc")
                                SetProcessValues(PRow)
                                Exit For
                            Next
                            For Each PRow As DataRow In mbData.Tables("MATERIALBALANCEPROCESS").Select("MATERIALID = " & MaterialID, "ProcessID Asc")
                                If Not DuplicateRecord Then
                                    SetDuplicateRecord(PRow)
                                Else
                                    Exit For
                                End If
                            Next
                        Else
                            For Each PRow As DataRow In mbData.Tables("MATERIALBALANCEPROCESS").Select("MATERIALID = " & MaterialID, "ProcessID Desc")
                                SetProcessValues(PRow)
                                Exit For
                            Next
                            For Each PRow As DataRow In mbData.Tables("MATERIALBALANCEPROCESS").Select("MATERIALID = " & MaterialID, "ProcessID Desc")
                                If Not DuplicateRecord Then
                                    SetDuplicateRecord(PRow)
                                Else
                                    Exit For
                                End If
                            Next
                        End If
                        ' A material is checked further only when none of its processes carries
                        ' error 99 and SetProcessValues found a row. ProcessID is 0 when the
                        ' material has no process row.
                        If Not DuplicateRecord Then
                            If ProcessID <> Nothing Then
                                SetMaterialBalanceProcessRunNumberWorkDate(RunNumber, WorkDate)
                                ' Elements are selected by MaterialID, but isotopes are selected
                                ' by ElementID alone, with no MaterialID in the filter.
                                For Each Elemrow As DataRow In mbData.Tables("MATERIALBALANCEELEMENT").Select("MATERIALID = " & GetIntValue(MBRow, "MaterialID").ToString, "MaterialID, ElementID")
                                    SetElemValues(Elemrow)
                                    For Each IsoRow As DataRow In mbData.Tables("MATERIALBALANCEISOTOPE").Select("ELEMENTID = " & GetIntValue(Elemrow, "ElementID").ToString, "ElementID, IsotopeID")
                                        SetIsoValues(IsoRow)
                                        ' ValRIS runs only for the first isotope reached in the
                                        ' period, because the RIS belongs to the period. firstTime
                                        ' is reset for each period.
                                        If firstTime Then
                                            ValRIS(periodRow, MBRow, Elemrow, IsoRow)
                                            firstTime = False
                                        End If
                                        ValStartDate(periodRow, MBRow, Elemrow, IsoRow)
                                        ValEndDate(periodRow, MBRow, Elemrow, IsoRow)

                                        ' A stand-alone concise-note material skips the type,
                                        ' material type, category, other-RIS, change-type,
                                        ' entry-status and authorized-type checks here, and
                                        ' ValElementWeight below.
                                        If StandAloneConciseNote = False Then
                                            ValTypeCode(periodRow, MBRow, Elemrow, IsoRow)
                                            ValMaterialType(periodRow, MBRow, Elemrow, IsoRow)
                                            ValMaterialBalanceCategory(periodRow, MBRow, Elemrow, IsoRow)
                                            ValOtherRIS(periodRow, MBRow, Elemrow, IsoRow)
                                            ValInventoryChangeType(periodRow, MBRow, Elemrow, IsoRow)
                                            ValEntryStatus(periodRow, MBRow, Elemrow, IsoRow)
                                            ValidateAuthorizedMaterialTypes()
                                        End If
                                        validationProcess = "ValidateMaterialBalance"
                                        IsFirstConciseNote = True
                                        PreviousConciseNoteLineNumber = Nothing
                                        ' The notes loop sits inside the isotope loop, so the
                                        ' material's notes are checked once per isotope row. The
                                        ' notes are sorted by MaterialID only, so their line order
                                        ' comes from the order of the rows in the table.
                                        For Each ConNRow As DataRow In mbData.Tables("MATERIALBALANCECONCISENOTES").Select("MATERIALID = " & MaterialID.ToString, "MaterialID")
                                            ValConciseNoteText(ConNRow, IsFirstConciseNote, PreviousConciseNoteLineNumber)
                                            IsFirstConciseNote = False
                                            PreviousConciseNoteLineNumber = GetIntValue(ConNRow, "LineNumber")
                                        Next
                                        If StandAloneConciseNote = False Then
                                            ValElementWeight(periodRow, MBRow, Elemrow, IsoRow)
                                        End If
                                        ' In ValidateClick mode the raw weights are added into
                                        ' WorkTable. Otherwise the period ID and generic material
                                        ' type are collected into comma-separated filter text
                                        ' instead.
                                        If ValidatePressed Then
                                            TotMB(WorkTable, GetNumericValue(Elemrow, "ElementWeight"), GetNumericValue(IsoRow, "IsotopeWeight"), GetStringValue(MBRow, "MaterialBalanceCategory"))
                                        Else
                                            ' The first entry is prefixed with two quote
                                            ' characters. A later value is appended only when its
                                            ' text is not already contained anywhere in the list.
                                            If RISFilter.Length = 0 Then
                                                RISFilter.Append("''" & MaterialBalancePeriodID.ToString)
                                            Else
                                                If Not RISFilter.ToString.Contains(MaterialBalancePeriodID.ToString) Then
                                                    RISFilter.Append(", " & MaterialBalancePeriodID.ToString)
                                                End If
                                            End If
                                            If GenericMaterialTypeFilter.Length = 0 Then
                                                GenericMaterialTypeFilter.Append("''" & GenericMaterialType)
                                            Else
                                                If Not GenericMaterialTypeFilter.ToString.Contains(GenericMaterialType) Then
                                                    GenericMaterialTypeFilter.Append("," & GenericMaterialType)
                                                End If
                                            End If
                                        End If
                                    Next
                                Next
                            End If
                        End If
                    Next
                End If
            Next
            ' Totals are checked only in ValidateClick mode, and only when TotMB added at least
            ' one row. ValidateTotals leaves validationProcess set to its own name, so it is reset
            ' here for the text of any later error.
            If WorkTable.Rows.Count > 0 And ValidatePressed Then
                ValidateTotals(WorkTable, RunNumber, WorkDate)
                validationProcess = "ValidateMaterialBalance"
            End If
            ' Renumbers the error rows after all logging is done, including the rows added by
            ' ValidateTotals.
            UpdateTableIndex(Data.Tables("MaterialBalanceProcessDetail"))
        Catch ex As CyviLio.Obj
            ' A CyviLio.Obj from a nested check already carries its own routing. This adds the
            ' current method and appends the RIS, the check name and the material row before
            ' rethrowing.
            ex.AddRouting(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            ex.ErrorText += vbCr & "RIS = " & RIS & " ValidationProcess = " & validationProcess & " Row = " & materialRow.ToString
            Throw ex
        Catch ex As System.Exception
            ' Any other exception is wrapped into a new CyviLio.Obj that carries the same context
            ' and the original message.
            Dim lsx As New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "MaterialBalance Edit ERROR: " & vbCr & "RIS = " & RIS & " ValidationProcess = " & validationProcess & " Row = " & materialRow.ToString, ex.Message)
            Throw lsx
        End Try

    End Sub
    ''' <summary>
    ''' Writes each row's position into its TableIndex column, counting deleted rows as positions
    ''' too. For rows A, deleted B and C, the indexes are 0 and 2.
    ''' </summary>
    Private Sub UpdateTableIndex(ByRef table As DataTable)
        Try
            With table
                Dim TableIndex As Integer = 0
                For Each row As DataRow In .Rows
                    ' A deleted row (an error of a deleted line) cannot be written: it keeps its
                    ' index, which is still its place in the row order.
                    If row.RowState <> DataRowState.Deleted Then row.Item("TableIndex") = TableIndex
                    TableIndex += 1
                Next
            End With
        Catch ex As CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As System.Exception
            Dim lsx As New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "MaterialBalance UpdateTableIndex Error: ", ex.Message)
            Throw lsx
        End Try
    End Sub
    ''' <summary>
    ''' Re-logs the MBTotalErrors rows recorded for the current material, with their own ProcessID
    ''' and ErrorID but the current SequenceNumber. A row is logged when the material has category
    ''' 80 or 81, and in a separate test when its category text compares above "84" as a string.
    ''' With string comparison "9" is above "84" while "100" is not. Nothing happens when the
    ''' dataset has no MBTotalErrors table.
    ''' </summary>
    Private Sub ValidateMBTotals()

        If mbData.Tables("MBTotalErrors") IsNot Nothing Then
            For Each TotalMBErrorRow As DataRow In mbData.Tables("MBTotalErrors").Select("MaterialID = " & MaterialID.ToString)
                If mbData.Tables("MaterialBalanceMaterial").Select("MaterialID = " & MaterialID.ToString & " And MaterialBalanceCategory in ('80','81')").Length > 0 Then
                    LogInventoryError(mbData, ProcessDetailTable, CInt(TotalMBErrorRow("ProcessID")), CInt(TotalMBErrorRow("ErrorID")), SequenceNumber)
                End If
                If mbData.Tables("MaterialBalanceMaterial").Select("MaterialID = " & MaterialID.ToString & " And MaterialBalanceCategory > '84'").Length > 0 Then
                    LogInventoryError(mbData, ProcessDetailTable, CInt(TotalMBErrorRow("ProcessID")), CInt(TotalMBErrorRow("ErrorID")), SequenceNumber)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Adds one isotope row's weights into the WorkTable group of the current period, RIS and
    ''' MaterialType. The category picks one bucket: "08" and "09" go to the beginning totals, "82"
    ''' to "99" go to the Obl totals, text below "50" is added to the change totals, and text below
    ''' "80" is subtracted from them. "80" and "81" add nothing and only tag the group. Example:
    ''' ElWt 5 with "12" adds 5 to ChgElem, and with "62" subtracts 5.
    ''' </summary>
    Private Sub TotMB(ByRef WorkTable As DataTable, ElWt As Decimal, IsWt As Decimal, MBCat As String)
        Dim ElemBegangoff As Decimal
        Dim IsoBegangoff As Decimal
        Dim ElemOblOff As Decimal
        Dim IsoOblOff As Decimal
        Dim ElemChgOff As Decimal
        Dim IsoChgOff As Decimal

        Try
            validationProcess = "TotMB"
            ' An empty category becomes "0", which compares below "50" and so is counted as an
            ' added change.
            If MBCat.Length = 0 Then
                MBCat = "0"
            End If
            Dim newrow As Boolean = True
            Dim dtRow As DataRow
            Select Case MBCat
                Case "08", "09"
                    ElemBegangoff = ElWt
                    IsoBegangoff = IsWt
                Case "82", "83", "84", "85", "86", "87", "88", "89", "90", "91", "92", "93", "94", "95", "96", "97", "98", "99"
                    ElemOblOff = ElWt
                    IsoOblOff = IsWt
                ' These are string comparisons: "5" and "10" are both below "50". "08" and "09"
                ' never reach this case, because the first case takes them.
                Case Is < "50"
                    ElemChgOff = ElWt
                    IsoChgOff = IsWt
                Case Is < "80"
                    ElemChgOff = -ElWt
                    IsoChgOff = -IsWt
            End Select
            ' An existing group gets every bucket added, with the unused buckets at 0. An 80 or 81
            ' row also replaces the group's MaterialID and ProcessID, so ValidateTotals later
            ' finds the group under that material.
            For Each dtRow In WorkTable.Select("MaterialBalancePeriodID = " & MaterialBalancePeriodID.ToString & " and RIS = '" & RIS & "' and MaterialType = '" & MaterialType & "'")
                newrow = False
                With dtRow
                    .Item("BegElem") = GetNumericValue(dtRow, "BegElem") + ElemBegangoff
                    .Item("BegIso") = GetNumericValue(dtRow, "BegIso") + IsoBegangoff
                    .Item("OblElem") = GetNumericValue(dtRow, "OblElem") + ElemOblOff
                    .Item("OblIso") = GetNumericValue(dtRow, "OblIso") + IsoOblOff
                    .Item("ChgElem") = GetNumericValue(dtRow, "ChgElem") + ElemChgOff
                    .Item("ChgIso") = GetNumericValue(dtRow, "ChgIso") + IsoChgOff
                    If MBCat = "80" Or MBCat = "81" Then
                        .Item("MaterialID") = MaterialID
                        .Item("ProcessID") = ProcessID
                    End If
                End With
            Next
            ' A newly added group row leaves ProcessID empty unless an 80 or 81 row starts it.
            ' The first pass of ValidateTotals skips rows whose ProcessID is empty.
            If newrow Then
                ' A new group's MaterialID is the current material, even when the category is not
                ' 80 or 81.
                dtRow = WorkTable.Rows.Add(MaterialBalancePeriodID, RIS, MaterialID, MaterialType, ElemBegangoff, IsoBegangoff, ElemOblOff, IsoOblOff, ElemChgOff, IsoChgOff)
                If MBCat = "80" Or MBCat = "81" Then
                    dtRow.Item("ProcessID") = ProcessID
                End If
            End If
        Catch ex As CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As System.Exception
            Dim lsx As New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "MaterialBalance TotMB Error: ", ex.Message)
            Throw lsx
        End Try

    End Sub
    ''' <summary>
    ''' Checks the grouped totals built by TotMB in two passes. In the first pass, a group whose
    ''' beginning plus change falls below its Obl total, for elements or isotopes, logs error 71 on
    ''' the group's ProcessID, unless that process already has error 99. Example: BegElem 100,
    ''' ChgElem -20 and OblElem 90 give 80 &lt; 90, so 71 is logged.
    ''' </summary>
    Private Sub ValidateTotals(ByRef WorkTable As DataTable, ByVal RunNumber As Integer, ByVal WorkDate As Date)
        Dim Blank As String = " "
        Dim data As New DataSet
        Dim BegangElemTotal As Decimal = Nothing
        Dim BegangIsoTotal As Decimal = Nothing
        Dim filter As String = ""
        Dim ProcessIDTotal As Integer = 0
        Try
            validationProcess = "ValidateTotals"
            For Each row As DataRow In WorkTable.Select("BegElem +  ChgElem < OblElem or BegIso + ChgIso < OblIso")
                Dim tmpProcID As String = GetStringValue(row, "ProcessID")
                If tmpProcID.Length > 0 Then
                    If mbData.Tables("MaterialBalanceProcessDetail").Select("ProcessID = " & GetStringValue(row, "ProcessID") & " and ErrorID = 99").Length = 0 Then
                        LogMaterialBalanceError(mbData, ProcessDetailTable, GetIntValue(row, "ProcessID"), 71, Nothing)
                    End If
                End If
            Next
            ' In the second pass, for each report-date row and each of its 80 or 81 materials, the
            ' period and material fields are overwritten from those rows. Materials whose process
            ' carries error 99 are skipped.
            For Each rdRow In mbData.Tables("MaterialBalanceReportDate").Rows
                Dim sb As New Text.StringBuilder(1330)
                sb.Append("")
                MaterialBalancePeriodID = GetIntValue(rdRow, "MaterialBalancePeriodID")
                RIS = GetStringValue(rdRow, "RIS")
                For Each matlRow In mbData.Tables("MaterialBalanceMaterial").Select("MaterialBalancePeriodID = " & MaterialBalancePeriodID.ToString & " And MaterialBalanceCategory in ('81', '80')")
                    SetMatlValues(matlRow)
                    DuplicateRecord = False
                    If ValidatePressed Then
                        For Each proRow In mbData.Tables("MaterialBalanceProcess").Select("MaterialID = " & MaterialID.ToString, "Workdate Desc, RunNumber Asc")
                            SetProcessValues(proRow)
                            Exit For
                        Next
                    Else
                        For Each proRow In mbData.Tables("MaterialBalanceProcess").Select("MaterialID = " & MaterialID.ToString, "Workdate Desc, RunNumber Desc")
                            SetProcessValues(proRow)
                            Exit For
                        Next
                    End If
                    For Each proRow In mbData.Tables("MaterialBalanceProcess").Select("MaterialID = " & MaterialID.ToString, "Workdate Desc, RunNumber Desc")
                        SetProcessValues(proRow)
                        Exit For
                    Next
                    For Each proRow In mbData.Tables("MaterialBalanceProcess").Select("MaterialID = " & MaterialID.ToString, "Workdate Desc, RunNumber Desc")
                        If DuplicateRecord = False Then
                            SetDuplicateRecord(proRow)
                        Else
                            Exit For
                        End If
                    Next
                    If DuplicateRecord Then
                        Continue For
                    End If
                    ' In each group tagged with this material, beginning plus change must equal
                    ' every element weight of the material. A mismatch logs 75 and skips that
                    ' element's isotopes; otherwise each isotope weight must equal the isotope
                    ' sum. Example: BegElem 100 and ChgElem -20 match an ElementWeight of 80,
                    ' while 79 logs 75.
                    For Each workrow As DataRow In WorkTable.Select("MaterialBalancePeriodID = " & MaterialBalancePeriodID.ToString & " And MaterialID = " & MaterialID.ToString)
                        BegangElemTotal = GetNumericValue(workrow, "BegElem") + GetNumericValue(workrow, "ChgElem")
                        BegangIsoTotal = GetNumericValue(workrow, "BegIso") + GetNumericValue(workrow, "ChgIso")
                        ProcessIDTotal = GetIntValue(workrow, "ProcessID")
                        MaterialType = GetStringValue(workrow, "MaterialType")
                        For Each ElemRow As DataRow In mbData.Tables("MaterialBalanceElement").Select("MaterialID = " & MaterialID.ToString)
                            If BegangElemTotal <> GetNumericValue(ElemRow, "ElementWeight") Then
                                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessIDTotal, 75, Nothing)
                                Continue For
                            End If
                            For Each IsoRow As DataRow In mbData.Tables("MaterialBalanceIsotope").Select("ElementID = " & CStr(GetNumericValue(ElemRow, "ElementID")))
                                If BegangIsoTotal <> GetNumericValue(IsoRow, "IsotopeWeight") Then
                                    LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessIDTotal, 75, Nothing)
                                End If
                            Next
                        Next
                    Next
                Next
            Next
        Catch ex As CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As System.Exception
            Dim lsx As New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "MaterialBalance ValidateTotals Error: ", ex.Message)
            Throw lsx
        End Try
    End Sub
    ''' <summary>
    ''' Checks the type code against the category and the change type. A type code other than 3 or 4
    ''' logs error 1. IndexOf with an empty string returns 0, so the length test is what catches an
    ''' empty code.
    ''' </summary>
    Private Sub ValTypeCode(rdRow As DataRow, matlRow As DataRow, elemRow As DataRow, isoRow As DataRow)
        Try
            validationProcess = "ValTypeCode"
            If "34".IndexOf(TypeCode) = -1 Or TypeCode.Length = 0 Then
                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 1, SequenceNumber)
            End If
            If Not MaterialBalanceCategory.Equals(String.Empty) Then
                ' For a category present in the MBR category table, type 3 with removal code "S"
                ' logs 51, and type 4 with receipt code "R" logs 52. SetMatlValues loaded
                ' ReceiptRemovalCode from that same table.
                If TypeCode = "3" Then
                    If Not ValueDoesNotExistsInMBRCategory(MaterialBalanceCategory) Then
                        If ReceiptRemovalCode = "S" Then
                            LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 51, SequenceNumber)
                        End If
                    End If
                End If
                If TypeCode = "4" Then
                    If Not ValueDoesNotExistsInMBRCategory(MaterialBalanceCategory) Then
                        If ReceiptRemovalCode = "R" Then
                            LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 52, SequenceNumber)
                        End If
                    End If
                End If
            End If
            ' When a change type is entered, the text of the category number is classified by
            ' ISInventoryReceiptRemoval. Type 3 against a removal logs 53, and type 4 against a
            ' receipt logs 54. A category absent from the INVENTORY CHANGE TYP static data gives
            ' "" and no error.
            If Not InventoryChangeType.Equals(String.Empty) Then
                If Not ISInventoryReceiptRemoval(MaterialBalanceCategory.ToString).Equals(String.Empty) Then
                    Select Case TypeCode
                        Case "3"
                            If ISInventoryReceiptRemoval(MaterialBalanceCategory.ToString) = "S" Then
                                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 53, SequenceNumber)
                            End If
                        Case "4"
                            If ISInventoryReceiptRemoval(MaterialBalanceCategory.ToString) = "R" Then
                                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 54, SequenceNumber)
                            End If
                    End Select
                End If
            End If
        Catch ex As CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As System.Exception
            Dim lsx As New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "MaterialBalance ValTypeCode Error: ", ex.Message)
            Throw lsx
        End Try

    End Sub
    ''' <summary>
    ''' Checks the period's RIS. An unknown RIS logs 2 and ends the method. Otherwise, while
    ''' IsIAEAAttachedRIS_Selected is False, a status outside A, M and D logs 3 and a category
    ''' outside L, W, T and S logs 50. Status D logs 4, a blank RIS logs 5, and category Z or R logs
    ''' 101. Because these are substring searches, an empty status or category gives index 0 and
    ''' passes tests 3 and 50.
    ''' </summary>
    Private Sub ValRIS(rdRow As DataRow, matlRow As DataRow, elemRow As DataRow, isoRow As DataRow)
        Try
            validationProcess = "ValRIS"
            If IsValidRIS = False Then
                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 2, SequenceNumber)
                Exit Sub
            Else
                If "AMD".IndexOf(RISStatusInventory) = -1 And Not IsIAEAAttachedRIS_Selected Then
                    LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 3, SequenceNumber)
                End If
                If String.Equals(RISStatusInventory, "D") Then
                    LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 4, SequenceNumber)
                End If
                If Trim(RIS).Length = 0 Then
                    LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 5, SequenceNumber)
                End If
                If "LWTS".IndexOf(RISCategory) = -1 And Not IsIAEAAttachedRIS_Selected Then
                    LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 50, SequenceNumber)
                End If

                If "ZR".IndexOf(RISCategory) <> -1 Then
                    LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 101, SequenceNumber)
                End If

            End If
        Catch ex As CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As System.Exception
            Dim lsx As New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "MaterialBalance ValRIS Error: ", ex.Message)
            Throw lsx
        End Try
    End Sub
    ''' <summary>
    ''' Checks the isotope's material type. When both weights are nonzero and the generic type
    ''' passes the StrIndexOf test, the assay percentage band is compared with the type's assay
    ''' limits, and 1023 is logged when the two ranges do not overlap. Then the type must exist (6),
    ''' a TransactionApplicable of "X" logs 7, IAEA dates out of range log 9, and categories 85 to
    ''' 93 need a type found in the listed codes (70).
    ''' </summary>
    Private Sub ValMaterialType(rdRow As DataRow, matlRow As DataRow, elemRow As DataRow, isoRow As DataRow)

        validationProcess = "ValMaterialType"
        Dim TotalPercent As Decimal
        Dim LowPercent As Decimal
        Dim highLimit As Decimal
        Dim lowLimit As Decimal
        Try
            If ElementWeight <> 0 And IsotopeWeight <> 0 Then
                If StrIndexOf(GenericMaterialType, "10 20,40,60,83,89") <> -1 Then
                    ' The tolerance is 0.09 for generic type "83" and 0.9 for any other listed
                    ' type.
                    Dim LimitVariant As Decimal = CDec(IIf(String.Equals(GenericMaterialType, "83"), 0.09, 0.9))


                    If ElementWeight <> Nothing And (ElementWeight - LimitVariant <> Nothing And ElementWeight + LimitVariant <> Nothing) Then
                        ' Example with ElementWeight 100, IsotopeWeight 3 and tolerance 0.9:
                        ' highLimit = 3.9/99.1*100 = 3.94, lowLimit = 2.1/100.9*100 = 2.08,
                        ' TotalPercent = 4.5 and LowPercent = 1.5.
                        highLimit = Math.Round((Math.Abs(IsotopeWeight) + LimitVariant) / (Math.Abs(ElementWeight) - LimitVariant) * 100, 2)
                        lowLimit = Math.Round((Math.Abs(IsotopeWeight) - LimitVariant) / (Math.Abs(ElementWeight) + LimitVariant) * 100, 2)
                        TotalPercent = Math.Round(Math.Abs(IsotopeWeight) / Math.Abs(ElementWeight) * 100 + 1.5, 2)
                        LowPercent = Math.Round(Math.Abs(IsotopeWeight) / Math.Abs(ElementWeight) * 100 - 1.5, 2)
                    Else
                        highLimit = Nothing
                        lowLimit = Nothing
                        TotalPercent = Nothing
                        LowPercent = Nothing
                    End If


                    MaterialType = GetStringValue(isoRow, "MaterialType")

                    tableLowerAssayLimit = GetMaterialTypeDecimalValue(MaterialType, "LowerAssayLimit")
                    tableUpperAssayLimit = GetMaterialTypeDecimalValue(MaterialType, "UpperAssayLimit")
                    ' The band is chosen by whether highLimit is below TotalPercent. In the
                    ' example above, 3.94 is below 4.5, so the 1.5 to 4.5 band is tested. For
                    ' weights 10 and 3, highLimit is 42.86 against a TotalPercent of 31.5, so the
                    ' band from 19.27 to 42.86 is tested instead.
                    If highLimit < TotalPercent Then
                        If TotalPercent < tableLowerAssayLimit * 100 Or LowPercent > tableUpperAssayLimit * 100 Then
                            LogInventoryError(mbData, ProcessDetailTable, ProcessID, 1023, SequenceNumber)
                        End If

                    Else
                        If highLimit < tableLowerAssayLimit * 100 Or lowLimit > tableUpperAssayLimit * 100 Then
                            LogInventoryError(mbData, ProcessDetailTable, ProcessID, 1023, SequenceNumber)
                        End If
                    End If
                End If

            End If
            ' MaterialType here is the isotope row's value. An unknown type logs 6 and skips the
            ' remaining checks of this method.
            If ValueDoesNotExistsInMaterialType("MaterialType", MaterialType) Then
                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 6, SequenceNumber)
                Exit Sub
            Else
                If GetMaterialTypeStringValue(GenericMaterialType, "TransactionApplicable") = "X" Then
                    LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 7, SequenceNumber)
                End If
                If IsIAEADateOutofRange(RIS, GenericMaterialType, StartDate, EndDate) Then
                    LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 9, SequenceNumber)
                End If
                If "10,20,50,70,81,88,E1,E2,E3,E4,D,EG,P,EK,N,T".IndexOf(MaterialType) = -1 Then
                    If MaterialBalanceCategory >= 85 And MaterialBalanceCategory <= 93 Then
                        LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 70, SequenceNumber)
                    End If
                End If
            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As System.Exception
            Dim lsx As New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "MaterialBalance ValMaterialType Error: ", ex.Message)
            Throw lsx
        End Try

    End Sub
    ''' <summary>
    ''' Checks the period dates for the current isotope; a start date after the end date logs 105.
    ''' Outside SAMS, Get_MaterialBalanceValidStartDate is queried with the RIS, the start day and
    ''' the generic type. A returned 0 with a category below 10 logs 63. Example: category 8 with
    ''' Value 0 logs 63, while category 12 never does.
    ''' </summary>
    Private Sub ValStartDate(rdRow As DataRow, matlRow As DataRow, elemRow As DataRow, isoRow As DataRow)
        validationProcess = "ValStartDate"
        Try
            ' A start date of 01/01/1900 means no date was entered. The date value itself is
            ' compared, whatever the current culture.
            If StartDate.Date = New Date(1900, 1, 1) Then
                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 14, SequenceNumber)
            End If
            If StartDate > EndDate Then
                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 105, SequenceNumber)
            End If
            If Not samsdb Then
                Dim tmpInt As Integer = 0
                Dim req As New ReportRequest("Get_MaterialBalanceValidStartDate")
                With req
                    .ProcedureName = "Get_MaterialBalanceValidStartDate"
                    .Parameters.Add("RIS", RIS)
                    .Parameters.Add("StartDate", StartDate.Date)
                    .Parameters.Add("MT", GenericMaterialType)
                    .Parameters.Add("Value", tmpInt, ParameterDirection.Output)
                End With
                If IsValidStartDate Then
                    GetReport(req)
                    tmpInt = Convert.ToInt32(req.Parameters("Value").Value)
                Else
                    tmpInt = Nothing
                End If
                If tmpInt = Nothing And MaterialBalanceCategory < 10 Then
                    LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 63, SequenceNumber)
                End If

            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As System.Exception
            Dim lsx As New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "MaterialBalance ValStartDate Error: ", ex.Message)
            Throw lsx
        End Try
    End Sub
    ''' <summary>
    ''' Tests the EndDate column of the period row passed in, not the EndDate field. A null column
    ''' logs 17, even though SetReportDate has already read it.
    ''' </summary>
    Private Sub ValEndDate(rdRow As DataRow, matlRow As DataRow, elemRow As DataRow, isoRow As DataRow)
        validationProcess = "ValEndDate"
        Try
            If rdRow.IsNull("EndDate") Then
                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 17, SequenceNumber)
            End If
        Catch ex As CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As System.Exception
            Dim lsx As New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "MaterialBalance ValEndDate Error: ", ex.Message)
            Throw lsx
        End Try

    End Sub
    ''' <summary>
    ''' Checks the weights against the material type's precision settings. Four integers are read
    ''' from the material type table: two flags, used as True when nonzero, and two decimal-place
    ''' counts. A negative weight with a category above 81 logs 1028. The checks in the next block
    ''' run only when the RIS reporting units do not mark the type's MaterialApplicability as "T"
    ''' for the end date.
    ''' </summary>
    Private Sub ValElementWeight(rdRow As DataRow, matlRow As DataRow, elemRow As DataRow, isoRow As DataRow)
        Try
            validationProcess = "ValElementWeight"
            Dim ElemWeightDP As Integer = GetMaterialTypeIntValue(MaterialType, "XNMB_EL_WT")
            Dim IsoWeightDP As Integer = GetMaterialTypeIntValue(MaterialType, "XNMB_ISO_WT")
            Dim EDec As Integer = GetMaterialTypeIntValue(MaterialType, "XNMB_EL_DP")
            Dim IDec As Integer = GetMaterialTypeIntValue(MaterialType, "XNMB_ISO_DP")

            If (ElementWeight < 0 Or IsotopeWeight < 0) And Convert.ToInt32(MaterialBalanceCategory) > 81 Then
                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 1028, SequenceNumber)
            End If
            If GetRISReportingUnitsValue(RIS, MaterialType, EndDate, "MaterialApplicability") <> "T" Then
                If Not ValueDoesNotExistsInMaterialType("MaterialType", MaterialType) Then
                    If Not (Convert.ToInt32(MaterialBalanceCategory) >= 85 AndAlso Convert.ToInt32(MaterialBalanceCategory) <= 93) Then
                        ' Error 20 is logged for a flagged weight of 0 with the end date before a
                        ' fixed cutoff. It also needs a category outside 85 to 93, a type other
                        ' than 86 (or 86 with isotope weight 0), a category not found in the
                        ' 76,77,65,73,21 text, and a change type of PB or PE. The category search
                        ' is on text, so a single-digit category such as 7 is found inside 77.
                        If (ElemWeightDP AndAlso (ElementWeight = Nothing) AndAlso EndDate < New Date(2003, 10, 1)) OrElse (IsoWeightDP AndAlso IsotopeWeight = Nothing AndAlso EndDate < New Date(2003, 10, 1)) Then
                            If (MaterialType <> "86" OrElse (MaterialType = "86" AndAlso IsotopeWeight = Nothing)) AndAlso "76,77,65,73,21".IndexOf(MaterialBalanceCategory.ToString) = -1 AndAlso
                                "PB,PE".IndexOf(InventoryChangeType) <> -1 Then
                                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 20, SequenceNumber)
                            End If
                        End If
                    End If
                End If

                If Not ValueDoesNotExistsInMaterialType("MaterialType", MaterialType) Then
                    If MaterialType <> "86" AndAlso "76,77,65,73,21".IndexOf(MaterialBalanceCategory.ToString) = -1 Then
                        ' Error 23 is logged when the element weight has more decimals than EDec
                        ' allows. The test applies to types other than 86 and categories outside
                        ' the list, for a nonzero weight or a weight of 0 before the cutoff start
                        ' date. Multiplying by ten to the power EDec and taking Mod 1 leaves the
                        ' extra fraction. With EDec 1, 12.34 gives 123.4 Mod 1 = 0.4 and logs 23,
                        ' while 12.3 gives 0 and passes. The value 0.000001 is exempt, and an EDec
                        ' outside 0 to 2 skips the test.
                        If (ElementWeight = Nothing AndAlso StartDate < New Date(2003, 10, 1)) OrElse Math.Abs(ElementWeight) > Nothing Then
                            If Not (GetRISReportingUnitsValue(RIS, MaterialType, EndDate, "MaterialApplicability") = "T" And GetRISReportingUnitsValue(RIS, MaterialType, EndDate, "ApplicableToIsotopeWt") = "T") Then
                                Select Case EDec
                                    Case 0
                                        If ElementWeight * 1 Mod 1 <> Nothing AndAlso ElementWeight <> 0.000001 Then
                                            LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 23, SequenceNumber)
                                        End If
                                    Case 1
                                        If ElementWeight * 10 Mod 1 <> Nothing AndAlso ElementWeight <> 0.000001 Then
                                            LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 23, SequenceNumber)
                                        End If
                                    Case 2
                                        If ElementWeight * 100 Mod 1 <> Nothing AndAlso ElementWeight <> 0.000001 Then
                                            LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 23, SequenceNumber)
                                        End If
                                End Select
                            End If
                        End If
                    End If
                End If
                If Not ValueDoesNotExistsInMaterialType("MaterialType", MaterialType) Then
                    If MaterialType <> "86" AndAlso "76,77,65,73,21".IndexOf(MaterialBalanceCategory.ToString) = -1 Then
                        ' The same decimal test applied to the isotope weight, using IDec.
                        If (IsotopeWeight = Nothing AndAlso StartDate < New Date(2003, 10, 1)) OrElse Math.Abs(IsotopeWeight) > Nothing Then
                            If Not (GetRISReportingUnitsValue(RIS, MaterialType, EndDate, "MaterialApplicability") = "T" And GetRISReportingUnitsValue(RIS, MaterialType, EndDate, "ApplicableToIsotopeWt") = "T") Then
                                Select Case IDec
                                    Case 0
                                        If IsotopeWeight * 1 Mod 1 <> Nothing AndAlso IsotopeWeight <> 0.000001 Then
                                            LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 23, SequenceNumber)
                                        End If
                                    Case 1
                                        If IsotopeWeight * 10 Mod 1 <> Nothing AndAlso IsotopeWeight <> 0.000001 Then
                                            LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 23, SequenceNumber)
                                        End If
                                    Case 2
                                        If IsotopeWeight * 100 Mod 1 <> Nothing AndAlso IsotopeWeight <> 0.000001 Then
                                            LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 23, SequenceNumber)
                                        End If
                                End Select
                            End If
                        End If

                    End If
                End If
                ' For the categories in this list, error 23 needs both weights to have extra
                ' decimals at the EDec scale and IDec to be 0.
                If "76,77,65,73,21".IndexOf(MaterialBalanceCategory.ToString) <> -1 Then
                    Select Case EDec
                        Case 0
                            If ElementWeight * 1 Mod 1 <> Nothing AndAlso IDec = Nothing AndAlso IsotopeWeight * 1 Mod 1 <> Nothing Then
                                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 23, SequenceNumber)
                            End If
                        Case 1
                            If ElementWeight * 10 Mod 1 <> Nothing AndAlso IDec = Nothing AndAlso IsotopeWeight * 10 Mod 1 <> Nothing Then
                                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 23, SequenceNumber)
                            End If
                        Case 2
                            If ElementWeight * 100 Mod 1 <> Nothing AndAlso IDec = Nothing AndAlso IsotopeWeight * 100 Mod 1 <> Nothing Then
                                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 23, SequenceNumber)
                            End If
                    End Select
                End If
            End If
            ' Error 24 is logged for a nonzero weight whose flag is 0, before the cutoff start
            ' date, unless the change type is PB or PE. This test runs whatever the
            ' MaterialApplicability is.
            If Not ValueDoesNotExistsInMaterialType("MaterialType", MaterialType) Then

                If (ElementWeight <> Nothing AndAlso ElemWeightDP = Nothing AndAlso StartDate < New Date(2003, 10, 1)) OrElse (IsotopeWeight <> Nothing AndAlso IsoWeightDP = Nothing AndAlso StartDate < New Date(2003, 10, 1)) Then
                    If "PB,PE".IndexOf(InventoryChangeType) = -1 Then
                        LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 24, SequenceNumber)
                    End If
                End If
            End If
            ' A positive isotope weight with a material type found in the text D,10,P,50 and a
            ' category of 85 or above logs 72.
            If IsotopeWeight > Nothing AndAlso "D,10,P,50".IndexOf(MaterialType) <> -1 AndAlso MaterialBalanceCategory >= 85 Then
                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 72, SequenceNumber)
            End If
        Catch ex As CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As System.Exception
            Dim lsx As New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "MaterialBalance ValElementWeight Error: ", ex.Message)
            Throw lsx
        End Try

    End Sub
    ''' <summary>
    ''' Checks the category against the MBR category table. tmpMBC pads a one-character category to
    ''' two, so "8" becomes "08". An empty category stays empty and logs 32. IsMbrValue is True when
    ''' the category is absent from the table, and "0" is treated as absent.
    ''' </summary>
    Private Sub ValMaterialBalanceCategory(rdRow As DataRow, matlRow As DataRow, elemRow As DataRow, isoRow As DataRow)
        Try
            validationProcess = "ValMaterialBalanceCategory"
            Dim tmpMBC As String = IIf(strMaterialBalanceCategory.Length = 1, "0" & strMaterialBalanceCategory, strMaterialBalanceCategory).ToString
            Dim IsMbrValue As Boolean
            If strMaterialBalanceCategory <> "0" Then
                IsMbrValue = ValueDoesNotExistsInMBRCategory(strMaterialBalanceCategory)
            Else
                IsMbrValue = True
            End If

            If String.Equals(Trim(tmpMBC), String.Empty) Then
                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 32, SequenceNumber)

            End If
            ' An integer's text is never empty, so every category absent from the table, including
            ' "0", logs 33.
            If IsMbrValue Then
                If Not String.Equals(Trim(MaterialBalanceCategory.ToString), String.Empty) Then
                    LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 33, SequenceNumber)
                End If
            End If
            ' For a known category, type 3 with removal code "S" logs 34, and type 4 with receipt
            ' code "R" logs 35.
            If String.Equals(TypeCode, "3") Then
                If Not IsMbrValue Then
                    If String.Equals(ReceiptRemovalCode, "S") Then
                        LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 34, SequenceNumber)
                    End If
                End If
            End If
            If String.Equals(TypeCode, "4") Then
                If IsMbrValue = False Then
                    If String.Equals(ReceiptRemovalCode, "R") Then
                        LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 35, SequenceNumber)
                    End If
                End If
            End If
            ' Here the change type itself is classified. A removal category ("S") with a receipt
            ' change type logs 55, and a receipt category ("R") with a removal change type logs
            ' 56. Example: code "S" with change type "RN" logs 55.
            If Not String.Equals(Trim(InventoryChangeType), String.Empty) Then
                If Not String.Equals(ISInventoryReceiptRemoval(InventoryChangeType), String.Empty) Then
                    Select Case ReceiptRemovalCode
                        Case "S"
                            If ISInventoryReceiptRemoval(InventoryChangeType) = "R" Then
                                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 55, SequenceNumber)
                            End If
                        Case "R"
                            If ISInventoryReceiptRemoval(InventoryChangeType) = "S" Then
                                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 56, SequenceNumber)
                            End If
                    End Select
                End If
            End If
            ' Among two-digit category texts, only 40 and 82 are found in this text, and they log
            ' 69.
            If "40,82".IndexOf(tmpMBC) <> -1 Then
                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 69, SequenceNumber)
            End If
        Catch ex As CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As System.Exception
            Dim lsx As New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "MaterialBalance ValMaterialBalanceCategory Error: ", ex.Message)
            Throw lsx
        End Try

    End Sub
    ''' <summary>
    ''' Checks the OtherRIS of the material row, using the category padded to two digits from its
    ''' integer value. Categories 11, 13, 30, 38, 39, 42, 43, 51, 58 and 59 require an OtherRIS
    ''' (37). When StrIndexOf gives -1 for the category against 38,39,58,59, an OtherRIS equal to
    ''' the RIS logs 38.
    ''' </summary>
    Private Sub ValOtherRIS(rdRow As DataRow, matlRow As DataRow, elemRow As DataRow, isoRow As DataRow)
        Try
            validationProcess = "ValOtherRIS"
            Dim tmpOtherRIS As String = GetStringValue(matlRow, "OtherRIS")
            Dim tmpMBC As String = IIf(MaterialBalanceCategory.ToString.Length = 1, "0" & MaterialBalanceCategory, MaterialBalanceCategory).ToString

            If "11,13,30,38,39,42,43,51,58,59".IndexOf(tmpMBC) <> -1 Then
                If Trim(tmpOtherRIS).Length = Nothing Then
                    LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 37, SequenceNumber)

                End If
            End If
            If StrIndexOf(tmpMBC, "38,39,58,59") = -1 Then
                If tmpOtherRIS = RIS Then
                    LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 38, SequenceNumber)
                End If
            End If
            ' A non-blank OtherRIS must exist in the RIS table (39). For an existing one, status D
            ' logs 40, a status outside A, M and D logs 41, and category Z or R logs 101.
            If Not String.Equals(Trim(tmpOtherRIS), String.Empty) Then
                If ValueDoesNotExistsInRIS("RIS", tmpOtherRIS) Then
                    LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 39, SequenceNumber)
                Else
                    If String.Equals(GetRISValue(tmpOtherRIS, "StatusInventory"), "D") Then
                        LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 40, SequenceNumber)
                    End If
                    If "AMD".IndexOf(GetRISValue(tmpOtherRIS, "StatusInventory")) = -1 Then
                        LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 41, SequenceNumber)
                    End If
                    If Not "ZR".IndexOf(GetRISValue(tmpOtherRIS, "Category")) = -1 Then
                        LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 101, SequenceNumber)
                    End If
                End If
                ' Categories in this list must not carry an OtherRIS (102). For other categories,
                ' one whose OtherRISApplicable is not "R" but whose Applicability is 1 logs 78.
                If "08,09,80,81,85,86,87,88,89,90,91,92,93".IndexOf(tmpMBC.PadRight(1)) <> -1 Then
                    LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 102, SequenceNumber)
                ElseIf GetMBRCategoryStringValue("OtherRISApplicable", MaterialBalanceCategory) <> "R" Then
                    If GetMBRCategoryIntValue("Applicability", MaterialBalanceCategory) = 1 Then
                        LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 78, SequenceNumber)
                    End If
                End If
            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As System.Exception
            Dim lsx As New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "MaterialBalance ValOtherRIS Error: ", ex.Message)
            Throw lsx
        End Try

    End Sub
    ''' <summary>
    ''' Checks the change type. A non-empty change type must match the INVENTORY CHANGE TYP static
    ''' value looked up under it, or 42 is logged. A blank change type with IAEA dates out of range
    ''' and a category below 85 logs 43.
    ''' </summary>
    Private Sub ValInventoryChangeType(rdRow As DataRow, matlRow As DataRow, elemRow As DataRow, isoRow As DataRow)
        Try
            validationProcess = "ValInventoryChangeType"
            Dim tmpInventoryChangeType As String = InventoryChangeType
            If Not String.Equals(InventoryChangeType, String.Empty) Then
                If Not String.Equals(tmpInventoryChangeType, GetStaticDataValue("INVENTORY CHANGE TYP", tmpInventoryChangeType)) Then
                    LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 42, SequenceNumber)
                End If
            End If
            If IsIAEADateOutofRange(RIS, GenericMaterialType, StartDate, EndDate) Then
                If Trim(InventoryChangeType).Length = Nothing Then
                    If CInt(IIf(Equals(MaterialBalanceCategory, String.Empty), "0", MaterialBalanceCategory)) < 85 Then
                        LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 43, SequenceNumber)
                    End If
                End If
            End If
            ' The rest applies only when a change type is entered. A category found in the change
            ' type static data and classified by IsReceiptRemoval is checked against the type
            ' code: removal with type 3 logs 57, and receipt with type 4 logs 59. It is also
            ' checked against the MBR receipt/removal code, logging 58 or 60 when they disagree.
            If Not String.Equals(InventoryChangeType, String.Empty) Then
                If Not ValueDoesNotExistsInStaticData("INVENTORY CHANGE TYP", MaterialBalanceCategory.ToString) Then
                    If Not String.Equals(IsReceiptRemoval(MaterialBalanceCategory), String.Empty) Then
                        Select Case IsReceiptRemoval(MaterialBalanceCategory)
                            Case "S"
                                If String.Equals(TypeCode, "3") Then
                                    LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 57, SequenceNumber)
                                End If
                                If Not ValueDoesNotExistsInMBRCategory(MaterialBalanceCategory) Then
                                    If GetMBRCategoryStringValue("ReceiptRemovalCode", MaterialBalanceCategory) = "R" Then
                                        LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 58, SequenceNumber)
                                    End If
                                End If
                            Case "R"
                                If String.Equals(TypeCode, "4") Then
                                    LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 59, SequenceNumber)
                                End If
                                If Not ValueDoesNotExistsInMBRCategory(MaterialBalanceCategory) Then
                                    If GetMBRCategoryStringValue("ReceiptRemovalCode", MaterialBalanceCategory) = "S" Then
                                        LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 60, SequenceNumber)
                                    End If
                                End If
                        End Select

                    End If
                End If
                ' When IsReceiptRemoval gives "", the category's static change type is mapped to a
                ' material type, through the second letter for type 3 and the first letter for
                ' type 4. A match with MaterialType logs 61. Example: static value "DE" with type
                ' 3 and MaterialType "20" logs 61.
                If String.Equals(IsReceiptRemoval(MaterialBalanceCategory), String.Empty) Then
                    If String.Equals(TypeCode, "3") Then
                        If String.Equals(MaterialType, InventoryChangeTypeToMaterialType(GetStaticDataValue("INVENTORY CHANGE TYP", MaterialBalanceCategory.ToString))) Then
                            LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 61, SequenceNumber)
                        End If
                    End If
                    If String.Equals(TypeCode, "4") Then
                        If String.Equals(MaterialType, InventoryChangeTypeFromMaterialType(GetStaticDataValue("INVENTORY CHANGE TYP", MaterialBalanceCategory.ToString))) Then
                            LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 61, SequenceNumber)
                        End If
                    End If
                End If
                ' A change type entered with a category of 85 or above logs 73.
                If MaterialBalanceCategory >= 85 Then
                    LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 73, SequenceNumber)
                End If
            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception
            Dim lsx As New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "MaterialBalance ValInventoryChangeType Error: ", ex.Message)
            Throw lsx
        End Try

    End Sub
    ''' <summary>
    ''' Reads ES straight from the material row parameter rather than from a field. An ES value
    ''' missing from the ENTRY STATUS static data logs 44.
    ''' </summary>
    Private Sub ValEntryStatus(rdRow As DataRow, matlRow As DataRow, elemRow As DataRow, isoRow As DataRow)
        validationProcess = "ValEntryStatus"
        Try
            ' es_status is not an optional if RIS is attached to a document
            If IsIAEAAttachedRIS_Selected Then
                If ValueDoesNotExistsInStaticData("ENTRY STATUS", GetStringValue(matlRow, "ES")) Then
                    LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 44, SequenceNumber)
                End If
            End If
        Catch ex As CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception
            Dim lsx As New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "MaterialBalance ValInventoryChangeType Error: ", ex.Message)
            Throw lsx
        End Try
    End Sub
    ''' <summary>
    ''' Checks one concise note. Errors here pass the note's LineNumber where other checks pass
    ''' SequenceNumber. A LineNumber of 0 or less logs 65, empty text logs 47 (and 104 below), and
    ''' text containing #, ;, : or / logs 68.
    ''' </summary>
    Private Sub ValConciseNoteText(ByVal conrow As DataRow, ByVal IsFirstRow As Boolean, ByVal PreviousLineNumber As Integer)
        Try
            validationProcess = "ValConciseNoteText"
            Dim LineNumber As Integer = GetIntValue(conrow, "LineNumber")
            If LineNumber <= Nothing Then
                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 65, LineNumber)
            End If
            If String.Equals(GetStringValue(conrow, "ConciseNoteText"), String.Empty) Then
                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 47, LineNumber)
            End If
            If GetStringValue(conrow, "ConciseNoteText").IndexOf("#") <> -1 OrElse GetStringValue(conrow, "ConciseNoteText").IndexOf(";") <> -1 OrElse GetStringValue(conrow, "ConciseNoteText").IndexOf(":") <> -1 OrElse GetStringValue(conrow, "ConciseNoteText").IndexOf("/") <> -1 Then
                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 68, LineNumber)
            End If
            ' Line numbers must run 1, 2, 3 without gaps. The first note must be 1, and a later
            ' note must not be 1 and must follow the previous one by one. Example: notes 1, 2 and
            ' 4 log 103 on note 4.
            If IsFirstRow And LineNumber <> 1 Then
                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 103, LineNumber)
            ElseIf Not IsFirstRow And LineNumber = 1 Then
                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 103, LineNumber)
            ElseIf Not IsFirstRow And Not LineNumber = PreviousLineNumber + 1 Then
                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 103, LineNumber)
            End If
            ' A note missing either its EntryReference or its text logs 104.
            If String.Equals(GetStringValue(conrow, "EntryReference"), String.Empty) Or String.Equals(GetStringValue(conrow, "ConciseNoteText"), String.Empty) Then
                LogMaterialBalanceError(mbData, ProcessDetailTable, ProcessID, 104, LineNumber)
            End If
        Catch ex As CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception
            Dim lsx As New CyviLio.Obj(Assembly.GetExecutingAssembly.GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "MaterialBalance ValInventoryChangeType Error: ", ex.Message)
            Throw lsx
        End Try
    End Sub
    ''' <summary>
    ''' Asks the database whether the RIS may report the current MaterialType. A refusal logs 1022
    ''' only outside SAMS, though the procedure is called in both cases.
    ''' </summary>
    Private Sub ValidateAuthorizedMaterialTypes()
        If Not IsRISMaterialTypeMaterialBalanceValid(RIS, MaterialType) Then
            If Not samsdb Then
                LogInventoryError(mbData, ProcessDetailTable, ProcessID, 1022, SequenceNumber)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Calls Get_RISMaterialTypeMaterialBalance with the RIS and the material type and reads back
    ''' the IsValid parameter. Only the text "Y" counts as valid; any other value gives False.
    ''' </summary>
    Private Function IsRISMaterialTypeMaterialBalanceValid(ByVal RIS As String, ByVal MaterialType As String) As Boolean
        Dim request As New ReportRequest("Get_RISMaterialTypeMaterialBalance")
        Dim IsValid As Char
        With request
            .ProcedureName = "Get_RISMaterialTypeMaterialBalance"
            .Parameters.Add("RIS", RIS, ParameterDirection.Input)
            .Parameters.Add("MaterialType", MaterialType, ParameterDirection.Input)
            .Parameters.Add("IsValid", IsValid, ParameterDirection.InputOutput)
        End With
        GetReport(request)
        Dim valid As String = request.Parameters("IsValid").Value
        If valid = "Y" Then
            Return True
        Else
            Return False
        End If
    End Function


End Class
