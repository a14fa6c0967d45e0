' Validates inventory periods held in a DataSet and logs each broken rule through
' LogInventoryError into the InventoryProcessDetail table, against a ProcessID and a sequence or
' line number. ValidateInventory walks the period rows, then each period's material rows, and,
' when a ValidateClick method is on the call stack, each element and isotope row of the material.
' SetReportDate, SetMatlValues, SetElemValues and SetIsoValues load each level into shared private
' fields and cache table lookups until the key code changes. The Validate* rule methods take no
' parameters and read those fields, so they must run only after the Set* methods for the current
' row. Weights are summed per period, RIS and generic material type, and ValidateTotals compares
' the 899 summary sums with the detail sums at the end.
Imports System.Text
Imports LSBase
Imports LSInterface
Imports CyviLio
Imports CyviLio.CyviLio
Imports NS_Utility.Utility
Imports System.Reflection
Imports NS_DataLogic.ClassTablePopulate
Imports NS_DataLogic.ClassTableAttach
Imports NS_BusinessLogic.ClassInventoryProcess
Imports RalraLor

''' <summary>
''' All per-row state lives in instance fields shared by the rule methods, so one instance can
''' validate only one data set at a time.
''' </summary>
Public Class InventoryRules
    Inherits InventorySetupParameters
#Region "ObjectData"

    ''' <summary>
    ''' Set by getDBName at the start of ValidateInventory from APPLICATIONNAME. When True it
    ''' exempts the run from the month-end date rule, several project-number checks and the RIS
    ''' material type inventory check.
    ''' </summary>
    Dim SamsDB As Boolean

    ''' <summary>
    ''' Raised once per PerformValidateInventoryWork call with the RIS, generic material type, comp
    ''' code, project and both weights, so a listener can show progress.
    ''' </summary>
    Public Event InventoryStatusMessage(ByVal message As String)

    Private mvarinvdata As DataSet

    Private mvarInventoryErrorCodeTable As DataTable

    Private mvarIAEAFacilityAttachTable As DataTable


    ''' <summary>
    ''' Loaded by IAEAFacilityAttachTable with a RIS prefilter; its Table becomes the cached
    ''' attachment DataTable.
    ''' </summary>
    Private mvarIAEAFacilityAttachments As IAEAFacilityAttachment.Collection

    'WorkRows
    Private mvarIAEAFacilityAttachmentRows() As DataRow

    Private mvarIsFirstConciseNote As Boolean
    Private mvarPreviousConciseNoteLineNumber As Integer
    ''' <summary>
    ''' Name of the detail table handed to every LogInventoryError call in this class.
    ''' </summary>
    Private ProcessDetailTable As String = "InventoryProcessDetail"
    ''' <summary>
    ''' Accumulator for the measurement methods returned by IAEA_KMP_MM in
    ''' ValidateKeyMeasurementPoint; it is emptied before use because that function appends to it.
    ''' </summary>
    Private myMeasurementMethods As String = ""
    Private rdRow As DataRow
    ''' <summary>
    ''' matlRow and conRow serve as the loop variables of ValidateInventory and
    ''' PerformValidateInventoryWork, so the rule methods that read matlRow, and
    ''' ValidateConciseNotes for conRow, see the row currently being processed.
    ''' </summary>
    Private matlRow As DataRow
    Private conRow As DataRow
    Private proRow As DataRow
    ''' <summary>
    ''' Filled by GetPreviousRunNumberWorkDate from the Get_ProcessRun output parameters; their
    ''' current values are also passed in as the parameters' starting values.
    ''' </summary>
    Private PreviousRunNumber As Integer
    Private PreviousWorkDate As Date
    ''' <summary>
    ''' Assay limits of the current MaterialType, loaded by SetIsoValues. ValidateMaterialType
    ''' multiplies them by 100 before comparing them with the percentage ratio of isotope weight to
    ''' element weight.
    ''' </summary>
    Private tableLowerAssayLimit As Decimal
    Private tableUpperAssayLimit As Decimal
    Private tableInventoryApplicable As String
    ''' <summary>
    ''' The four XNIN values come from the material type table. ValidateElementWeight and
    ''' ValidateIsotopeWeight treat the _WT values as zero or nonzero flags and the _DP values as
    ''' the allowed decimal places, testing 0, 1 and 2.
    ''' </summary>
    Private tableXNIN_EL_WT As Integer
    Private tableXNIN_ISO_WT As Integer
    Private tableXNIN_ISO_DP As Integer
    Private tableXNIN_EL_DP As Integer
    Private tableMaterialType As String
    Private tableGenericMaterialType As String
    ''' <summary>
    ''' Trimmed weight titles of the material type; ValidateMaterialType logs a nonzero weight whose
    ''' title is empty as not applicable.
    ''' </summary>
    Private tableElementWeightTitle As String
    Private tableIsotopeWeightTitle As String
    Private InventoryPeriodID As Integer
    Private RIS As String
    Private PreviousRIS As String
    Private RISCategory As String
    Private RISType As String
    Private InventoryDate As Date
    Private GeneratedData As String
    ''' <summary>
    ''' The _Selected flags come from IAEASelected and the others from IAEAAttached. The plain RIS
    ''' flags are set per period in SetReportDate; the _MT and Date flags are set in SetIsoValues
    ''' only when the generic material type changes and only for a valid RIS.
    ''' </summary>
    Private IsIAEAAttachedRIS_Selected As Boolean
    Private IsIAEAAttachedRIS_MT_Selected As Boolean
    Private IsIAEAAttachedRISDate_Selected As Boolean
    Private IsIAEAAttachedRIS As Boolean
    Private IsIAEAAttachedRIS_MT As Boolean
    Private IsIAEAAttachedRISDate As Boolean
    Private NRCRIS As Boolean
    Private DOERIS As Boolean
    Private CompCodeType As String
    Private IsValidRIS As Boolean
    Private AuthorizedMaterialTypes As String
    ''' <summary>
    ''' True only when the period has exactly one material row and that material has concise notes;
    ''' PerformValidateInventoryWork then checks the notes and totals but skips the field and weight
    ''' rules.
    ''' </summary>
    Private StandAloneConciseNote As Boolean = False
    Private MaterialID As Integer
    Private CompCode As String
    Private OwnerCode As String
    Private IAEACompCode As String
    Private FacilityCompCode As String
    Private Project As String
    Private AnsiScrapCode As String
    Private MeasurementMethod As String
    Private MeasurementBasis As String
    Private KeyMeasurementPoint As String
    Private isIAEA_KMP_MM As Boolean
    Private SequenceNumber As Integer
    ''' <summary>
    ''' Lookup results cached by SetMatlValues; each is recomputed only when its code differs from
    ''' the matching Previous* value, so consecutive materials with the same codes reuse them.
    ''' </summary>
    Private ValueDoesNotExistsInCompCodeTable As Boolean = False
    Private ValueDoesNotExistsInScrapCodeTable As Boolean = False
    Private AnsiValueDoesNotExistsInCompCodeTable As Boolean = False
    ''' <summary>
    ''' Trimmed InventoryRestrictCode and InventoryApplicability of the current comp code;
    ''' ValidateCompCode picks its category rules and applicability rules from these two values.
    ''' </summary>
    Private CompCode_InventoryRestrictCode As String = ""
    Private CompCode_InventoryApplicability As String = ""
    Private ProjectNotFound As Boolean = False
    ''' <summary>
    ''' Cleared per period in SetReportDate, because the project validity result depends on the
    ''' InventoryDate current at lookup time.
    ''' </summary>
    Private PreviousProjectNumber As String = ""
    ''' <summary>
    ''' Result of ProjectNumber_Valid for the cached project and the period's InventoryDate;
    ''' ValidateProjectNumber treats any text other than VALID as no longer valid.
    ''' </summary>
    Private IsProjectNumber_Valid As String = ""
    Private PreviousCompCode As String = ""
    Private PreviousAnsiScrapCode As String = ""
    Private Usage As String = ""
    Private ElementID As Integer
    Private ElementWeight As Decimal
    Private IsotopeID As Integer
    ''' <summary>
    ''' MaterialType and GenericMaterialType hold the current isotope's values; the Previous* copies
    ''' let SetIsoValues skip repeated table lookups.
    ''' </summary>
    Private MaterialType As String
    Private GenericMaterialType As String
    Private PreviousGenericMaterialType As String
    Private PreviousMaterialType As String
    Private IsotopeWeight As Decimal
    Private IsotopeWeightPercent As Decimal
    ''' <summary>
    ''' ProcessID against which every error of the current material is logged. It is 0 when the
    ''' material has no INVENTORYPROCESS rows, and ValidateInventory then copies only the CLR errors
    ''' for that material.
    ''' </summary>
    Private ProcessID As Integer
    Private myRunNumber As Integer
    Private myWorkDate As Date
    Private DuplicateRecord As Boolean

#End Region


    ''' <summary>
    ''' Loads the period-level state and must run before the material rows of that period. Example:
    ''' a period with one material row whose MaterialID has two concise notes gets
    ''' StandAloneConciseNote True; a period with two material rows gets False even if both have
    ''' notes, and so does an invalid or missing row.
    ''' </summary>
    Private Sub SetReportDate(ByVal row As DataRow)

        If Not row Is Nothing AndAlso invData.Tables("INVENTORYMATERIAL").Select("InventoryPeriodID = " & GetIntValue(row, "InventoryPeriodID").ToString).Length = 1 Then

            For Each mrow As DataRow In invData.Tables("INVENTORYMATERIAL").Select("InventoryPeriodID = " & GetIntValue(row, "InventoryPeriodID").ToString)

                If invData.Tables("INVENTORYCONCISENOTES").Select("MATERIALID = " & GetIntValue(mrow, "MaterialID").ToString, "MaterialID").Length > 0 Then
                    StandAloneConciseNote = True
                Else
                    StandAloneConciseNote = False
                End If

            Next
        Else
            StandAloneConciseNote = False
        End If

        InventoryPeriodID = GetIntValue(row, "InventoryPeriodID")

        RIS = GetStringValue(row, "RIS")
        ' The attachment table and rows are loaded for one RIS at a time, so dropping them when
        ' the RIS changes makes the next IAEA lookup reload them; the same RIS in the next period
        ' keeps the cache.
        If RIS <> PreviousRIS Then
            mvarIAEAFacilityAttachTable = Nothing
            mvarIAEAFacilityAttachmentRows = Nothing
        End If
        PreviousRIS = RIS
        ' Every RIS-derived flag below depends on this; for an unknown RIS they are cleared, and
        ' ValidateRIS later logs the RIS as not on file and stops the rule checks.
        IsValidRIS = ValueExistsInTable("RIS", "RIS", RIS)
        InventoryDate = GetDateValue(row, "InventoryDate")
        GeneratedData = GetStringValue(row, "GeneratedData")
        If IsValidRIS Then
            RISCategory = GetRISValue(RIS, "Category")
            RISType = GetRISValue(RIS, "RISType")
            IsIAEAAttachedRIS_Selected = IAEASelected(RIS, InventoryDate)
            IsIAEAAttachedRIS = IAEAAttached(RIS, InventoryDate)
            ' CatBoolean uses the category and RIS type to set NRCRIS and DOERIS, which gate the
            ' date exemption, the DOE comp code rule, the NRC owner rule and the owner J ratio
            ' check.
            NRCRIS = CatBoolean(RISCategory, "NRC", RISType)
            DOERIS = CatBoolean(RISCategory, "DOE", RISType)
            CompCodeType = IAEACompCodeType(RIS, InventoryDate)
        Else
            RISCategory = ""
            IsIAEAAttachedRIS_Selected = False
            IsIAEAAttachedRIS = False
            NRCRIS = False
            DOERIS = False
            CompCodeType = ""
        End If
        ' Cleared so that the first isotope and material of the new period re-query the IAEA flags
        ' and comp code values with the new RIS and date, even when the codes themselves repeat.
        ' PreviousProjectNumber is cleared as well, because project validity depends on the date.
        ' PreviousMaterialType and PreviousAnsiScrapCode are not cleared here.
        PreviousGenericMaterialType = ""
        PreviousCompCode = ""
        PreviousProjectNumber = ""
    End Sub

    Private Function GetBooleanValue(ByVal row As DataRow, ByVal fieldName As String) As Boolean
        Return ConvertToBoolean(row(fieldName))
    End Function

#Region "Set Values"

    ''' <summary>
    ''' Loads the material-level fields and must follow SetReportDate for the period, because the
    ''' project validity lookup uses InventoryDate. Comp code, scrap code and project lookups are
    ''' cached through the Previous* fields.
    ''' </summary>
    Private Sub SetMatlValues(ByVal row As DataRow)
        MaterialID = GetIntValue(row, "MaterialID")
        CompCode = GetStringValue(row, "CompCode")
        OwnerCode = GetStringValue(row, "OwnerCode")
        IAEACompCode = GetStringValue(row, "IAEACompCode")
        FacilityCompCode = GetStringValue(row, "FacilityCompCode")
        Project = GetStringValue(row, "Project")
        AnsiScrapCode = GetStringValue(row, "ANSIScrapCode")

        MeasurementMethod = GetStringValue(row, "MeasurementMethod")
        MeasurementBasis = GetStringValue(row, "MeasurementBasis")
        KeyMeasurementPoint = GetStringValue(row, "KeyMeasurementPoint")
        SequenceNumber = GetIntValue(row, "SequenceNumber")

        ' The validate button path uses the lowest ProcessID of the material and every other path
        ' uses the highest. If the material has no process rows, ProcessID is 0.
        ProcessID = 0
        If ValidatePressed Then
            DuplicateRecord = False
            For Each processRow As DataRow In invData.Tables("INVENTORYPROCESS").Select("MATERIALID = " & MaterialID, "ProcessID asc")
                ProcessID = GetIntValue(processRow, "ProcessID")
                Exit For
            Next
        Else
            DuplicateRecord = False
            For Each processRow As DataRow In invData.Tables("INVENTORYPROCESS").Select("MATERIALID = " & MaterialID, "ProcessID desc")
                ProcessID = GetIntValue(processRow, "ProcessID")
                Exit For
            Next
        End If
        ' GenericMaterialType here still holds the value left by the last isotope or material
        ' processed, so the applicability read now is replaced when SetIsoValues sees a different
        ' generic type.
        If PreviousCompCode <> CompCode Then
            ValueDoesNotExistsInCompCodeTable = ValueDoesNotExistsInCompCode(CompCode, "")
            CompCode_InventoryRestrictCode = GetCompCodeValue("InventoryRestrictCode", CompCode).Trim
            If Not ValueDoesNotExistsInScrapCode(CompCode, "") Then
                CompCode_InventoryApplicability = GetCompCodeMaterialValue("InventoryApplicability", AnsiScrapCode, GenericMaterialType).Trim
            Else
                CompCode_InventoryApplicability = GetCompCodeMaterialValue("InventoryApplicability", CompCode, GenericMaterialType).Trim
            End If

            CompCode_InventoryApplicability = GetCompCodeMaterialValue("InventoryApplicability", CompCode, GenericMaterialType).Trim
            PreviousCompCode = CompCode
        End If
        ' SetUsage also depends on MaterialType, which at this point is still the previous
        ' isotope's value; SetIsoValues calls SetUsage again whenever MaterialType changes.
        If PreviousAnsiScrapCode <> AnsiScrapCode Then
            ValueDoesNotExistsInScrapCodeTable = ValueDoesNotExistsInScrapCode(AnsiScrapCode, "")
            AnsiValueDoesNotExistsInCompCodeTable = ValueDoesNotExistsInCompCode(AnsiScrapCode, "")
            SetUsage()
            PreviousAnsiScrapCode = AnsiScrapCode
        End If
        ' ProjectNotFound feeds the required-project check and IsProjectNumber_Valid the
        ' no-longer-valid check in ValidateProjectNumber.
        If PreviousProjectNumber <> Project Then
            ProjectNotFound = ValueDoesNotExistsInProjectNumber("Project", Project, "")
            IsProjectNumber_Valid = ProjectNumber_Valid(Project, InventoryDate)
            PreviousProjectNumber = Project
        End If

    End Sub
    ''' <summary>
    ''' Chooses the usage of AnsiScrapCode from MaterialType. The range tests compare strings: "25"
    ''' falls between "10" and "39" and gets usage U, "41" gets P, "60" takes the date-dependent
    ''' value from GetValidScrapCodeValue, and a one-character "3" also counts as U because it sorts
    ''' between "10" and "39". An empty scrap code leaves Usage empty.
    ''' </summary>
    Private Sub SetUsage()

        If AnsiScrapCode.Trim <> "" Then
            If (MaterialType >= "10" And MaterialType <= "39") Or MaterialType = "81" Or MaterialType = "89" Then
                Usage = GetScrapCodeValue("Usage", AnsiScrapCode, "U")
            ElseIf (MaterialType >= "40" And MaterialType <= "42") Or (MaterialType >= "50" And MaterialType <= "57") Or MaterialType = "83" Then
                Usage = GetScrapCodeValue("Usage", AnsiScrapCode, "P")
            Else
                Usage = GetValidScrapCodeValue("Usage", AnsiScrapCode, InventoryDate, "")
            End If
        Else
            Usage = ""
        End If

    End Sub

    Private Sub SetElemValues(ByVal row As DataRow)
        ElementID = GetIntValue(row, "ElementID")
        ElementWeight = GetNumericValue(row, "ElementWeight")
    End Sub
    ''' <summary>
    ''' Loads isotope-level fields. An empty GenericMaterialType falls back to MaterialType, so the
    ''' generic-type filters have a value whenever MaterialType does. Generic-type lookups (IAEA
    ''' flags, table generic type, comp code applicability) and material-type lookups (assay limits,
    ''' XNIN settings, titles, usage) are each redone only when their own key changes.
    ''' </summary>
    Private Sub SetIsoValues(ByVal row As DataRow)
        IsotopeID = GetIntValue(row, "IsotopeID")
        MaterialType = GetStringValue(row, "MaterialType")
        GenericMaterialType = GetStringValue(row, "GenericMaterialType")
        If GenericMaterialType = "" Then GenericMaterialType = MaterialType
        If PreviousGenericMaterialType <> GenericMaterialType Then
            PreviousGenericMaterialType = GenericMaterialType
            If IsValidRIS Then
                IsIAEAAttachedRISDate_Selected = IAEASelected(RIS, GenericMaterialType, InventoryDate)
                IsIAEAAttachedRIS_MT_Selected = IAEASelected(RIS, InventoryDate)
                IsIAEAAttachedRIS_MT = IAEAAttached(RIS, GenericMaterialType, InventoryDate)
                IsIAEAAttachedRISDate = IAEAAttached(RIS, GenericMaterialType, InventoryDate)
            End If
            ' tableGenericMaterialType is the table's MaterialType value for the generic type;
            ' ValidateMaterialType requires it to equal GenericMaterialType for most owners.
            tableGenericMaterialType = GetMaterialTypeStringValue(GenericMaterialType, "MaterialType")
            CompCode_InventoryApplicability = GetCompCodeMaterialValue("InventoryApplicability", CompCode, GenericMaterialType).Trim
        End If
        If PreviousMaterialType <> MaterialType Then
            PreviousMaterialType = MaterialType
            tableLowerAssayLimit = GetMaterialTypeDecimalValue(MaterialType, "LowerAssayLimit")
            tableUpperAssayLimit = GetMaterialTypeDecimalValue(MaterialType, "UpperAssayLimit")
            tableInventoryApplicable = GetMaterialTypeStringValue(MaterialType, "InventoryApplicable")
            tableXNIN_EL_WT = GetMaterialTypeIntValue(MaterialType, "XNIN_EL_WT")
            tableXNIN_EL_DP = GetMaterialTypeIntValue(MaterialType, "XNIN_EL_DP")
            tableXNIN_ISO_WT = GetMaterialTypeIntValue(MaterialType, "XNIN_ISO_WT")
            tableXNIN_ISO_DP = GetMaterialTypeIntValue(MaterialType, "XNIN_ISO_DP")
            tableMaterialType = GetMaterialTypeStringValue(MaterialType, "MaterialType")
            tableElementWeightTitle = Trim(GetMaterialTypeStringValue(MaterialType, "ElementWeightTitle"))
            tableIsotopeWeightTitle = Trim(GetMaterialTypeStringValue(MaterialType, "IsotopeWeightTitle"))
            SetUsage()
        End If
        ' The weights are read on every call, unlike the cached table values above.
        IsotopeWeight = GetNumericValue(row, "IsotopeWeight")
        IsotopeWeightPercent = GetNumericValue(row, "IsotopeWeightPercent")
    End Sub
#End Region
    ''' <summary>
    ''' Looks up the Description of an error id in the lazily loaded InventoryErrorCode table. An
    ''' unknown id returns a text naming the id instead of throwing; when several rows share the id,
    ''' the first one wins.
    ''' </summary>
    Private Function GetInventoryError(ByVal ErrorID As Integer) As String
        Dim rows() As DataRow = InventoryErrorCodeTable.Select("ErrorID = " + ErrorID.ToString)
        If rows Is Nothing OrElse rows.Length = 0 Then
            Return "ERROR CODE NOT FOUND IN INVENTORYERRORCODE. ERRORCODE: " & CStr(ErrorID)
        Else
            Return GetStringValue(rows(0), "Description")
        End If
    End Function

    ''' <summary>
    ''' Logs a system error against the current ProcessID with id 9000 plus errorNum and sequence
    ''' number 0; for example errorNum 5 is logged as 9005.
    ''' </summary>
    Private Sub WriteSystemError(ByVal FunctionName As String, ByVal errorNum As Integer)
        LogInventoryError(invData, ProcessDetailTable, ProcessID, 9000 + errorNum, 0)
    End Sub

#Region "Helper Functions"

    Private Function IAEA_KMP(ByVal lRIS As String, ByVal lMaterialType As String, ByVal lCompCodeType As String, ByVal lFacCompCode As String, ByVal lIAEACompCode As String, ByVal lKeyMeasurementPoint As String, ByVal lInventoryDate As Date) As Boolean
        Dim rows() As DataRow = Nothing
        Select Case lCompCodeType
            Case "I"
                rows = IAEAFacilityAttachTable.Select("MaterialType = '" & GenericMaterialType & "' And IAEACompCode = '" & lIAEACompCode & "' AND KeyMeasurementPoint = '" & lKeyMeasurementPoint & "' And KeyMeasurementPointStartDate <= '" & lInventoryDate.ToShortDateString & "' And KeyMeasurementPointEndDate >= '" & lInventoryDate.ToShortDateString & "'")
            Case "F"
                rows = IAEAFacilityAttachTable.Select("MaterialType = '" & GenericMaterialType & "' And FacCompCode = '" & lFacCompCode & "' And KeyMeasurementPoint = '" & lKeyMeasurementPoint & "' And KeyMeasurementPointStartDate <= '" & lInventoryDate.ToShortDateString & "' And KeyMeasurementPointEndDate >= '" & lInventoryDate.ToShortDateString & "'")
            Case Else
                rows = IAEAFacilityAttachTable.Select("MaterialType = '" & GenericMaterialType & "' And IAEACompCode = ''  AND KeyMeasurementPoint = '" & lKeyMeasurementPoint & "' And KeyMeasurementPointStartDate <= '" & lInventoryDate.ToShortDateString & "' And KeyMeasurementPointEndDate >= '" & lInventoryDate.ToShortDateString & "'")
        End Select
        If rows Is Nothing OrElse rows.Length = 0 Then
            Return False
        Else
            If GetStringValue(rows(0), "KeyMeasurementPoint").Length > 0 Then
                Return True
            Else
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Same match as the dated overload without the KMP date window, so it answers whether the code
    ''' and key measurement point pair exists at all for the generic material type.
    ''' </summary>
    Private Function IAEA_KMP(ByVal lRIS As String, ByVal lMaterialType As String, ByVal lCompCodeType As String, ByVal lFacCompCode As String, ByVal lIAEACompCode As String, ByVal lKeyMeasurementPoint As String) As Boolean
        Dim rows() As DataRow = Nothing
        Select Case lCompCodeType
            Case "I"
                rows = IAEAFacilityAttachTable.Select("MaterialType = '" & GenericMaterialType & "' And IAEACompCode = '" & lIAEACompCode & "' AND KeyMeasurementPoint = '" & lKeyMeasurementPoint & "'")
            Case "F"
                rows = IAEAFacilityAttachTable.Select("MaterialType = '" & GenericMaterialType & "' And FacCompCode = '" & lFacCompCode & "' And KeyMeasurementPoint = '" & lKeyMeasurementPoint & "'")
            Case Else
                rows = IAEAFacilityAttachTable.Select("MaterialType = '" & GenericMaterialType & "' And IAEACompCode = '' AND KeyMeasurementPoint = '" & lKeyMeasurementPoint & "'")
        End Select
        If rows Is Nothing OrElse rows.Length = 0 Then
            Return False
        Else
            If GetStringValue(rows(0), "KeyMeasurementPoint").Length > 0 Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' lMeasurementMethod is ByRef and the matching rows' methods are appended to the caller's
    ''' variable, so callers pass it empty.
    ''' The result is True when at least one attachment row matches the material type, the code
    ''' selected by lCompCodeType, the key measurement point, and an inventory date inside the
    ''' material type start and end dates.
    ''' </summary>
    Private Function IAEA_KMP_MM(ByVal lRIS As String, ByVal lMaterialType As String, ByVal lCompCodeType As String, ByVal lFacCompCode As String, ByVal lIAEACompCode As String, ByVal lKeyMeasurementPoint As String, ByRef lMeasurementMethod As String, ByVal lInventoryDate As Date) As Boolean
        Dim rows() As DataRow = Nothing
        Select Case lCompCodeType
            Case "I"
                rows = IAEAFacilityAttachTable.Select("MaterialType = '" & GenericMaterialType & "' And IAEACompCode = '" & lIAEACompCode & "' AND KeyMeasurementPoint = '" & lKeyMeasurementPoint & "' And MaterialTypeStartDate <= '" & lInventoryDate.ToShortDateString & "' And MaterialTypeEndDate >= '" & lInventoryDate.ToShortDateString & "'")
            Case "F"
                rows = IAEAFacilityAttachTable.Select("MaterialType = '" & GenericMaterialType & "' And FacCompCode = '" & lFacCompCode & "' AND KeyMeasurementPoint = '" & lKeyMeasurementPoint & "' And MaterialTypeStartDate <= '" & lInventoryDate.ToShortDateString & "' And MaterialTypeEndDate >= '" & lInventoryDate.ToShortDateString & "'")
            Case Else
                rows = IAEAFacilityAttachTable.Select("MaterialType = '" & GenericMaterialType & "' And IAEACompCode = '' AND KeyMeasurementPoint = '" & lKeyMeasurementPoint & "' And MaterialTypeStartDate <= '" & lInventoryDate.ToShortDateString & "' And MaterialTypeEndDate >= '" & lInventoryDate.ToShortDateString & "'")
        End Select
        ' Select returns an empty array when nothing matches, so the loop then adds nothing.
        ' Example: rows with methods A and B and an empty incoming list give "A, B"; a list
        ' already holding "A" gives "A, A, B".
        For Each row As DataRow In rows
            If lMeasurementMethod.Length > 0 Then
                lMeasurementMethod = lMeasurementMethod & ", " & row("MeasurementMethod").ToString
            Else
                lMeasurementMethod = row("MeasurementMethod").ToString
            End If
        Next
        If rows Is Nothing OrElse rows.Length = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Undated counterpart of the overload above: it appends the MeasurementMethod of every row
    ''' matching the generic material type, the selected code and the key measurement point,
    ''' whatever the material type dates, and returns True when at least one row matches. Callers
    ''' run it first to tell a missing pair from a pair outside its dates.
    ''' </summary>
    Private Function IAEA_KMP_MM(ByVal lRIS As String, ByVal lMaterialType As String, ByVal lCompCodeType As String, ByVal lFacCompCode As String, ByVal lIAEACompCode As String, ByVal lKeyMeasurementPoint As String, ByRef lMeasurementMethod As String) As Boolean
        Dim rows() As DataRow = Nothing
        Select Case lCompCodeType
            Case "I"
                rows = IAEAFacilityAttachTable.Select("MaterialType = '" & GenericMaterialType & "' And IAEACompCode = '" & lIAEACompCode & "' AND KeyMeasurementPoint = '" & lKeyMeasurementPoint & "'")

            Case "F"
                rows = IAEAFacilityAttachTable.Select("MaterialType = '" & GenericMaterialType & "' And FacCompCode = '" & lFacCompCode & "' AND KeyMeasurementPoint = '" & lKeyMeasurementPoint & "'")
            Case Else
                rows = IAEAFacilityAttachTable.Select("MaterialType = '" & GenericMaterialType & "' And IAEACompCode = '' AND KeyMeasurementPoint = '" & lKeyMeasurementPoint & "'")
        End Select
        For Each row As DataRow In rows
            If lMeasurementMethod.Length > 0 Then
                lMeasurementMethod = lMeasurementMethod & ", " & row("MeasurementMethod").ToString
            Else
                lMeasurementMethod = row("MeasurementMethod").ToString
            End If
        Next
        If rows Is Nothing OrElse rows.Length = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Returns the reverse of a match: True when no attachment row for the current
    ''' GenericMaterialType and the selected code has material type dates enclosing the inventory
    ''' date, False when one does. ValidateCompCode logs the not-allowed-for-IAEA error only when
    ''' this is True and the material type is IAEA attached.
    ''' </summary>
    Private Function IAEA_MT(ByVal lRIS As String, ByVal lMaterialType As String, ByVal lCompCodetype As String, ByVal lFacCompCode As String, ByVal lIAEACompCode As String, ByVal lInventoryDate As Date) As Boolean
        Dim rows() As DataRow = Nothing
        Select Case lCompCodetype
            Case "I"
                rows = IAEAFacilityAttachTable.Select("MaterialType = '" & GenericMaterialType & "' And IAEACompCode = '" & lIAEACompCode & "' AND MaterialTypeStartDate <= '" & lInventoryDate.ToShortDateString & "' And MaterialTypeEndDate >= '" & lInventoryDate.ToShortDateString & "'")
            Case "F"
                rows = IAEAFacilityAttachTable.Select("MaterialType = '" & GenericMaterialType & "' And FacCompCode = '" & lFacCompCode & "' AND MaterialTypeStartDate <= '" & lInventoryDate.ToShortDateString & "' And MaterialTypeEndDate >= '" & lInventoryDate.ToShortDateString & "'")
            Case Else
                rows = IAEAFacilityAttachTable.Select("MaterialType = '" & GenericMaterialType & "' And IAEACompCode = '' AND MaterialTypeStartDate <= '" & lInventoryDate.ToShortDateString & "' And MaterialTypeEndDate >= '" & lInventoryDate.ToShortDateString & "'")
        End Select
        If rows Is Nothing OrElse rows.Length = 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Splits a comma list and compares each trimmed item with the trimmed method,
    ''' case-sensitively. Example: "NDA, DA" with "DA" gives True through the second item, while
    ''' "DA2" gives False because items are matched whole, not as substrings.
    ''' </summary>
    Private Function MethodListContains(ByVal methodList As String, ByVal method As String) As Boolean
        For Each item As String In methodList.Split(","c)
            If String.Equals(item.Trim(), method.Trim()) Then Return True
        Next
        Return False
    End Function
#End Region

#Region "Properties"

    Private Property invData() As DataSet
        Get
            Return mvarinvdata
        End Get
        Set(ByVal value As DataSet)
            mvarinvdata = value
        End Set
    End Property

    ''' <summary>
    ''' Loaded on first use and kept for the lifetime of the instance.
    ''' </summary>
    Private ReadOnly Property InventoryErrorCodeTable() As DataTable
        Get
            If mvarInventoryErrorCodeTable Is Nothing Then mvarInventoryErrorCodeTable = GetTable("InventoryErrorCode")
            Return mvarInventoryErrorCodeTable
        End Get
    End Property

    ''' <summary>
    ''' Loads the attachment collection filtered to the current RIS on first use, doubling single
    ''' quotes so a RIS containing one does not break the filter. SetReportDate drops this cache
    ''' when the RIS changes, so the next access reloads it.
    ''' </summary>
    Private ReadOnly Property IAEAFacilityAttachTable() As DataTable
        Get
            If mvarIAEAFacilityAttachTable Is Nothing Then
                mvarIAEAFacilityAttachTable = New DataTable
                mvarIAEAFacilityAttachments = New IAEAFacilityAttachment.Collection
                With mvarIAEAFacilityAttachments
                    .PreFilter = "RIS = '" & Replace(RIS, "'", "''") & "'"
                    .Refresh()
                    mvarIAEAFacilityAttachTable = .Table
                End With
            End If
            Return mvarIAEAFacilityAttachTable
        End Get
    End Property

    ''' <summary>
    ''' Rows for the current RIS and MaterialType, cached on first use and cleared together with the
    ''' attachment table in SetReportDate when the RIS changes.
    ''' </summary>
    Private ReadOnly Property IAEAFacilityAttachmentRows() As DataRow()
        Get
            If mvarIAEAFacilityAttachmentRows Is Nothing Then mvarIAEAFacilityAttachmentRows = IAEAFacilityAttachmentTable.Select("RIS = '" & RIS & "' And MaterialType = '" & MaterialType & "'")
            Return mvarIAEAFacilityAttachmentRows
        End Get
    End Property

    Private Property IsFirstConciseNote() As Boolean
        Get
            Return mvarIsFirstConciseNote
        End Get
        Set(ByVal value As Boolean)
            mvarIsFirstConciseNote = value
        End Set
    End Property

    Private Property PreviousConciseNoteLineNumber() As Integer
        Get
            Return mvarPreviousConciseNoteLineNumber
        End Get
        Set(ByVal value As Integer)
            mvarPreviousConciseNoteLineNumber = value
        End Set
    End Property

    ''' <summary>
    ''' True when any frame on the current call stack contains ValidateClick. It selects the
    ''' validate path throughout: lowest ProcessID, per element and isotope rows, the duplicate
    ''' sequence check and ValidateTotals. A stack trace is built on every read.
    ''' </summary>
    Private ReadOnly Property ValidatePressed() As Boolean
        Get
            Return My.Application.Info.StackTrace.Contains("ValidateClick")
        End Get
    End Property

#End Region

    Private Sub getDBName()
        If APPLICATIONNAME = "SAMS" Then
            SamsDB = True
        Else
            SamsDB = False
        End If
    End Sub

    ''' <summary>
    ''' Reads the previous inventory run through output parameters. A NULL output makes Convert
    ''' throw, and the caller wraps that as an CyviLio.
    ''' </summary>
    Private Sub GetPreviousRunNumberWorkDate()
        Dim Request As New ReportRequest("Get_ProcessRun")

        With Request
            .ProcedureName = "Get_ProcessRun"
            .Parameters.Add("RunNumber", PreviousRunNumber, ParameterDirection.Output)
            .Parameters.Add("WorkDate", PreviousWorkDate, ParameterDirection.Output)
            .Parameters.Add("RunType", "I")
        End With
        ' Runs the procedure; the two output values are read back from the request's parameters
        ' after the call.
        GetReport(Request)
        PreviousRunNumber = Convert.ToInt32(Request.Parameters("RunNumber").Value)
        PreviousWorkDate = Convert.ToDateTime(Request.Parameters("WorkDate").Value)
    End Sub

    ''' <summary>
    ''' Entry point. Table supplies the period rows; Data holds the INVENTORYMATERIAL,
    ''' INVENTORYELEMENT, INVENTORYISOTOPE, INVENTORYPROCESS and INVENTORYCONCISENOTES tables and an
    ''' optional CLRErrors table, and is handed to every LogInventoryError call. Any failure leaves
    ''' as a CyviLio.Obj whose text carries the RIS, date, material type and sequence number held in
    ''' the fields when it failed.
    ''' </summary>
    Public Sub ValidateInventory(ByRef Data As DataSet, ByVal Table As DataTable, ByVal RunNumber As Integer, ByVal WorkDate As Date)
        Dim WorkTable As New DataTable
        Dim InventoryPeriodIDs As New StringBuilder(1330)
        Dim MaterialTypes As New StringBuilder(1330)

        Try
            getDBName()
            Call GetPreviousRunNumberWorkDate()
            'SUMMARY ITEMS
            With WorkTable.Columns
                ' One WorkTable row per period, RIS and generic material type; TotInv adds detail
                ' weights to Elem and Iso and 899 summary weights to Elem899 and Iso899.
                .Add("InventoryPeriodID", Type.GetType("System.Int32"))
                .Add("RIS", Type.GetType("System.String"))
                .Add("MaterialID", Type.GetType("System.Int32"))
                .Add("GenericMaterialType", Type.GetType("System.String"))
                .Add("Elem", Type.GetType("System.Decimal"))
                .Add("Iso", Type.GetType("System.Decimal"))
                .Add("Elem899", Type.GetType("System.Decimal"))
                .Add("Iso899", Type.GetType("System.Decimal"))
            End With
            mvarinvdata = New DataSet
            mvarinvdata = Data
            Dim checkReportDate As Boolean = True
            For Each Irow As DataRow In Table.Rows

                checkReportDate = True
                If RowDeleted(Irow) Then
                    Continue For
                End If
                SetReportDate(Irow)
                ' Every material row of the period is processed in DataTable order; its errors are
                ' tagged with its SequenceNumber.
                For Each matlRow In invData.Tables("INVENTORYMATERIAL").Select("InventoryPeriodID = " & GetIntValue(Irow, "InventoryPeriodID").ToString)
                    SetMatlValues(matlRow)
                    ' A period dated after the current time logs a future date error for each of
                    ' its materials, against that material's ProcessID.
                    If InventoryDate > Now Then
                        LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_Inventory_Future_Date, SequenceNumber)

                    End If

                    ' CLR errors are copied before the ProcessID test, so they are logged even for
                    ' a material with no process rows.
                    PerformValidateCLRWork()
                    'Process ID zero indicates CLR Error Only
                    If DuplicateRecord = False And ProcessID <> 0 Then
                        ' The validate path checks each isotope under each element of the
                        ' material, so one material may run the rules and add to the totals
                        ' several times.
                        If ValidatePressed Then
                            For Each eleRow In invData.Tables("INVENTORYELEMENT").Select("MATERIALID = " & MaterialID.ToString)
                                SetElemValues(eleRow)
                                For Each isoRow In invData.Tables("INVENTORYISOTOPE").Select("ELEMENTID = " & ElementID.ToString)
                                    SetIsoValues(isoRow)
                                    PerformValidateInventoryWork(checkReportDate, WorkTable, InventoryPeriodIDs, MaterialTypes)
                                Next
                            Next
                        Else
                            ' SetElemValues and SetIsoValues read ElementID, ElementWeight,
                            ' IsotopeID, MaterialType, GenericMaterialType and both isotope
                            ' weights straight from the material row here, so that row must carry
                            ' those columns.
                            SetElemValues(matlRow)
                            SetIsoValues(matlRow)
                            PerformValidateInventoryWork(checkReportDate, WorkTable, InventoryPeriodIDs, MaterialTypes)
                        End If
                    End If
                Next matlRow
            Next Irow
            ' Totals are compared only on the validate path.
            If WorkTable.Rows.Count > 0 And ValidatePressed Then
                ValidateTotals(WorkTable)
            ElseIf InventoryPeriodIDs.Length > 0 Then
            End If
        Catch ex As CyviLio.Obj
            ' The routing records this method, and the error text gains the RIS, date, material
            ' type and sequence number of the row being processed when the error reached here.
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            ex.ErrorText &= vbCr & "RIS: " & RIS & " " & InventoryDate & " MT: " & MaterialType & " Seq#:" & SequenceNumber
            Throw ex
        Catch ex As Exception
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory Edit ValidateInventory Error: " & vbCr & " RIS: " & RIS & " " & InventoryDate & " MT: " & MaterialType & " Seq#:" & SequenceNumber, ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the rules for the current material and isotope in a fixed order: RIS and date first,
    ''' then the field rules, the concise notes, the weight rules and finally TotInv. For a
    ''' stand-alone concise note the field and weight rules are skipped, but its notes and totals
    ''' are still processed.
    ''' </summary>
    Private Sub PerformValidateInventoryWork(ByVal checkReportDate As Boolean, ByRef WorkTable As DataTable, ByRef InventoryPeriodIDs As StringBuilder, ByRef MaterialTypes As StringBuilder)
        Dim IsValidRISAndDate As Boolean = False

        RaiseEvent InventoryStatusMessage("  Checking - RIS: " & RIS & "  " & GenericMaterialType & " " & CompCode & " " & Project & " " & ElementWeight.ToString & " " & IsotopeWeight.ToString)
        Try
            ' checkReportDate arrives ByVal and ValidateInventory passes True on every call, so
            ' ValidateRIS and ValidateDate run for each isotope or material; clearing it below
            ' affects only this call. When ValidateRIS returns False, IsValidRISAndDate stays
            ' False and no rule below runs.
            If checkReportDate = True Then
                IsValidRISAndDate = ValidateRIS()
                If IsValidRISAndDate = True Then
                    ValidateDate()
                    checkReportDate = False
                End If
            End If

            If IsValidRISAndDate = True Then
                If Not StandAloneConciseNote Then
                    ValidateCompCode()
                    ValidateProjectNumber()
                    ValidateAnsiScrapCode()
                    ValidateUEACat()
                    ValidateUEAProduct()
                    ValidateOwnerCode()
                    ValidateBatchID()
                    ValidateNumberOfItems()
                    ValidateKeyMeasurementPoint()
                    ValidateMeasurementBasis()
                    ValidateOtherKeyMeasurementPoint()
                    ValidateMeasurementMethod()
                    ValidateScrapCode()
                    ValidateSequenceNumber()
                End If
                ' Notes are checked from the start for each call; IsFirstConciseNote and
                ' PreviousConciseNoteLineNumber carry the previous note into ValidateConciseNotes.
                IsFirstConciseNote = True
                PreviousConciseNoteLineNumber = 0

                ' The notes come from INVENTORYCONCISENOTES for the current MaterialID, and conRow
                ' is the class field that ValidateConciseNotes reads.
                For Each conRow In invData.Tables("INVENTORYCONCISENOTES").Select("MATERIALID = " & MaterialID.ToString, "MaterialID")
                    ' SortBy CCN.MaterialID
                    ValidateConciseNotes(IsFirstConciseNote, PreviousConciseNoteLineNumber)
                    IsFirstConciseNote = False
                    PreviousConciseNoteLineNumber = GetIntValue(conRow, "LineNumber")
                Next
                If Not StandAloneConciseNote Then
                    ValidateElementWeight()
                    ValidateMaterialType()
                    ValidateIsotopeWeight()
                    ValidateWeightPercentIsotope()
                End If
                ' Both branches add to the totals; only the non-validate path also records the
                ' period id and generic type in comma lists, adding a value only when the text
                ' does not already contain it.
                If ValidatePressed Then
                    TotInv(WorkTable, ElementWeight, IsotopeWeight)
                Else
                    TotInv(WorkTable, ElementWeight, IsotopeWeight)

                    If InventoryPeriodIDs.Length = 0 Then
                        InventoryPeriodIDs.Append(InventoryPeriodID.ToString)
                    Else
                        If Not InventoryPeriodIDs.ToString.Contains(InventoryPeriodID.ToString) Then
                            InventoryPeriodIDs.Append(", " & InventoryPeriodID.ToString)
                        End If
                    End If

                    If MaterialTypes.Length = 0 Then
                        MaterialTypes.Append(GenericMaterialType)
                    Else
                        If Not MaterialTypes.ToString.Contains(GenericMaterialType) Then
                            MaterialTypes.Append(", " & GenericMaterialType)
                        End If
                    End If
                End If
            End If
        Catch ex As CyviLio.Obj
            ' Errors already wrapped keep their text and gain this method in their routing; any
            ' other exception is wrapped with its message, so a failure leaves the rule methods as
            ' a CyviLio.Obj.
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory Edit PerformValidateInventoryWork Error: ", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies each CLRErrors row of the current material into the detail log with the row's own
    ''' ProcessID and ErrorID. For an 899 material, a CLR row with ProcessID 102 also logs an 899
    ''' summary repeat error. A material without an INVENTORYMATERIAL row logs nothing, and a data
    ''' set without CLRErrors is skipped.
    ''' </summary>
    Private Sub PerformValidateCLRWork()
        If Not invData.Tables("CLRErrors") Is Nothing Then
            For Each CLRRow As DataRow In invData.Tables("CLRErrors").Select("MaterialID = " & MaterialID.ToString)
                If invData.Tables("InventoryMaterial").Select("MaterialID = " & MaterialID.ToString & " And CompCode = '899'").Length > 0 Then
                    LogInventoryError(invData, ProcessDetailTable, CInt(CLRRow("ProcessID")), CInt(CLRRow("ErrorID")), SequenceNumber)
                    If CInt(CLRRow("ProcessID")) = 102 Then
                        LogInventoryError(invData, ProcessDetailTable, CInt(CLRRow("ProcessID")), ILEX.Facility_Inventory_899_Summary_Repeat, SequenceNumber)
                    End If
                Else
                    If invData.Tables("InventoryMaterial").Select("MaterialID = " & MaterialID.ToString & " And CompCode <> '899'").Length > 0 Then
                        LogInventoryError(invData, ProcessDetailTable, CInt(CLRRow("ProcessID")), CInt(CLRRow("ErrorID")), SequenceNumber)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds one weight pair to the WorkTable row for the current period, RIS and generic material
    ''' type, creating the row on first use with the current MaterialID. Example: in one group a
    ''' detail row of 10 and 2 followed by an 899 row of 10 and 2 gives Elem 10, Iso 2, Elem899 10
    ''' and Iso899 2, which ValidateTotals treats as balanced.
    ''' </summary>
    Private Sub TotInv(ByRef WorkTable As DataTable, ByVal ElWt As Decimal, ByVal IsWt As Decimal)
        Dim ElemTot As Decimal
        Dim IsoTot As Decimal
        Dim Elem899Tot As Decimal
        Dim Iso899Tot As Decimal
        Dim Add As Boolean = True

        Try
            Select Case CompCode
                Case "899"
                    Elem899Tot += ElWt
                    Iso899Tot += IsWt
                Case Else
                    ElemTot += ElWt
                    IsoTot += IsWt
            End Select
            ' Rows are added only when none matches the key, so this loop updates at most the one
            ' row created earlier.
            For Each Wrow As DataRow In WorkTable.Select("InventoryPeriodID = " & InventoryPeriodID.ToString & " and RIS = '" & RIS & "' and GenericMaterialType = '" & GenericMaterialType & "'")
                Add = False
                With Wrow
                    .Item("Elem") = GetNumericValue(Wrow, "Elem") + ElemTot
                    .Item("Iso") = GetNumericValue(Wrow, "Iso") + IsoTot
                    .Item("Elem899") = GetNumericValue(Wrow, "Elem899") + Elem899Tot
                    .Item("Iso899") = GetNumericValue(Wrow, "Iso899") + Iso899Tot
                End With
            Next
            If Add Then WorkTable.Rows.Add(New Object() {InventoryPeriodID, RIS, MaterialID, GenericMaterialType, ElemTot, IsoTot, Elem899Tot, Iso899Tot})
        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory Edit TotInv Error: ", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reports each group whose detail and 899 sums differ. The group's MaterialID is the material
    ''' that created the row, and its errors go to that material's first process row, ordered by
    ''' latest WorkDate, then latest RunNumber, then lowest ProcessID. A group with no 899 weight
    ''' gets the excess error; otherwise the mismatch and summary repeat errors are logged only when
    ''' that material is itself 899. Example: Elem 12 against Elem899 10, created by a detail
    ''' material, logs nothing.
    ''' </summary>
    Private Sub ValidateTotals(ByRef WorkTable As DataTable)
        Dim rows(), rows2() As DataRow
        ' This local shadows the MaterialID field, so the field keeps the last processed material.
        Dim MaterialID As Integer
        Try
            rows = WorkTable.Select("Elem  <> Elem899 or Iso <> Iso899")
            For Each row As DataRow In rows
                MaterialID = GetIntValue(row, "MaterialID")
                rows2 = invData.Tables("INVENTORYMATERIAL").Select("MATERIALID = " & MaterialID)
                For Each mrow In rows2
                    For Each prow As DataRow In invData.Tables("INVENTORYPROCESS").Select("MATERIALID = " & MaterialID, "WorkDate Desc, RunNumber Desc, ProcessID Asc")
                        If GetNumericValue(row, "Elem899") = 0 And GetNumericValue(row, "Iso899") = 0 Then
                            LogInventoryError(invData, ProcessDetailTable, GetIntValue(prow, "ProcessID"), ILEX.Facility_Inventory_Sum_Excess_Nine_99, mrow("SequenceNumber"))
                        ElseIf String.Equals(CStr(mrow("CompCode")), "899") Then
                            LogInventoryError(invData, ProcessDetailTable, GetIntValue(prow, "ProcessID"), ILEX.Facility_Inventory_Sum_Nine_99, mrow("SequenceNumber"))
                            LogInventoryError(invData, ProcessDetailTable, GetIntValue(prow, "ProcessID"), ILEX.Facility_Inventory_899_Summary_Repeat, mrow("SequenceNumber"))
                        End If
                        Exit For
                    Next
                Next
            Next
        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory Edit ValidateTotals Error: ", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False only for a RIS missing from the RIS table, after logging it with sequence 0;
    ''' PerformValidateInventoryWork then skips every other rule. A RIS whose inventory status is
    ''' not A is logged only when the period data is generated (G), and the function still returns
    ''' True.
    ''' </summary>
    Private Function ValidateRIS() As Boolean
        Try
            If Not IsValidRIS Then
                LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Other_Not_On_RIS_File, 0)
                ValidateRIS = False
                Exit Function
            End If
            If GetRISValue(RIS, "StatusInventory") <> "A" And GeneratedData = "G" Then
                LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_Reporting_Unit_RIS_Invalid, 0)
            End If

            Return True
        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory Edit ValidateRIS Error: ", ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' IAEA-selected and NRC reporting units and the SAMS database are exempt. All others must
    ''' report on the last day of a month.
    ''' </summary>
    Private Sub ValidateDate()

        Try
            If IsIAEAAttachedRIS_Selected Then
                Exit Sub
            End If
            If NRCRIS Then
                Exit Sub
            ElseIf Month(InventoryDate) = Month(InventoryDate.AddDays(1)) AndAlso Not SamsDB Then
                LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_Reporting_Unit_Invalid_Month, 0)

            ElseIf Day(InventoryDate) = (Date.DaysInMonth(InventoryDate.Year, InventoryDate.Month)) Then
            ElseIf Not SamsDB Then
                LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_Reporting_Unit_Invalid_Month, 0)
            End If
        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory Edit ValidateDate Error: ", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the current comp code against the RIS, its category, IAEA status, generated flag and
    ''' owner. 899 summary rows skip the whole method. A comp code missing from the comp code table
    ''' with no ANSI scrap code logs error 10 and skips the main block, but the NRC owner and
    ''' facility code checks at the end still run.
    ''' </summary>
    Private Sub ValidateCompCode()
        Dim ErrorStr As String = ""


        Try
            If Trim(CompCode) = "899" Then
                Exit Sub
            End If

            If AnsiScrapCode.TrimEnd = "" AndAlso ValueDoesNotExistsInCompCodeTable = True Then
                LogInventoryError(invData, ProcessDetailTable, ProcessID, 10, SequenceNumber)
            Else

                If Trim(CompCode) <> "" Then
                    ' Error 14 is logged once per non-digit character when the RIS is not IAEA
                    ' selected. Example: "9A1" logs one error and "AB" logs two.
                    For i = 0 To Trim(CompCode).Length - 1
                        If Not (Char.IsDigit(Char.Parse(Trim(CompCode).Substring(i, 1)))) Then
                            If IsIAEAAttachedRIS_Selected = False Then
                                LogInventoryError(invData, ProcessDetailTable, ProcessID, 14, SequenceNumber)
                            End If
                        End If
                    Next
                End If
                If Trim(CompCode) = "" And IsIAEAAttachedRIS_Selected = False Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, 14, SequenceNumber)
                End If

                If CompCode = "991" Then
                    If Not GeneratedData.Equals("G") Then
                        LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_Not_Direct_Entry, SequenceNumber)
                    End If
                End If

                ' For a DOE RIS longer than four characters whose fourth character is A, G, H, I,
                ' L or R, a comp code outside 955 to 969 is logged as DOE reportable, unless the
                ' RIS starts with ORF or ORK and the comp code is 791.
                If DOERIS Then
                    If Not (Between(CompCode, "955", "969", "STRING")) Then
                        If RIS.Length > 4 Then
                            If "AGHILR".IndexOf(RIS.Substring(3, 1)) <> -1 Then
                                If Not (("ORF,ORK".IndexOf(RIS.Substring(0, 3)) <> -1) AndAlso Trim(CompCode).Equals("791")) Then
                                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_DOE_873_Reportable, SequenceNumber)
                                End If
                            End If
                        End If
                    End If
                End If

                ' The comp code's InventoryRestrictCode limits which RIS categories may use it.
                ' Most cases require RISCategory to be one of the listed letters; G instead
                ' forbids 9, V and W, W requires RIS AAA, and A and U also test the RIS text.
                ' IndexOf of an empty string is 0, so an empty RISCategory passes the membership
                ' tests and fails case G.
                Select Case CompCode_InventoryRestrictCode
                    Case "L"
                        If Not ("ELWZ".IndexOf(RISCategory) <> -1) Then LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_Material_Conflict, SequenceNumber)
                    Case "W"
                        If Not (RIS = "AAA") Then LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_Material_Conflict, SequenceNumber)
                    Case "V"
                        If Not ("VW".IndexOf(RISCategory) <> -1) Then LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_Material_Conflict, SequenceNumber)
                    Case "B"
                        If Not ("CVW".IndexOf(RISCategory) <> -1) Then LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_Material_Conflict, SequenceNumber)
                    Case "E"
                        If Not ("CLES".IndexOf(RISCategory) <> -1) Then LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_Material_Conflict, SequenceNumber)
                    Case "A"
                        If Not ("A".Equals(RIS.Substring(0, 1))) Then
                            LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_Material_Conflict, SequenceNumber)
                        End If
                        ' Example for case A: RIS AAAX passes both tests, PAAX fails only the
                        ' first, and ABCX fails both and logs the conflict twice.
                        If Not (RIS.Substring(1, 2).Equals("AA")) Or "AP".IndexOf(RIS.Substring(0, 1)) = -1 Then
                            LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_Material_Conflict, SequenceNumber)
                        End If

                    Case "C"
                        If "CV".IndexOf(RISCategory) = -1 Then
                            LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_Material_Conflict, SequenceNumber)
                        End If
                    Case "D"
                        If "CIVSRF".IndexOf(RISCategory) = -1 Then
                            LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_Material_Conflict, SequenceNumber)
                        End If
                    Case "F"
                        If "ISRF".IndexOf(RISCategory) = -1 Then
                            LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_Material_Conflict, SequenceNumber)
                        End If
                    Case "G"
                        If "9VW".IndexOf(RISCategory) <> -1 Then
                            LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_Material_Conflict, SequenceNumber)
                        End If
                    Case "R"
                        If "ELWSZRF".IndexOf(RISCategory) = -1 Then
                            LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_Material_Conflict, SequenceNumber)
                        End If
                    Case "S"
                        If "ESCVT".IndexOf(RISCategory) = -1 Then
                            LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_Material_Conflict, SequenceNumber)
                        End If
                    Case "U"
                        If ("ET".IndexOf(RISCategory) = -1) AndAlso ("FXA,FXC,FYC".IndexOf(RIS.Substring(0, 3)) = -1) Then
                            LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_Material_Conflict, SequenceNumber)
                        End If
                    Case "Z"
                        If Not RISCategory.Equals("9") Then
                            LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_Material_Conflict, SequenceNumber)
                        End If
                End Select

                ' Applicability checks apply only when the RIS and generic material type are not
                ' IAEA selected for the date: G, H, T, X, Z and an empty value always log; C, F, K
                ' and M log unless the data is generated; R and S log only when it is generated.
                If Not IsIAEAAttachedRISDate_Selected Then

                    Select Case CompCode_InventoryApplicability
                        Case "G", "H", "T", "X", "Z", ""
                            LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_Not_In_Scrap_Code, SequenceNumber)
                        Case "C", "F", "K", "M"
                            If GeneratedData <> "G" Then LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_Not_In_Scrap_Code, SequenceNumber)
                        Case "R", "S"  'IAEA Gen Draw
                            If GeneratedData = "G" Then LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_Not_In_Scrap_Code, SequenceNumber)
                    End Select
                End If
                ' For an IAEA selected RIS whose material type is IAEA attached, a comp code with
                ' no attachment row for the material type on the inventory date is logged as not
                ' allowed for IAEA.
                If IsIAEAAttachedRIS_Selected = True Then
                    If IAEA_MT(RIS, GenericMaterialType, CompCodeType, FacilityCompCode, IAEACompCode, InventoryDate) = True And IsIAEAAttachedRIS_MT = True Then
                        LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Comp_Code_For_IAEA_Not_Allowed, SequenceNumber)
                    End If
                End If
            End If

            ' PadRight(1) turns an empty category or owner into a space, so IndexOf cannot match
            ' the empty string at position 0. Example: an NRC RIS of category C, owner H, not IAEA
            ' selected, with comp code 850 logs error 68; comp code 862 does not.
            If NRCRIS = True AndAlso "TS".IndexOf(RISCategory.PadRight(1)) = -1 AndAlso IsIAEAAttachedRIS_Selected = False AndAlso "HJR".IndexOf(OwnerCode.PadRight(1)) <> -1 _
                AndAlso Between(CompCode, "860", "866", "STRING") = False Then
                LogInventoryError(invData, ProcessDetailTable, ProcessID, 68, SequenceNumber)
            End If

            ' A RIS that is not IAEA selected must leave both the facility and the IAEA comp codes
            ' blank.
            If IsIAEAAttachedRIS_Selected = False Then
                If Not Trim(FacilityCompCode).Equals("") Or Not Trim(IAEACompCode).Equals("") Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Data_Not_Allowed_Facility_Code, SequenceNumber)
                End If
            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch
            ' This Catch has no variable and reads Err.Description, which holds the message of the
            ' caught exception.
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory ValidateCompCode Error:", Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' Applies the project rules around owner G. The CompCode &lt; "900" tests compare strings, so
    ''' "899" qualifies and "950" does not. Outside SAMS a missing or unknown project is required
    ''' and an expired one is logged; in SAMS only a blank project is required. A project on an
    ''' owner other than G is logged.
    ''' </summary>
    Private Sub ValidateProjectNumber()

        Try

            If OwnerCode = "G" AndAlso CompCode < "900" AndAlso (ProjectNotFound = True OrElse String.Equals(String.Empty, Trim(Project))) AndAlso SamsDB = False Then
                LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Material_Project_Required, SequenceNumber)
            End If

            If OwnerCode = "G" AndAlso CompCode < "900" AndAlso String.Equals(String.Empty, Trim(Project)) AndAlso SamsDB Then
                LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Material_Project_Required, SequenceNumber)
            End If

            If Not String.Equals(String.Empty, Trim(Project)) AndAlso Not OwnerCode = "G" Then
                LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Project_Requires_Owner_G, SequenceNumber)
            End If

            If ProjectNotFound = False AndAlso OwnerCode = "G" Then
                If Not IsProjectNumber_Valid = "VALID" AndAlso Not SamsDB Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Material_Project_No_Longer_Valid, SequenceNumber)
                End If
            End If

            ' Logs in two cases: category I, S, R or F with owner G and any project other than
            ' R50000000G; or project R50000000G with an owner other than G or a category outside
            ' those letters. Example: category S, owner G, project R50000000G passes; the same
            ' project under category C logs.
            If Not (("ISRF".IndexOf(RISCategory.PadRight(1)) = -1) OrElse (Project = "R50000000G") OrElse (Not OwnerCode.Equals("G"))) OrElse ((Project = "R50000000G") AndAlso ((Not OwnerCode.Equals("G")) OrElse ("ISRF".IndexOf(RISCategory.PadRight(1)) = -1))) Then
                LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Material_Conflicts_with_Project, SequenceNumber)
            End If


        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory ValidateProjectNumber Error:", Err.Description)
        End Try
    End Sub

    Private Sub ValidateAnsiScrapCode()

        Try
            ' A code is accepted when it exists in either the scrap code table or the comp code
            ' table. ValidateScrapCode logs the same error when the code is missing from the scrap
            ' code table, so a code missing from both tables is logged by both methods.
            If String.IsNullOrEmpty(AnsiScrapCode) = False Then
                If ValueDoesNotExistsInScrapCodeTable AndAlso AnsiValueDoesNotExistsInCompCodeTable Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Ansi_Scrap_Code_Invalid, SequenceNumber)
                    Exit Sub
                End If
            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory ValidateAnsiScrapCode Error:", Err.Description)
        End Try
    End Sub

    Private Sub ValidateUEACat()

        Try
            Dim cuea_cat As String = GetStringValue(matlRow, "cuea_cat")
            If Trim(cuea_cat).Length <> 0 Then
            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory ValidateUEACat Error:", Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' A nonempty cuea_prod on the current material row is logged for inventory dates on or after
    ''' the fixed date in the code; earlier dates accept it.
    ''' </summary>
    Private Sub ValidateUEAProduct()
        Try
            Dim cuea_prod As String = GetStringValue(matlRow, "cuea_prod")

            If Not String.Equals(String.Empty, Trim(cuea_prod)) AndAlso Not (InventoryDate < New Date(1986, 10, 1)) Then
                LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Ueaact_Product_Code_Invalid, SequenceNumber)
            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory ValidateUEAProduct Error:", Err.Description)
        End Try

    End Sub

    Private Sub ValidateOwnerCode()
        Try
            ' Error 47 is logged when OwnerCode is not found in "GJ"; since IndexOf of an empty
            ' string is 0, an empty owner passes here.
            If Not "GJ".IndexOf(OwnerCode) <> -1 Then
                LogInventoryError(invData, ProcessDetailTable, ProcessID, 47, SequenceNumber)
            End If
            ' Error 48 covers three cases: an owner on a comp code between 899 and 998 when the
            ' category is not C or V, no owner on a comp code outside that range, and any owner on
            ' comp code 899. Example: comp code 899 with owner G logs 48 through the third case
            ' whatever the category.
            If (Not String.Equals(String.Empty, OwnerCode) AndAlso Between(CompCode, "899", "998", "STRING") AndAlso "CV".IndexOf(RISCategory.PadRight(1)) = -1) OrElse (String.Equals(String.Empty, OwnerCode.Trim) AndAlso Not Between(CompCode, "899", "998", "STRING")) OrElse (Not String.Equals(String.Empty, OwnerCode) AndAlso CompCode.TrimEnd = "899") Then
                LogInventoryError(invData, ProcessDetailTable, ProcessID, 48, SequenceNumber)
            End If

            ' Owners other than blank, G or J are rejected only for inventory dates on or after
            ' the fixed date in the code.
            If Not " GJ".IndexOf(OwnerCode) <> -1 Then
                If Not InventoryDate < New Date(2003, 10, 1) Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Other_Owner_Not_Allowed, SequenceNumber)
                End If
            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory ValidateOwnerCode Error:", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' For an IAEA selected RIS, each non-899 material needs a batch number that is neither blank
    ''' nor sixteen zeros; both cases log error 53.
    ''' </summary>
    Private Sub ValidateBatchID()

        Try
            Dim BatchNumber As String = GetStringValue(matlRow, "BatchNumber")
            If CompCode = "899" Then
                Exit Sub
            End If
            If IsIAEAAttachedRIS_Selected = True Then
                If String.Equals(String.Empty, Trim(BatchNumber)) Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, 53, SequenceNumber)
                ElseIf Trim(BatchNumber) = "0000000000000000" Then

                    LogInventoryError(invData, ProcessDetailTable, ProcessID, 53, SequenceNumber)
                End If
            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory ValidateBatchID Error:", Err.Description)
        End Try


    End Sub

    ''' <summary>
    ''' For an IAEA selected RIS each non-899 material needs a nonzero item count, or error 55 is
    ''' logged.
    ''' </summary>
    Private Sub ValidateNumberOfItems()

        Try
            Dim NumberOfItems As Integer = GetIntValue(matlRow, "NumberOfItems")

            If CompCode = "899" Then
                Exit Sub
            End If

            If IsIAEAAttachedRIS_Selected = True Then
                If NumberOfItems = 0 Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, 55, SequenceNumber)
                End If
            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory ValidateNumberOfItems Error:", Err.Description)
        End Try


    End Sub

    ''' <summary>
    ''' Applies to non-899 materials and uses the plain IAEA attached flag. A KMP on a RIS that is
    ''' not attached, or a missing KMP on one that is, logs error 57. For an attached RIS the pair
    ''' of generic material type and KMP must exist in the attachment rows, first on any date and
    ''' then within the material type dates; both failures log the same missing-IAEA error.
    ''' </summary>
    Private Sub ValidateKeyMeasurementPoint()  '--MeasureMethod

        Try
            If CompCode = "899" Then
                Exit Sub
            End If

            If Not String.Equals(String.Empty, KeyMeasurementPoint.Trim()) Then
                If IsIAEAAttachedRIS <> True Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, 57, SequenceNumber)
                End If
            End If

            If IsIAEAAttachedRIS Then
                '- Must have a Key Measurement Point
                If String.Equals(String.Empty, KeyMeasurementPoint.Trim()) Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, 57, SequenceNumber)
                End If

                '- Material Type/KMP must be in IAEA Facility Attachment!
                myMeasurementMethods = ""
                ' The list is emptied before the first call because IAEA_KMP_MM appends to it; the
                ' dated call appends after the undated one.
                If IAEA_KMP_MM(RIS, GenericMaterialType, CompCodeType, FacilityCompCode, IAEACompCode, KeyMeasurementPoint, myMeasurementMethods) = False Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Key_Measurement_Point_Missing_IAEA, SequenceNumber)
                Else ' '+ Second call passed; check for 'Material Type Start/End' Date Test.
                    If IAEA_KMP_MM(RIS, GenericMaterialType, CompCodeType, FacilityCompCode, IAEACompCode, KeyMeasurementPoint, myMeasurementMethods, InventoryDate) = False Then
                        LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Key_Measurement_Point_Missing_IAEA, SequenceNumber)
                    End If
                End If
            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory ValidateKeyMeasurementPoint Error:", Err.Description)
        End Try

    End Sub

    ''' <summary>
    ''' For non-899 materials the basis must be blank unless the RIS is IAEA attached, and present
    ''' when it is; both violations log the same error.
    ''' </summary>
    Private Sub ValidateMeasurementBasis()

        Try
            If CompCode = "899" Then
                Exit Sub
            End If
            If Not String.Equals(String.Empty, MeasurementBasis.Trim()) Then
                If IsIAEAAttachedRIS <> True Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Measurement_Meth_Basis_Invalid, SequenceNumber)
                End If
            End If

            If IsIAEAAttachedRIS = True Then
                If String.Equals(String.Empty, MeasurementBasis.Trim()) Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Measurement_Meth_Basis_Invalid, SequenceNumber)
                End If
            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory ValidateMeasurementBasis Error:", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Another KMP is allowed only for an IAEA selected RIS, and there only with measurement basis
    ''' M. Every non-letter character logs an invalid-characters error, one per character, whatever
    ''' the IAEA status. Example: "AB1" logs once.
    ''' </summary>
    Private Sub ValidateOtherKeyMeasurementPoint()

        Try
            Dim OtherKeyMeasurementPoint As String = GetStringValue(matlRow, "OtherKeyMeasurementPoint")

            If CompCode = "899" Then
                Exit Sub
            End If
            If Not String.Equals(String.Empty, OtherKeyMeasurementPoint.Trim()) Then
                If IsIAEAAttachedRIS_Selected <> True Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Other_Key_Measure_Point_Invalid, SequenceNumber)
                End If
            End If

            If IsIAEAAttachedRIS_Selected = True Then
                If Not String.Equals(String.Empty, OtherKeyMeasurementPoint.Trim()) Then
                    If Not String.Equals(MeasurementBasis, "M") Then
                        LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Other_Key_Measure_Point_Invalid, SequenceNumber)
                    End If
                End If
            End If

            If Not String.Equals(String.Empty, OtherKeyMeasurementPoint.Trim()) Then
                For i = 0 To Trim(OtherKeyMeasurementPoint).Length - 1
                    If Not (Char.IsLetter(Char.Parse(OtherKeyMeasurementPoint.Substring(i, 1)))) Then
                        LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Other_Key_Meas_Point_Invalid_Chars, SequenceNumber)
                    End If
                Next
            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory ValidateOtherKeyMeasurementPoint Error:", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' A method is allowed only for an IAEA selected RIS with basis M or T. When both hold, the
    ''' method must be one of those listed by the attachment rows for the generic material type and
    ''' KMP on the inventory date. An empty basis also passes the M or T test, because IndexOf of an
    ''' empty string is 0.
    ''' </summary>
    Private Sub ValidateMeasurementMethod()

        Try
            If CompCode = "899" Then
                Exit Sub

            End If

            If Not String.Equals(String.Empty, MeasurementMethod.Trim()) Then
                If IsIAEAAttachedRIS_Selected <> True Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Measure_Method_Invalid, SequenceNumber)
                End If
            End If

            If IsIAEAAttachedRIS_Selected = True Then
                If Not String.Equals(String.Empty, MeasurementMethod.Trim()) Then
                    If Not "MT".IndexOf(MeasurementBasis.Trim()) <> -1 Then
                        LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Measure_Method_Invalid, SequenceNumber)
                    End If
                End If
            End If

            If IsIAEAAttachedRIS_Selected AndAlso "MT".IndexOf(MeasurementBasis.Trim()) <> -1 AndAlso Not (String.Equals((String.Empty), MeasurementMethod.Trim())) Then

                ' The attachment methods are collected into a local, so MeasurementMethod keeps the
                ' reported value and is compared with the methods of the rows matching on the
                ' inventory date.
                Dim attachedMethods As String = ""
                If IAEA_KMP_MM(RIS, GenericMaterialType, CompCodeType, FacilityCompCode, IAEACompCode, KeyMeasurementPoint, attachedMethods) = False Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Measure_Method_Material_Conflict, SequenceNumber)
                Else ' '+ Second call passed; check for 'Material Type Start/End' Date Test.
                    attachedMethods = ""
                    If IAEA_KMP_MM(RIS, GenericMaterialType, CompCodeType, FacilityCompCode, IAEACompCode, KeyMeasurementPoint, attachedMethods, InventoryDate) = False Then
                        LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Measure_Method_Material_Conflict, SequenceNumber)
                    ElseIf Not MethodListContains(attachedMethods, MeasurementMethod) Then
                        LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Measure_Method_Material_Conflict, SequenceNumber)
                    End If
                End If
            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory ValidateMeasurementMethod Error:", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Usage decides which generic material types need no further check: U accepts 10 to 39, 81 and
    ''' 89; P accepts 40 to 42, 50 to 57 and 83. Outside those, error 70 is logged when the scrap
    ''' code is not valid for the usage on the inventory date. Any other usage, including empty,
    ''' logs both 70 and 71.
    ''' </summary>
    Private Sub ValidateScrapCode()
        Try
            If String.Equals(String.Empty, AnsiScrapCode) Then Exit Sub

            If ValueDoesNotExistsInScrapCodeTable = True Then
                LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Ansi_Scrap_Code_Invalid, SequenceNumber)
                Exit Sub
            End If

            If Usage.Equals("U") Then
                If Not (Between(GenericMaterialType, "10", "39", "STRING")) AndAlso Not (String.Equals(GenericMaterialType, "89")) AndAlso Not (String.Equals(GenericMaterialType, "81")) AndAlso ValueDoesNotExistsInScrapCode(AnsiScrapCode, Usage, InventoryDate) = True Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, 70, SequenceNumber)

                End If
            ElseIf Usage.Equals("P") Then
                If Not (Between(GenericMaterialType, "40", "42", "STRING")) AndAlso Not (Between(GenericMaterialType, "50", "57", "STRING")) AndAlso Not (String.Equals(GenericMaterialType, "83")) AndAlso ValueDoesNotExistsInScrapCode(AnsiScrapCode, Usage, InventoryDate) = True Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, 70, SequenceNumber)
                End If
            Else
                LogInventoryError(invData, ProcessDetailTable, ProcessID, 70, SequenceNumber)
                LogInventoryError(invData, ProcessDetailTable, ProcessID, 71, SequenceNumber)
            End If
        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory ValidateScrapCode Error:", Err.Description)
        End Try


    End Sub

    ''' <summary>
    ''' A zero sequence number is logged as required. On the validate path a sequence number shared
    ''' by several materials of the period is logged as a duplicate each time one of those materials
    ''' is checked.
    ''' </summary>
    Private Sub ValidateSequenceNumber()
        Try

            If SequenceNumber = 0 Then
                LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_Inventory_Sequence_Required, SequenceNumber) ' '- Sequence Missing
            End If

            If ValidatePressed Then
                If invData.Tables("INVENTORYMATERIAL").Select("InventoryPeriodID = " & InventoryPeriodID.ToString & " And SequenceNumber = " & SequenceNumber.ToString).Length > 1 Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_Inventory_Sequence_Duplicate, SequenceNumber)
                End If
            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory Edit ValidateSequenceNumber Error: ", ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Checks the isotope-to-element ratio against the material type's assay limits, then material
    ''' type validity, IAEA date selection, the generic type, RIS inventory validity and weight
    ''' applicability. An invalid material type ends the method after logging.
    ''' </summary>
    Private Sub ValidateMaterialType()

        Try

            ' The ratio check runs for owner G, or owner J on an NRC or non-DOE RIS, when both
            ' weights are nonzero and StrIndexOf does not return -1 for the generic type in its
            ' list.
            If (OwnerCode.PadRight(1) = "G" Or (OwnerCode = "J" AndAlso (NRCRIS = True Or Not DOERIS))) AndAlso (Not (ElementWeight = 0 Or IsotopeWeight = 0) AndAlso Not (StrIndexOf(GenericMaterialType, "10 20,40,60,83,89") = -1)) Then
                ' tol is 0.09 for generic type 83 and 0.9 otherwise. testlow and testup widen the
                ' ratio by tol on both weights, lowlow and lowup by 1.5 points. Example: element
                ' 100 and isotope 3 give testlow 3.94, testup 2.08, lowlow 1.5 and lowup 4.5;
                ' testlow is below lowup, so the error is logged if 4.5 is under the lower limit
                ' times 100, as with a lower limit of 0.05, or 1.5 is over the upper limit times
                ' 100.
                Dim tol As Decimal = IIf(String.Equals(GenericMaterialType, "83"), 0.09, 0.9)
                Dim testlow As Decimal
                Dim testup As Decimal
                Dim lowlow As Decimal
                Dim lowup As Decimal
                If ElementWeight <> 0 AndAlso (ElementWeight - tol) <> 0 AndAlso ((ElementWeight + tol) <> 0) Then
                    testlow = Math.Round(((Math.Abs(IsotopeWeight) + tol) / (Math.Abs(ElementWeight) - tol)) * 100, 2)
                    testup = Math.Round(((Math.Abs(IsotopeWeight) - tol) / (Math.Abs(ElementWeight) + tol)) * 100, 2)
                    lowup = CDec(Math.Round((Math.Abs(IsotopeWeight) / Math.Abs(ElementWeight)) * 100 + 1.5, 2))
                    lowlow = CDec(Math.Round((Math.Abs(IsotopeWeight) / Math.Abs(ElementWeight)) * 100 - 1.5, 2))
                Else
                    ' Reached when the element weight equals tol in size, such as 0.9 with tol
                    ' 0.9, which would divide by zero; all four bounds become 0 and are compared
                    ' with the limits as they are.
                    testlow = 0
                    testup = 0
                    lowup = 0
                    lowlow = 0
                End If

                ' The 1.5 point band is tested when it reaches above the tolerance band; otherwise
                ' the tolerance band is tested.
                If testlow < lowup Then
                    If lowup < tableLowerAssayLimit * 100 Or lowlow > tableUpperAssayLimit * 100 Then
                        LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Check_Element_Isotope_Weights, SequenceNumber)
                    End If
                Else
                    If testlow < tableLowerAssayLimit * 100 Or testup > tableUpperAssayLimit * 100 Then
                        LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Check_Element_Isotope_Weights, SequenceNumber)

                    End If
                End If


            End If

            If Not IsMaterialTypeFound(RISCategory, OwnerCode, MaterialType) Then

                LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Material_Type_Invalid, SequenceNumber)
                Exit Sub
            End If

            ' A RIS selected for IAEA must also be selected for the generic material type on the
            ' inventory date.
            If IsIAEAAttachedRIS_MT_Selected Then
                If Not (IsIAEAAttachedRISDate_Selected) Then LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Disp_Not_Authrz_IAEA_NRC_Date, SequenceNumber)
            End If

            ' An 899 summary must report its generic type as its material type; other rows with an
            ' owner other than H, J, R or U must use a generic type matching the material type
            ' table, unless the material type is E1 to E4.
            If Trim(CompCode) = "899" Then
                If MaterialType <> GenericMaterialType Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Material_Type_Type_Check_899, SequenceNumber)
                End If
            Else
                If Not ("HJRU".IndexOf(OwnerCode.PadRight(1)) <> -1) Then
                    If ((GenericMaterialType = tableGenericMaterialType AndAlso Not String.Equals(String.Empty, Trim(tableGenericMaterialType))) OrElse ("E1,E2,E3,E4".IndexOf(MaterialType.PadRight(2)) <> -1)) = False Then

                        LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Material_Type_Conflicts_With_Generic, SequenceNumber)
                    End If
                End If
            End If

            ' Error 1074 is logged outside SAMS when the stored procedure does not confirm the RIS
            ' and material type pair.
            If IsRISMaterialTypeInventoryValid(RIS, MaterialType) = False Then
                If SamsDB = False Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, 1074, SequenceNumber)
                End If
            End If

            ' When the RIS reporting unit marks both inventory and isotope weight applicability as
            ' T, the title checks are skipped; otherwise a nonzero weight whose material type has
            ' no title for it is not applicable.
            If GetRISReportingUnitsValue(RIS, MaterialType, InventoryDate, "InventoryApplicability") = "T" And GetRISReportingUnitsValue(RIS, MaterialType, InventoryDate, "ApplicableToIsotopeWt") = "T" Then
                Exit Sub
            Else
                If (String.Equals(String.Empty, tableElementWeightTitle) And ElementWeight <> 0) OrElse _
                    (String.Equals(String.Empty, tableIsotopeWeightTitle) And (IsotopeWeight <> 0)) Then

                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Material_Type_Not_Applicable, SequenceNumber)

                End If
            End If
        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory ValidateMaterialType Error:", Err.Description)
        End Try
    End Sub
    '---Check for Isotope Code against Material Type
    '********** Differences between VB6 and VB Net ************
    '     VB6 InStr(” 10 20,40,60,83,89″, Isotopedata.rows(0)(“GenericMaterialType”))
    '     VB.Net if Isotopedata.rows(0)(“GenericMaterialType”).IndexOf(”10 20,40,60,83,89″) Then Is not equivalent. 
    '     InStr returns the first character position when the substring is cotained in the parent string which is 1 for 
    '     the leading blank in string ” 10 20,40,60,83,89″.
    '     IndexOf returns 0 is equivalent to returning 1 in InStr. Therefore isotope data “30″ gives InStr a 3 and IndexOf a 2
    '     ********************************************************************************************
    Private Sub ValidateElementWeight()
        Try


            ' Both weights zero, or both exactly 0.000001, count as missing, except for an 899
            ' summary.
            If (ElementWeight = 0 And IsotopeWeight = 0) OrElse (CDbl(ElementWeight) = 0.000001 And CDbl(IsotopeWeight) = 0.000001) Then
                If Not (CompCode = "899") Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_Inventory_Weight_Missing_Invalid, SequenceNumber)
                End If
            End If
            ' For generic types 81, 82, 87 and 88 before the fixed date, error 24 is logged here
            ' and, when the element weight is also zero, again by the next check.
            If "81,82,87,88".IndexOf(GenericMaterialType.PadRight(2)) <> -1 Then
                If InventoryDate < New Date(2003, 10, 1) Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, 24, SequenceNumber)
                End If
            End If
            If Not (ElementWeight <> 0) AndAlso "81,82,87,88".IndexOf(GenericMaterialType.PadRight(2)) <> -1 AndAlso InventoryDate < New Date(2003, 10, 1) OrElse "47,48".IndexOf(GenericMaterialType.PadRight(2)) <> -1 AndAlso InventoryDate < New Date(2003, 10, 1) Then
                LogInventoryError(invData, ProcessDetailTable, ProcessID, 24, SequenceNumber)
            End If

            If (ElementWeight = 0) AndAlso (("47,48,86".IndexOf(GenericMaterialType.PadRight(2)) <> -1) AndAlso InventoryDate < New Date(2003, 10, 1)) Then
                LogInventoryError(invData, ProcessDetailTable, ProcessID, 24, SequenceNumber)
            End If

            ' Checks for Not 899 Summary values
            If Not String.Equals(CompCode, "899") Then
                ' Before the fixed date, a material type whose XNIN_EL_WT is zero must have no
                ' element weight, and one with a nonzero setting needs an element weight unless it
                ' is type 86; the 899 branch applies the same two tests.
                If tableXNIN_EL_WT = 0 AndAlso ElementWeight <> 0 AndAlso (InventoryDate < New Date(2003, 10, 1)) Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Element_Weight_Invalid, SequenceNumber)
                End If
                If tableXNIN_EL_WT <> 0 AndAlso ElementWeight = 0 AndAlso Not String.Equals(MaterialType, "86") AndAlso InventoryDate < New Date(2003, 10, 1) Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Element_Weight_Invalid, SequenceNumber)

                End If
            Else ' IS = 899
                If tableXNIN_EL_WT = 0 AndAlso ElementWeight <> 0 AndAlso (InventoryDate < New Date(2003, 10, 1)) Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Element_Weight_Invalid, SequenceNumber)
                End If
                If tableXNIN_EL_WT <> 0 AndAlso ElementWeight = 0 AndAlso (Not String.Equals(MaterialType, "86") AndAlso InventoryDate < New Date(2003, 10, 1)) Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Element_Weight_Invalid, SequenceNumber)
                End If

            End If
            If MaterialType.TrimEnd <> "" Then
                ' AndAlso binds tighter than OrElse and Not applies to the whole date comparison,
                ' so the decimal check runs when the isotope weight is nonzero, or when it is zero
                ' for a listed material type before the fixed date.
                If Not (IsotopeWeight <> 0) AndAlso ("10,20,40,44,45,46,47,48,50,60,70,83,86,89".IndexOf(MaterialType.PadRight(2)) <> -1) AndAlso Not InventoryDate >= New Date(2003, 10, 1) OrElse Math.Abs(IsotopeWeight) > 0 Then
                    ' XNIN_EL_DP gives the allowed decimal places. Example: 12.5 fails with 0
                    ' places since 12.5 Mod 1 is 0.5, passes with 1 place since 125 Mod 1 is 0,
                    ' while 12.25 fails with 1 place because 122.5 keeps a fraction. Settings
                    ' above 2 are not tested.
                    If tableXNIN_EL_DP = 0 AndAlso ElementWeight Mod 1 <> 0 Then
                        LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Whole_Enriched_Elements, SequenceNumber)
                    ElseIf tableXNIN_EL_DP = 1 AndAlso ElementWeight * 10 Mod 1 <> 0 Then
                        LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Whole_Enriched_Elements, SequenceNumber)
                    ElseIf tableXNIN_EL_DP = 2 AndAlso ElementWeight * 100 Mod 1 <> 0 Then
                        LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Whole_Enriched_Elements, SequenceNumber)
                    End If
                End If
            End If
        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory ValidateElementWeight Error:", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors ValidateElementWeight for the isotope weight and adds the isotope-above-element
    ''' check. Some list tests here use IndexOf without PadRight, so an empty generic type, found by
    ''' IndexOf at position 0, counts as listed in them.
    ''' </summary>
    Private Sub ValidateIsotopeWeight()
        Try
            If (ElementWeight = 0 And IsotopeWeight = 0) OrElse (CDbl(ElementWeight) = 0.000001 And CDbl(IsotopeWeight) = 0.000001) Then
                If Not (CompCode = "899") Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_Reporting_Unit_Iso_Wt_Missing_Invalid, SequenceNumber) '- Weight Missing
                End If
            End If

            If "47,48".IndexOf(GenericMaterialType) <> -1 Then
                If InventoryDate < New Date(2003, 10, 1) Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, 82, SequenceNumber)
                End If
            End If
            If (IsotopeWeight = 0) AndAlso ("47,48".IndexOf(GenericMaterialType) <> -1) AndAlso InventoryDate < New Date(2003, 10, 1) Then
                LogInventoryError(invData, ProcessDetailTable, ProcessID, 82, SequenceNumber)
            End If

            If (IsotopeWeight = 0) AndAlso ("81,82,87,88".IndexOf(GenericMaterialType) = -1) Then
                If InventoryDate < New Date(2003, 10, 1) Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, 82, SequenceNumber)
                End If
            End If

            ' Before the fixed date, a non-899 row whose material type requires an isotope weight
            ' and has none logs the concise note error unless it is type 86. The Else branch
            ' covers 899 rows and rows on or after that date; of those, only 899 rows before it
            ' log, whatever the isotope weight, again sparing type 86.
            If Not String.Equals(CompCode.TrimEnd, "899") And InventoryDate < New Date(2003, 10, 1) Then
                If tableXNIN_ISO_WT <> 0 And IsotopeWeight = 0 Then
                    If InventoryDate < New Date(2003, 10, 1) And String.Equals(MaterialType, "86") Then
                    Else
                        LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Concise_Note_Required_Missing, SequenceNumber)
                    End If
                End If
            Else
                If InventoryDate < New Date(2003, 10, 1) Then  '- only for 899 reporting units 
                    If IsotopeWeight <> 0 Then
                        If InventoryDate < New Date(2003, 10, 1) And String.Equals(MaterialType, "86") Then
                        Else
                            LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Concise_Note_Required_Missing, SequenceNumber)
                        End If
                    End If
                    If IsotopeWeight = 0 Then
                        If InventoryDate < New Date(2003, 10, 1) And String.Equals(MaterialType, "86") Then
                        Else
                            LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Concise_Note_Required_Missing, SequenceNumber)
                        End If
                    End If
                End If
            End If


            ' Decimal places are checked only when the material type was found in the table and
            ' the RIS reporting unit does not mark both applicabilities T; the condition reads as
            ' in ValidateElementWeight.
            If tableMaterialType = MaterialType Then
                If Not IsotopeWeight <> 0 AndAlso "10,20,40,44,45,46,47,48,50,60,70,83,86,89".IndexOf(GenericMaterialType.PadRight(2)) <> -1 AndAlso Not InventoryDate >= New Date(2003, 10, 1) OrElse Math.Abs(IsotopeWeight) > 0 Then
                    If Not (GetRISReportingUnitsValue(RIS, MaterialType, InventoryDate, "InventoryApplicability") = "T" And GetRISReportingUnitsValue(RIS, MaterialType, InventoryDate, "ApplicableToIsotopeWt") = "T") Then
                        If tableXNIN_ISO_DP = 0 AndAlso (IsotopeWeight * 1) Mod 1 <> 0 Then
                            LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Whole_Enriched_Isotopes, SequenceNumber)
                        ElseIf tableXNIN_ISO_DP = 1 AndAlso IsotopeWeight * 10 Mod 1 <> 0 Then
                            LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Whole_Enriched_Isotopes, SequenceNumber)
                        ElseIf tableXNIN_ISO_DP = 2 AndAlso (IsotopeWeight * 100) Mod 1 <> 0 Then
                            LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Whole_Enriched_Isotopes, SequenceNumber)
                        End If
                    End If
                End If
            End If

            ' For the listed generic types an isotope weight above the element weight is logged.
            ' Example: element 5, isotope 6 and generic type 20 log; generic type 81 does not.
            If IsotopeWeight > ElementWeight Then
                If "10,20,44,45,46,50,60,64,70,83,85,89".IndexOf(GenericMaterialType.PadRight(2)) <> -1 Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Iso_Wt_Greater_Than_Element_Wt, SequenceNumber)
                End If

            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory ValidateIsotopeWeight Error:", Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' The percent must lie from 0 to 99.99999 for rows outside comp codes 899 to 998 whose
    ''' material type does not start with 7, and must be 0 for an 899 summary. For category T,
    ''' listed generic types also need a positive percent outside that comp code range. The range
    ''' tests compare strings, so "1000" counts as below "899".
    ''' </summary>
    Private Sub ValidateWeightPercentIsotope()

        Try
            If MaterialType.Length > 0 AndAlso Not MaterialType.Substring(0, 1) = "7" Then

                If (CompCode < "899" OrElse CompCode > "998") Then
                    If IsotopeWeightPercent < 0 OrElse IsotopeWeightPercent > 99.99999 Then
                        LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Isotope_Weight_Percent_Invalid, SequenceNumber)
                    End If
                End If
            End If
            If CompCode = "899" Then
                If IsotopeWeightPercent <> 0 Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_AE_Iso_Weight_Percent_Invalid_899, SequenceNumber)

                End If
            End If
            If Not "EL".IndexOf(RISCategory.PadRight(1)) <> -1 Then
                If IsotopeWeightPercent <= 0 AndAlso RISCategory = "T" AndAlso "10,20,81,89".IndexOf(GenericMaterialType.PadRight(1)) <> -1 AndAlso (CompCode < "899" OrElse CompCode > "998") Then
                    LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_Reporting_Unit_Iso_Wt_Perc_Invalid, SequenceNumber)
                End If
            End If
        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory ValidateWeightPercentIsotope Error: ", ex.Message)
        End Try

    End Sub

    Private Sub ValidateConciseNotes(ByVal IsFirstRow As Boolean, ByVal PreviousConciseNoteLineNumber As Integer)
        Try
            Dim lineNumber As Integer = GetIntValue(conRow, "LineNumber")
            If (IsFirstRow And lineNumber <> 1) Or ((PreviousConciseNoteLineNumber + 1 <> lineNumber) And lineNumber > 0) Then
                LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Other_Cannot_Locate_First_Concise_Note_Line_For_MT_Page_One, lineNumber)
            End If
            If lineNumber < 1 Then
                LogInventoryError(invData, ProcessDetailTable, ProcessID, ILEX.Facility_Inventory_Concise_Note_Line_Not_Found, lineNumber) ' Only called if concise notes are available for processing
            End If

        Catch ex As CyviLio.Obj
            ex.AddRouting([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Throw New CyviLio.Obj([Assembly].GetExecutingAssembly.GetName.Name, MethodInfo.GetCurrentMethod.DeclaringType.Name, MethodInfo.GetCurrentMethod.Name, "Inventory Edit ValidateConciseNotes Error: ", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Asks Get_RISMaterialTypeInventory whether the RIS and material type pair is valid for
    ''' inventory; the InputOutput IsValid parameter must come back as Y for True, and any other
    ''' value gives False. The parameters shadow the RIS and MaterialType fields of the same names.
    ''' </summary>
    Private Function IsRISMaterialTypeInventoryValid(ByVal RIS As String, ByVal MaterialType As String) As Boolean
        Dim Request As New ReportRequest("Get_RISMaterialTypeInventory")
        Dim IsValid As Char

        With Request
            .ProcedureName = "Get_RISMaterialTypeInventory"
            .Parameters.Add("RIS", RIS, ParameterDirection.Input)
            .Parameters.Add("MaterialType", MaterialType, ParameterDirection.Input)
            .Parameters.Add("IsValid", IsValid, ParameterDirection.InputOutput)
        End With
        Dim data As DataSet = GetReport(Request)

        If CStr(Request.Parameters("IsValid").Value) = "Y" Then
            Return True
        Else
            Return False
        End If

    End Function

End Class
