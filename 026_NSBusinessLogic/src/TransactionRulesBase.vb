' Loads the current transfer series, header, material, element, isotope, obligation and process
' rows of the transaction DataSet trData into protected fields. On top of those fields it offers
' lookups, blending checks, cloning of a whole transaction tree and error logging. A caller sets a
' current-row field such as TsRow, HeaderRow, MatlRow or ProRow and then calls the matching
' Set...Values method. SetTransferValues must run before SetheaderValues, and SetheaderValues
' before SetMatlValues and SetProcessValues, because later methods read the RIS values and the
' VersionID that earlier ones store. GetCurrentProcessPeriod must fill CurrentProcessPeriod before
' any historical test runs. LogError records a rule failure unless SetProcessValues found the same
' error marked excluded in the prior process run, and it stamps the header with error code W,
' which SetheaderValues later reads back as HasErrors.
Imports CyviLio.CyviLio
Imports NS_BusinessLogic.GalnoNix
Imports NS_Utility.Utility
Imports NS_Interface.GeneralReports
Imports LSInterface
Imports RalraLor

''' <summary>
''' Keeps the working state of one transaction at a time in protected fields, and each Set...Values
''' call overwrites what the previous row left, so interleaving two transactions on one instance
''' mixes their values.
''' </summary>
Public Class TransactionRulesBase
    Inherits TransactionSetupParameters.Obj

    ''' <summary>
    ''' True only when getDBName's APPLICATIONNAME check succeeds; stays False until getDBName has
    ''' run.
    ''' </summary>
    Protected samsdb As Boolean


    ''' <summary>
    ''' Transaction DataSet that every Set...Values method, blending pass, clone and lookup in this
    ''' class reads and writes. It must hold the transfer series, header, material, element,
    ''' isotope, obligation, concise note and TransactionProcess tables that the filters below name.
    ''' </summary>
    Protected trData As DataSet
    Protected crData As DataSet


    ''' <summary>
    ''' Backing counter for MaxID. Each read of MaxID decrements it first, so the starting value
    ''' decides the first ID handed out; starting at 0 gives -1, then -2, and so on.
    ''' </summary>
    Protected mvarMaxID As Integer
    ''' <summary>
    ''' Open period from GetCurrentProcessPeriod; a header whose nonzero ProcessPeriod is below it
    ''' counts as historical.
    ''' </summary>
    Protected CurrentProcessPeriod As Integer
    Protected ActualClosing As Boolean = False
    Protected ProcessDetailTable As String = "TransactionProcessDetail"
    Protected mvarAActionCodes() As String = {"B", "E", "S", "J", "U", "T", "N"}
    Protected mvarCActionCodes() As String = {"D"}
    Protected mvarDActionCodes() As String = {"C"}
    Protected mvarJActionCodes() As String = {"B", "E", "D"}
    Protected mvarNTUActionCodes() As String = {"N", "T", "U"}
    Protected mvarNTUBEJActionCodes() As String = {"B", "E", "J"}
    Protected mvarPActionCodes() As String = {"Q"}
    Protected mvarQActionCodes() As String = {"P"}
    Protected mvarXActionCodes() As String = {"Y"}
    Protected mvarSActionCodes() As String = {"J"}
    Protected Split As String
    ''' <summary>
    ''' Shared row reference; FoundBilateralAgreement uses it as its loop variable, so after a match
    ''' it is left pointing at the matched BilateralAgreements row.
    ''' </summary>
    Protected row As DataRow
    Protected CurrentMaterialLineNumber As Integer
    Protected TotMaterialTable As DataTable
    ''' <summary>
    ''' Filled by FillProjects with one entry per isotope line: owner code, then T or F for a LEASE
    ''' project, then 0, 1 or 2 for the NRC code group; entries repeat for materials with several
    ''' isotopes. ValuesAreNotFoundInMyProjects searches it.
    ''' </summary>
    Protected Projects As New System.Text.StringBuilder(1330)
    ''' <summary>
    ''' NRC codes of the version's materials, appended back to back with no separator by
    ''' FillProjects.
    ''' </summary>
    Protected NRCCodes As New System.Text.StringBuilder(1330)
    ''' <summary>
    ''' Owner code plus group digit for each isotope line, built alongside Projects by FillProjects.
    ''' </summary>
    Protected ProjectOwnerCode As New System.Text.StringBuilder(1330)
    ''' <summary>
    ''' Set True by RegBlend and EEblend. EEBlendCheck reads it so each blending pass runs once, and
    ''' nothing in this class sets it back to False.
    ''' </summary>
    Protected ProcessedBlendingFunction As Boolean
    Protected MyRunNumber As Integer
    Protected MyWorkDate As Date
    ''' <summary>
    ''' PreviousRunNumber and PreviousWorkDate are filled from stored procedure output by
    ''' SetPreviousRunNumberWorkDate.
    ''' </summary>
    Protected PreviousRunNumber As Integer
    Protected PreviousWorkDate As Date
    Protected AuthorizedMaterialTypes As String


    ''' <summary>
    ''' Current rows that the Set...Values methods read. Assign the row before calling the matching
    ''' method, since each method reads only its own row field.
    ''' </summary>
    Protected TsRow As DataRow
    Protected HeaderRow As DataRow
    Protected MatlRow As DataRow
    Protected ElemRow As DataRow
    Protected IsoRow As DataRow
    Protected cnRow As DataRow
    Protected oblMatlRow As DataRow
    Protected oblElemRow As DataRow
    Protected oblIsoRow As DataRow
    Protected oblEBRow As DataRow
    Protected ProRow As DataRow
    Protected ProdetRow As DataRow

    ''' <summary>
    ''' Current rows of the paired transaction, read by the SetPaired...Values methods in the same
    ''' way.
    ''' </summary>
    Protected PairedHeaderRow As DataRow
    Protected PairedMatlRow As DataRow
    Protected PairedElemRow As DataRow
    Protected PairedIsoRow As DataRow
    Protected PairedOblMatlRow As DataRow
    Protected PairedOblElemRow As DataRow
    Protected PairedOblIsoRow As DataRow
    Protected mvarIAEAHistory As DataTable
    ''' <summary>
    ''' Caches filled on first read by the matching ...Table properties and then reused for the life
    ''' of the instance.
    ''' </summary>
    Protected mvarInternationalNuclearMaterialTracking As DataTable
    Protected mvarInternationalNuclearMaterialTrackingmaterials As DataTable
    Protected mvarINMTSOriginationIntermediateRis As DataTable


#Region "Cashed references to current TRANSACTIONHEADER fields"
    ''' <summary>
    ''' Cache for the BilateralAgreements property, loaded by GetTable on first read.
    ''' </summary>
    Protected mvarBilateralAgreements As DataTable


#Region "TRANSFERSERIES Properties"

    'TransferSeries properties.
    Protected SeriesID As Integer
    Protected ShipperRIS As String
    Protected ShipperCategory As String
    Protected ShipperRISType As String
    Protected ShipperStatusTransaction As String
    Protected TransferNumber As String
    Protected ReceiverRIS As String
    Protected ReceiverCategory As String
    Protected ReceiverRISType As String
    Protected ReceiverStatusTransaction As String
    Protected ReceiverShortName As String
    Protected PairedRIS As String
    ''' <summary>
    ''' True when the lookup finds the receiver and shipper pair; set by SetTransferValues.
    ''' </summary>
    Protected PairedRISs As Boolean
    ''' <summary>
    ''' True when the RIS is not found by the RIS lookup.
    ''' </summary>
    Protected NotValidShipperRIS As Boolean
    Protected NotValidReceiverRIS As Boolean
    Protected ForShipper As Boolean
    Protected ForReceiver As Boolean
    Protected DODReceiver As Boolean
    Protected DODShipper As Boolean
    Protected DOEReceiver As Boolean
    Protected DOEShipper As Boolean

#End Region


#Region "TRANSACTIONHEADER Properties"

    'TransactionHeader properties.
    Protected VersionID As Integer
    Protected ProcessCode As String
    Protected GeneratedData As String
    Protected GeneratedDetailLines As String
    Protected ActionCode As String
    Protected ActivityDate As Date
    Protected TransferAuthorityTo As String
    Protected SpecialIAEACode As String
    Protected TransactionType As Integer
    Protected ProcessPeriod As Integer
    Protected TiCode As String
    Protected PairCode As String
    ''' <summary>
    ''' True when the header's ErrorCode is W, unless the newest process run for the version carries
    ''' an excluded error.
    ''' </summary>
    Protected HasErrors As Boolean
    Protected PairedHasErrors As Boolean
    Protected CompCodeType As String
    Protected ShipperCompCodeType As String
    Protected ReceiverCompCodeType As String
    Protected NRCShipper As Boolean
    Protected NRCReceiver As Boolean
    Protected IAEASelectedShipper As Boolean
    Protected IAEASelectedReceiver As Boolean
    Protected IAEAAttachedShipper As Boolean
    Protected IAEAAttachedReceiver As Boolean
    Protected ForAccount As String
    Protected ToAccount As String
    Protected NumberofLines As Integer
    Protected ForAccountCategory As String
    Protected RISReportingTransaction As String
    Protected LicenseNumber As String
    Protected ToAccountCategory As String
    Protected ToAccountNotFound As Boolean
    Protected ForAccountNotFound As Boolean
    Protected ToAccountRIS As String
    Protected TransferAuthority As String
    Protected Capturedate As Date
    Protected PairedTransferAuthority As String
    Protected PairedActionCode As String
    Protected PairedCorrectionNumber As String
    Protected PairedTICode As String
    Protected PairedNumberofLines As Integer
    Protected PairedVersionID As Integer
    Protected PairedProcessPeriod As Integer
    Protected PairedGeneratedData As String
    Protected PairedToAccount As String
    Protected PairedForAccount As String
    Protected PairedCapturedate As Date
    Protected PairedGeneratedDetailLines As String
    Protected OriginSwap As Boolean
    Protected LicenseNumberNotFound As Boolean
    ''' <summary>
    ''' Set by SetheaderValues from the process period rule or the Historical column.
    ''' </summary>
    Protected IsHistorical As Boolean
    Protected IsPairHistorical As Boolean
#End Region

    ''' <summary>
    ''' Backing fields for the Valid Rules properties. SetheaderValues fills the two license flags;
    ''' mvarIsValidOtherReferenceDate changes here only through its property.
    ''' </summary>
    Protected mvarIsValidLicenseNumber As Boolean
    Protected mvarIsValidLicenseNumberDate As Boolean
    Protected mvarIsValidOtherReferenceDate As Boolean
    ''' <summary>
    ''' Reset to False by SetheaderValues for each header.
    ''' </summary>
    Protected HasDuplicateTransactionError As Boolean


#Region "Header Properties"

    Protected MaterialID As Integer
    Protected UseCode As String
    Protected NRCCode As String
    Protected LineNumber As Integer
    Protected OblLineNumber As Integer
    ''' <summary>
    ''' Case number from NOLSetup, computed from the action code, RIS values, use code, categories
    ''' and FOR flags.
    ''' </summary>
    Protected NOLCase As Integer
    Protected NumberofItems As Integer
    Protected OwnerCode As String
    Protected Project As String
    Protected ToProject As String
    Protected CompCode As String
    Protected ToCompCode As String
    Protected IAEACompCode As String
    Protected FacilityCompCode As String
    Protected OtherKeyMeasurementPoint As String
    Protected MeasurementBasis As String
    Protected MeasurementMethod As String
    Protected Xcvtaoc As String
    Protected KeyMeasurementPoint As String
    Protected CorrectionNumber As String
    Protected BackReferenceChangeDigit As String
    Protected BackReferenceLineNumber As String
    Protected BatchNumber As String
    Protected XCCCN As String
    Protected XCProd_Code As String
    ''' <summary>
    ''' Zero-based position of MatlRow among the version's material rows, or -1 when the row is not
    ''' among them.
    ''' </summary>
    Protected MaterialIndex As Integer
    Protected PairedMaterialID As Integer
    Protected PairedLineNumber As Integer
    Protected PairedOwnerCode As String
    Protected PairedProject As String
    Protected PairedCompCode As String
    Protected PairedBatchNumber As String
    Protected PairedOblLineNumber As Integer
    Protected PairedUseCode As String
    Protected mvarLineNumberSequence As Integer
    ''' <summary>
    ''' Used by FacilityAttachment_RIS_MT_KMP_Date_DataTbl to convert CompCode values that start
    ''' with a letter.
    ''' </summary>
    Protected LookUp As New ReferenceLookup
    ''' <summary>
    ''' Colon-joined list of (ErrorID,LineNumber) pairs marked ExcludeError = 'T' in the prior
    ''' process run. SetProcessValues fills it, and LogError skips any error listed in it.
    ''' </summary>
    Protected ExcludedErrors As New System.Text.StringBuilder(1330)
    Protected RunNumber As Integer
    Protected WorkDate As Date
    Protected ExcluedErrorString As String
    Protected ObligationID As Integer
    Protected PairedObligationID As Integer


    Protected CountryOfObligation As String
    Protected PairedCountryOfObligation As String
    Protected PreviousVersionID As Integer


#End Region

#Region "Notes Properties"


#End Region

#Region "Element Properties"

    ''' <summary>
    ''' Shared by SetElemValues and SetOblElemValues, so it holds the ID from whichever of them ran
    ''' last.
    ''' </summary>
    Protected ElementID As Integer
    Protected ElementWeight As Decimal
    Protected ElementLOE As Integer
    Protected ElementType As String
    Protected OblElementWeight As Decimal
    Protected OblElementType As String
    Protected PairedElementID As Integer
    Protected PairedElementWeight As Decimal
    Protected PairedOblElementWeight As Decimal


#End Region

#Region "Isotope Properties"

    ''' <summary>
    ''' Shared by SetIsoValues and SetOblIsoValues, so it holds the ID from whichever of them ran
    ''' last.
    ''' </summary>
    Protected IsotopeID As Integer
    Protected IsotopeWeight As Decimal
    Protected IsotopeWeightPercent As Decimal
    Protected OblIsotopeWeight As Decimal
    Protected IsotopeLOE As Integer
    Protected MaterialType As String
    Protected IsAGenericMaterialType As Boolean
    Protected IsNotAMaterialType As Boolean
    Protected OblMaterialType As String
    Protected PairedIsotopeWeight As Decimal
    Protected PairedMaterialType As String
    Protected PairedOblMaterialType As String
    Protected PairedOblIsotopeWeight As Decimal

#End Region

#Region "TransactionProcess Properties"

    Protected ProcessID As Integer
    Protected RIS As String

#End Region

#Region "TransactionProcessDetail Properties"

#End Region

#End Region

    ''' <summary>
    ''' Loads series values from TsRow and derives RIS attributes and category flags from the RIS
    ''' lookups. Run it first for each series, because SetheaderValues, SetMatlValues and
    ''' GetGenericUseCode read ShipperRIS, ReceiverRIS, the categories and the DOD flags it sets.
    ''' </summary>
    Protected Sub SetTransferValues()
        SeriesID = GetIntValue(TsRow, "SeriesID")
        ShipperRIS = GetStringValue(TsRow, "ShipperRIS")
        ShipperCategory = GetRISValue(ShipperRIS, "Category")
        ShipperRISType = GetRISValue(ShipperRIS, "RISType")
        ReceiverRIS = GetStringValue(TsRow, "ReceiverRIS")
        ReceiverCategory = GetRISValue(ReceiverRIS, "Category")
        ReceiverRISType = GetRISValue(ReceiverRIS, "RISType")
        ' The pair lookup is called with the receiver first and the shipper second; PairedRISs is
        ' True when that pair is found.
        PairedRISs = Not ValueDoesNotExistsInRISPairs(ReceiverRIS, ShipperRIS)
        ForShipper = CatBoolean(ShipperCategory, ShipperRIS, "FORShipperRIS", ShipperRISType)
        ForReceiver = CatBoolean(ReceiverCategory, ReceiverRIS, "FORReceiverRIS", ReceiverRISType)
        ReceiverShortName = GetRISValue(ReceiverRIS, "ShortName")
        TransferNumber = GetStringValue(TsRow, "TransferNumber")
        ' True means the RIS is absent from the RIS lookup. The account checks in SetheaderValues
        ' use the same lookup with the same sense.
        NotValidShipperRIS = ValueDoesNotExistsInRIS("RIS", ShipperRIS, "")
        NotValidReceiverRIS = ValueDoesNotExistsInRIS("RIS", ReceiverRIS, "")
        DODReceiver = CatBoolean(ReceiverCategory, ReceiverRIS, "DODReceiverRIS", ReceiverRISType)
        DODShipper = CatBoolean(ShipperCategory, ShipperRIS, "DODShipperRIS", ShipperRISType)
        DOEReceiver = CatBoolean(ReceiverCategory, ReceiverRIS, "DOEReceiverRIS", ReceiverRISType)
        DOEShipper = CatBoolean(ShipperCategory, ShipperRIS, "DOEShipperRIS", ShipperRISType)
        ShipperStatusTransaction = GetRISValue(ShipperRIS, "StatusTransaction")
        ReceiverStatusTransaction = GetRISValue(ReceiverRIS, "StatusTransaction")
    End Sub

    ''' <summary>
    ''' Loads header fields from HeaderRow and derives error, license, IAEA and historical flags. It
    ''' needs SetTransferValues first for ShipperRIS, ReceiverRIS and the categories, and
    ''' GetCurrentProcessPeriod first for the historical test.
    ''' </summary>
    Protected Sub SetheaderValues()
        VersionID = GetIntValue(HeaderRow, "VersionID")
        ActionCode = GetStringValue(HeaderRow, "ActionCode")
        ' PadLeft(1) changes only an empty value: "" becomes a single space, while "2" or "AB"
        ' stay as they are, so later comparisons always see at least one character.
        CorrectionNumber = GetStringValue(HeaderRow, "CorrectionNumber").PadLeft(1, " "c)
        ActivityDate = GetDateValue(HeaderRow, "ActivityDate")
        Capturedate = GetDateValue(HeaderRow, "Capturedate")
        TransferAuthority = GetStringValue(HeaderRow, "TransferAuthority")
        TransferAuthorityTo = GetStringValue(HeaderRow, "TransferAuthorityTo")
        SpecialIAEACode = GetStringValue(HeaderRow, "SpecialIAEACode")
        ProcessPeriod = GetIntValue(HeaderRow, "ProcessPeriod")
        TransactionType = GetIntValue(HeaderRow, "TransactionType")
        TiCode = GetStringValue(HeaderRow, "TiCode")
        GeneratedData = GetStringValue(HeaderRow, "GeneratedData")
        GeneratedDetailLines = GetStringValue(HeaderRow, "GeneratedDetailLines")
        PairCode = GetStringValue(HeaderRow, "PairCode")
        LicenseNumber = GetStringValue(HeaderRow, "LicenseNumber")

        Dim ProcessRow As DataRow
        ' An ErrorCode of W in any case marks the header as having errors; LogError writes W when
        ' it records a failure.
        If GetStringValue(HeaderRow, "ErrorCode").ToUpper <> "W" Then
            HasErrors = False
        Else
            HasErrors = True
            ' Process rows come newest ProcessID first, and Exit For stops after one pass, so only
            ' the latest run is checked. If any of its detail rows has ExcludeError = 'T',
            ' HasErrors is cleared. With no process rows, HasErrors stays True.
            For Each ProcessRow In trData.Tables("TransactionProcess").Select("VersionID = " & VersionID.ToString, "ProcessID Desc")
                If trData.Tables("TransactionProcessDetail").Select("ProcessID = " & ProcessRow("ProcessID").ToString & " And ExcludeError = 'T'").Length > 0 Then
                    HasErrors = False
                End If
                Exit For
            Next
        End If

        ' The first call passes DateTime.MinValue and the second passes the activity date, giving
        ' two separate license flags from the same lookup.
        If Not ValueDoesNotExistsInINMTS(LicenseNumber, DateTime.MinValue) Then
            IsValidLicenseNumber = True
        Else
            IsValidLicenseNumber = False
        End If
        If Not ValueDoesNotExistsInINMTS(LicenseNumber, ActivityDate) Then
            IsValidLicenseNumberDate = True
        Else
            IsValidLicenseNumberDate = False
        End If

        ' Selection and attachment are evaluated for both sides at ActivityDate, so the RIS values
        ' from SetTransferValues must belong to this header's series.
        IAEASelectedShipper = IAEASelected(ShipperRIS, ActivityDate)
        IAEASelectedReceiver = IAEASelected(ReceiverRIS, ActivityDate)
        IAEAAttachedShipper = IAEAAttached(ShipperRIS, ActivityDate)
        IAEAAttachedReceiver = IAEAAttached(ReceiverRIS, ActivityDate)

        ' CompCodeType prefers the shipper: when both sides are selected, the shipper's type is
        ' used, and when neither is selected it is empty. The per-side values follow separately.
        If IAEASelectedShipper Then
            CompCodeType = IAEACompCodeType(ShipperRIS, ActivityDate)
        ElseIf IAEASelectedReceiver Then
            CompCodeType = IAEACompCodeType(ReceiverRIS, ActivityDate)
        Else
            CompCodeType = ""
        End If
        If IAEASelectedShipper Then
            ShipperCompCodeType = IAEACompCodeType(ShipperRIS, ActivityDate)
        Else
            ShipperCompCodeType = ""
        End If
        If IAEASelectedReceiver Then
            ReceiverCompCodeType = IAEACompCodeType(ReceiverRIS, ActivityDate)
        Else
            ReceiverCompCodeType = ""
        End If

        ' VB And binds tighter than OrElse, so this reads (period earlier than the open one And
        ' nonzero) OrElse Historical = "T". Example: with open period 12, a header period of 10
        ' gives True, and period 0 gives True only when Historical is "T".
        If ProcessPeriod < CurrentProcessPeriod And ProcessPeriod <> 0 OrElse GetStringValue(HeaderRow, "Historical") = "T" Then
            IsHistorical = True
        Else
            IsHistorical = False
        End If

        ' Account values and their RIS lookups. The NotFound flags are True when the account is
        ' not a known RIS.
        ForAccount = GetStringValue(HeaderRow, "ForAccount")
        ToAccount = GetStringValue(HeaderRow, "ToAccount")
        NumberofLines = GetIntValue(HeaderRow, "NumberofLines")
        NRCReceiver = CatBoolean(ReceiverCategory, ReceiverRIS, "NRCReceiverRIS", ReceiverRISType)
        NRCShipper = CatBoolean(ShipperCategory, ShipperRIS, "NRCShipperRIS", ShipperRISType)
        ForAccountCategory = GetRISValue(ForAccount, "Category")
        RISReportingTransaction = GetStringValue(HeaderRow, "ReportedByRIS")
        ToAccountCategory = GetRISValue(ToAccount, "Category")
        ToAccountNotFound = ValueDoesNotExistsInRIS("RIS", ToAccount, "")
        ForAccountNotFound = ValueDoesNotExistsInRIS("RIS", ForAccount, "")
        ToAccountRIS = GetRISValue(ToAccount, "RIS")
        OriginSwap = OriginSwapBoolean(ShipperRIS, ReceiverRIS, ActionCode, TiCode, ForAccount, ToAccount)
        ' Calls the same lookup with the same arguments as IsValidLicenseNumberDate and keeps the
        ' opposite sense.
        LicenseNumberNotFound = ValueDoesNotExistsInINMTS(GetStringValue(HeaderRow, "LicenseNumber"), ActivityDate)
        HasDuplicateTransactionError = False
    End Sub

    ''' <summary>
    ''' Loads the current material line from MatlRow. SetTransferValues and SetheaderValues must run
    ''' first, because NOLSetup takes ActionCode and the RIS flags and MaterialIndex filters on
    ''' VersionID.
    ''' </summary>
    Protected Sub SetMatlValues()
        MaterialID = GetIntValue(MatlRow, "MaterialID")
        UseCode = GetStringValue(MatlRow, "UseCode")
        NRCCode = GetStringValue(MatlRow, "NRCCode")
        LineNumber = GetIntValue(MatlRow, "LineNumber")
        NumberofItems = GetIntValue(MatlRow, "NumberofItems")
        ' NOLSetup runs before OwnerCode and the later fields are read, so it sees only this row's
        ' use code plus header and series values.
        NOLCase = NOLSetup(ActionCode, ShipperRIS, ReceiverRIS, UseCode, ReceiverCategory, ShipperCategory, ForReceiver, ForShipper, PairedRISs)
        OwnerCode = GetStringValue(MatlRow, "OwnerCode")
        Project = GetStringValue(MatlRow, "Project")
        ToProject = GetStringValue(MatlRow, "ToProject")
        CompCode = GetStringValue(MatlRow, "CompCode")
        ToCompCode = GetStringValue(MatlRow, "ToCompCode")
        IAEACompCode = GetStringValue(MatlRow, "IAEACompCode")
        FacilityCompCode = GetStringValue(MatlRow, "FacilityCompCode")
        OtherKeyMeasurementPoint = GetStringValue(MatlRow, "OtherKeyMeasurementPoint")
        MeasurementBasis = GetStringValue(MatlRow, "MeasurementBasis")
        MeasurementMethod = GetStringValue(MatlRow, "MeasurementMethod")
        Xcvtaoc = GetStringValue(MatlRow, "Xcvtaoc")
        KeyMeasurementPoint = GetStringValue(MatlRow, "KeyMeasurementPoint")
        BackReferenceChangeDigit = GetStringValue(MatlRow, "BackReferenceChangeDigit")
        BackReferenceLineNumber = GetStringValue(MatlRow, "BackReferenceLineNumber")
        BatchNumber = GetStringValue(MatlRow, "BatchNumber")
        XCCCN = GetStringValue(MatlRow, "Xcccn")
        XCProd_Code = GetStringValue(MatlRow, "XCProd_Code")
        ' Array.IndexOf compares row references, so the result is MatlRow's zero-based place among
        ' the version's rows sorted by MaterialID and then LineNumber. A row outside that set
        ' gives -1.
        MaterialIndex = Array.IndexOf(trData.Tables("TransactionMaterial").Select("VersionID = " & VersionID.ToString, "VersionID, MaterialID, LineNumber"), MatlRow)
    End Sub

    ''' <summary>
    ''' Loads the current process row from ProRow and rebuilds ExcludedErrors from the run before
    ''' the newest one for VersionID; LogError consults that list.
    ''' </summary>
    Protected Sub SetProcessValues()
        ProcessID = GetIntValue(ProRow, "ProcessID")
        ProcessCode = GetStringValue(ProRow, "ProcessCode")
        RIS = GetStringValue(ProRow, "RIS")
        RunNumber = GetIntValue(ProRow, "RunNumber")
        WorkDate = GetDateValue(ProRow, "WorkDate")

        Dim ProcessCount As Integer = 0
        ' Clearing first keeps pairs from an earlier transaction out of the list.
        ExcludedErrors.Remove(0, ExcludedErrors.Length)
        ' Rows come newest first. ProcessCount skips the first row, the second row's ExcludeError
        ' = 'T' details are gathered, and Exit Sub stops there, so with one process row or none
        ' the list stays empty.
        For Each ProcessRow As DataRow In trData.Tables("TransactionProcess").Select("VersionID = " & VersionID.ToString, "ProcessID Desc")
            If ProcessCount > 0 Then
                For Each DetailRow As DataRow In trData.Tables("TransactionProcessDetail").Select("ProcessID = " & ProcessRow("ProcessID").ToString & " And ExcludeError = 'T'")
                    ExcluedErrorString = "(" & DetailRow("ErrorID").ToString & "," & DetailRow("LineNumber").ToString & ")"
                    If String.IsNullOrEmpty(ExcludedErrors.ToString) Then
                        ExcludedErrors.Append(ExcluedErrorString)
                    ElseIf Not ExcludedErrors.ToString.Contains(ExcluedErrorString) Then
                        ExcludedErrors.Append(":" & ExcluedErrorString)
                    End If
                Next
                Exit Sub
            End If
            ProcessCount += 1
        Next
    End Sub

    ''' <summary>
    ''' Loads the current element line. ElementID here is the same field that SetOblElemValues
    ''' writes.
    ''' </summary>
    Protected Sub SetElemValues()
        ElementID = GetIntValue(ElemRow, "ElementID")
        ElementWeight = GetNumericValue(ElemRow, "ElementWeight")
        ElementLOE = GetIntValue(ElemRow, "ElementLOE")
        ElementType = GetStringValue(ElemRow, "ElementType")
    End Sub

    ''' <summary>
    ''' Loads isotope values from IsoRow and flags whether the material type is generic and whether
    ''' it is absent from the material type lookup.
    ''' </summary>
    Protected Sub SetIsoValues()
        IsotopeID = GetIntValue(IsoRow, "IsotopeID")
        IsotopeWeight = GetNumericValue(IsoRow, "IsotopeWeight")
        IsotopeWeightPercent = GetNumericValue(IsoRow, "IsotopeWeightPercent")
        IsotopeLOE = GetIntValue(IsoRow, "IsotopeLOE")
        MaterialType = GetStringValue(IsoRow, "MaterialType")
        ' Both flags come from MaterialType as read from this row, so they change with every
        ' isotope loaded.
        IsAGenericMaterialType = IsGenericMaterialType(MaterialType)
        IsNotAMaterialType = ValueDoesNotExistsInMaterialType("MaterialType", MaterialType, "")
    End Sub

    ''' <summary>
    ''' The obligation line number goes to OblLineNumber, so LineNumber from the material row is
    ''' left unchanged.
    ''' </summary>
    Protected Sub SetOblMatlValues()
        ObligationID = GetIntValue(oblMatlRow, "ObligationID")
        CountryOfObligation = GetStringValue(oblMatlRow, "CountryOfObligation")
        OblLineNumber = GetIntValue(oblMatlRow, "LineNumber")
    End Sub

    ''' <summary>
    ''' Overwrites the ElementID set by SetElemValues; the weight and type go to separate Obl
    ''' fields.
    ''' </summary>
    Protected Sub SetOblElemValues()
        ElementID = GetIntValue(oblElemRow, "ElementID")
        OblElementWeight = GetNumericValue(oblElemRow, "ElementWeight")
        OblElementType = GetStringValue(oblElemRow, "ElementType")
    End Sub

    ''' <summary>
    ''' Overwrites the IsotopeID set by SetIsoValues; the type and weight go to separate Obl fields.
    ''' </summary>
    Protected Sub SetOblIsoValues()
        IsotopeID = GetIntValue(oblIsoRow, "IsotopeID")
        OblMaterialType = GetStringValue(oblIsoRow, "MaterialType")
        OblIsotopeWeight = GetNumericValue(oblIsoRow, "IsotopeWeight")
    End Sub

    ''' <summary>
    ''' Loads the paired header from PairedHeaderRow with the same W error test and historical rule
    ''' as SetheaderValues. Unlike the overload that takes a row, it leaves PairedRIS unchanged.
    ''' </summary>
    Protected Sub SetPairedHeaderValues()
        PairedTransferAuthority = GetStringValue(PairedHeaderRow, "TransferAuthority")
        PairedActionCode = GetStringValue(PairedHeaderRow, "ActionCode")
        PairedCorrectionNumber = GetStringValue(PairedHeaderRow, "CorrectionNumber").PadLeft(1, " "c)
        PairedTICode = GetStringValue(PairedHeaderRow, "TICode")
        PairedNumberofLines = GetIntValue(PairedHeaderRow, "NumberofLines")
        PairedVersionID = GetIntValue(PairedHeaderRow, "VersionID")
        PairedProcessPeriod = GetIntValue(PairedHeaderRow, "ProcessPeriod")
        PairedGeneratedData = GetStringValue(PairedHeaderRow, "GeneratedData")
        PairedToAccount = GetStringValue(PairedHeaderRow, "ToAccount")
        PairedForAccount = GetStringValue(PairedHeaderRow, "ForAccount")
        PairedCapturedate = GetDateValue(PairedHeaderRow, "Capturedate")
        If GetStringValue(PairedHeaderRow, "ErrorCode").ToUpper <> "W" Then
            PairedHasErrors = False
        Else
            PairedHasErrors = True
        End If
        PairedGeneratedDetailLines = GetStringValue(PairedHeaderRow, "GeneratedDetailLines")
        If PairedProcessPeriod < CurrentProcessPeriod And PairedProcessPeriod <> 0 OrElse GetStringValue(PairedHeaderRow, "Historical") = "T" Then
            IsPairHistorical = True
        Else
            IsPairHistorical = False
        End If
    End Sub

    ''' <summary>
    ''' Same loads as the overload without arguments, but taken from the given row, and it also
    ''' picks PairedRIS from TsRow. TsRow must already point at this pair's series.
    ''' </summary>
    Protected Sub SetPairedHeaderValues(ByRef Row As DataRow)
        PairedTransferAuthority = GetStringValue(Row, "TransferAuthority")
        PairedActionCode = GetStringValue(Row, "ActionCode")
        PairedCorrectionNumber = GetStringValue(Row, "CorrectionNumber").PadLeft(1, " "c)
        PairedTICode = GetStringValue(Row, "TICode")
        PairedNumberofLines = GetIntValue(Row, "NumberofLines")
        PairedVersionID = GetIntValue(Row, "VersionID")
        PairedProcessPeriod = GetIntValue(Row, "ProcessPeriod")
        PairedGeneratedData = GetStringValue(Row, "GeneratedData")
        PairedToAccount = GetStringValue(Row, "ToAccount")
        PairedForAccount = GetStringValue(Row, "ForAccount")
        PairedCapturedate = GetDateValue(Row, "Capturedate")
        If GetStringValue(Row, "ErrorCode").ToUpper <> "W" Then
            PairedHasErrors = False
        Else
            PairedHasErrors = True
        End If
        PairedGeneratedDetailLines = GetStringValue(Row, "GeneratedDetailLines")
        If PairedProcessPeriod < CurrentProcessPeriod And PairedProcessPeriod <> 0 OrElse GetStringValue(Row, "Historical") = "T" Then
            IsPairHistorical = True
        Else
            IsPairHistorical = False
        End If
        ' Action codes A and C take the series shipper; any other code takes the receiver.
        If PairedActionCode = "A" Or PairedActionCode = "C" Then
            PairedRIS = GetStringValue(TsRow, "ShipperRIS")
        Else
            PairedRIS = GetStringValue(TsRow, "ReceiverRIS")
        End If
    End Sub

    ''' <summary>
    ''' Clears the paired values used in comparisons. PairedCapturedate, PairedHasErrors,
    ''' PairedGeneratedDetailLines, IsPairHistorical and PairedRIS keep whatever the last paired
    ''' header set.
    ''' </summary>
    Protected Sub ZeroPairedHeaderValues()
        PairedTransferAuthority = ""
        PairedActionCode = ""
        PairedCorrectionNumber = ""
        PairedTICode = ""
        PairedNumberofLines = 0
        PairedVersionID = 0
        PairedProcessPeriod = 0
        PairedGeneratedData = ""
        PairedToAccount = ""
        PairedForAccount = ""
    End Sub

    ''' <summary>
    ''' Loads the paired material line from PairedMatlRow; the paired element and isotope loaders
    ''' below follow the same pattern.
    ''' </summary>
    Protected Sub SetPairedMatlValues()
        PairedMaterialID = GetIntValue(PairedMatlRow, "MaterialID")
        PairedLineNumber = GetIntValue(PairedMatlRow, "LineNumber")
        PairedOwnerCode = GetStringValue(PairedMatlRow, "OwnerCode")
        PairedProject = GetStringValue(PairedMatlRow, "Project")
        PairedCompCode = GetStringValue(PairedMatlRow, "CompCode")
        PairedBatchNumber = GetStringValue(PairedMatlRow, "BatchNumber")
        PairedUseCode = GetStringValue(PairedMatlRow, "UseCode")
    End Sub

    Protected Sub SetPairedElemValues()
        PairedElementID = GetIntValue(PairedElemRow, "ElementID")
        PairedElementWeight = GetNumericValue(PairedElemRow, "ElementWeight")
    End Sub

    Protected Sub SetPairedIsoValues()
        PairedIsotopeWeight = GetNumericValue(PairedIsoRow, "IsotopeWeight")
        PairedMaterialType = GetStringValue(PairedIsoRow, "MaterialType")
    End Sub

    Protected Sub SetPairedOblMatlValues()
        PairedObligationID = GetIntValue(PairedOblMatlRow, "ObligationID")
        PairedCountryOfObligation = GetStringValue(PairedOblMatlRow, "CountryOfObligation")
        PairedOblLineNumber = GetIntValue(PairedOblMatlRow, "LineNumber")
    End Sub

    ''' <summary>
    ''' PairedElementID is shared with SetPairedElemValues, so the obligation row's ID replaces the
    ''' material element's ID.
    ''' </summary>
    Protected Sub SetPairedOblElemValues()
        PairedElementID = GetIntValue(PairedOblElemRow, "ElementID")
        PairedOblElementWeight = GetNumericValue(PairedOblElemRow, "ElementWeight")
    End Sub

    Protected Sub SetPairedOblIsoValues()
        PairedOblIsotopeWeight = GetNumericValue(PairedOblIsoRow, "IsotopeWeight")
        PairedOblMaterialType = GetStringValue(PairedOblIsoRow, "MaterialType")
    End Sub

#Region "Transaction Blending"

    ''' <summary>
    ''' Per-material blending state, with one slot per material row of the current version in the
    ''' order RegBlend reads them. RegBlend fills these arrays and RegBlend(Boolean) resets them.
    ''' </summary>
    Protected lBlended() As Boolean
    Protected lBlendMatched() As Boolean
    Protected lBlendUseCode() As String
    Protected lBlendMaterialType() As String
    Protected lBlendElementWeight() As Decimal
    Protected lBlendIsotopeWeight() As Decimal
    Protected lBlendElementConverted() As Decimal
    Protected lBlendIsotopeConverted() As Decimal
    Protected lBlendError() As Boolean
    Protected lBlendMTPct() As String
    ''' <summary>
    ''' Results of EEblend for the current line's XCCCN segments, reset at the start of each EEblend
    ''' run.
    ''' </summary>
    Protected lBlendSourceError As Boolean
    Protected lBlendEnrichError As Boolean
    Protected lBlendInvalid1 As Boolean
    Protected lBlendInvalid2 As Boolean

    ''' <summary>
    ''' Must run before samsdb is read, because the flag holds its default until then.
    ''' </summary>
    Protected Sub getDBName()
        If APPLICATIONNAME = "SAMS" Then
            samsdb = True
        Else
            samsdb = False
        End If
    End Sub

    ''' <summary>
    ''' Generic group of the current isotope's MaterialType; valid after SetIsoValues.
    ''' </summary>
    Protected ReadOnly Property GenericMaterialType() As String
        Get
            Return GenericMaterialType(MaterialType)
        End Get
    End Property

    ''' <summary>
    ''' Maps a material type code to its generic group. Listed letter codes are first replaced by
    ''' numbers, and numbers then fall into inclusive ranges. Examples: "D" gives "10", "25" gives
    ''' "20", "56" gives "50", " EK " trims to "EK" and gives "70", and "81" stays "81". An unlisted
    ''' non-numeric code such as "XY" comes back trimmed.
    ''' </summary>
    Protected ReadOnly Property GenericMaterialType(ByVal lMaterialType As String) As String
        Get
            Dim lngMT As Integer

            lMaterialType = Trim(lMaterialType)
            Select Case lMaterialType

                Case "D" : lMaterialType = "10"
                Case "EG" : lMaterialType = "20"
                Case "40" : lMaterialType = "40"
                Case "P" : lMaterialType = "50"
                Case "50" : lMaterialType = "50"
                Case "60" : lMaterialType = "60"
                Case "EK" : lMaterialType = "70"
                Case "70" : lMaterialType = "70"
                Case "N" : lMaterialType = "81"
                Case "PU" : lMaterialType = "83"
                Case "T" : lMaterialType = "88"
                ' An empty code becomes "0", which fits no range and is returned as "0".
                Case "" : lMaterialType = "0"
            End Select
            If Not IsNumeric(lMaterialType) Then
                Return lMaterialType
            Else
                lngMT = lMaterialType
                ' Ranges include both ends, so 18 maps to "10" but 19 is returned as "19".
                If lngMT >= 10 And lngMT <= 18 Then
                    Return "10"
                ElseIf lngMT >= 20 And lngMT <= 39 Then
                    Return "20"
                ElseIf lngMT >= 40 And lngMT <= 42 Then
                    Return "40"
                ElseIf lngMT >= 50 And lngMT <= 57 Then
                    Return "50"
                ElseIf lngMT >= 60 And lngMT <= 63 Then
                    Return "60"
                ElseIf lngMT >= 70 And lngMT <= 74 Then
                    Return "70"
                Else
                    Return lMaterialType
                End If
            End If

        End Get
    End Property


    ''' <summary>
    ''' Fills the blending arrays for the current VersionID and then pairs entries whose NRC code is
    ''' 22 with entries whose code is 71. A pair whose weight flags agree clears lBlendError on both
    ''' entries; an entry without a partner keeps its error flag.
    ''' </summary>
    Protected Sub RegBlend()
        Dim Row1 As DataRow
        Dim Row2 As DataRow
        Dim Row3 As DataRow
        Dim i As Integer    'index
        Dim j As Integer    'index matched material type

        Dim lLOE As Boolean
        Dim lWT As Boolean

        ProcessedBlendingFunction = True
        ' One slot per material row of the version. ReDim Preserve keeps earlier values, and with
        ' no rows the arrays become empty.
        i = Me.trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & Me.VersionID.ToString, "VersionID").Length
        ReDim Preserve lBlended(i - 1)
        ReDim Preserve lBlendMatched(i - 1)
        ReDim Preserve lBlendUseCode(i - 1)
        ReDim Preserve lBlendMaterialType(i - 1)
        ReDim Preserve lBlendElementWeight(i - 1)
        ReDim Preserve lBlendIsotopeWeight(i - 1)
        ReDim Preserve lBlendElementConverted(i - 1)
        ReDim Preserve lBlendIsotopeConverted(i - 1)
        ReDim Preserve lBlendError(i - 1)
        ReDim Preserve lBlendMTPct(i - 1)

        i = 0
        ' Materials come in the same VersionID-only order as the count above, and i advances once
        ' per material, not once per isotope.
        For Each Row1 In Me.trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & Me.VersionID.ToString, "VersionID")

            For Each Row2 In Me.trData.Tables("TRANSACTIONELEMENT").Select("MaterialID = " & GetIntValue(Row1, "MaterialID").ToString, "MaterialID, ElementID")
                ' Slot i is rewritten for every isotope of every element of the material, so it
                ' ends up holding the last isotope read. A material with no isotopes keeps
                ' whatever its slot held before.
                For Each Row3 In Me.trData.Tables("TRANSACTIONISOTOPE").Select("ElementID = " & GetIntValue(Row2, "ElementID").ToString, "ElementID, IsotopeID")

                    ' A StrIndexOf result other than -1 against "71,22" marks a blending
                    ' candidate. Its error flag starts True and is cleared only when a partner is
                    ' found below.
                    If StrIndexOf(GetStringValue(Row1, "NRCCode"), "71,22") <> -1 Then
                        lBlended(i) = True
                        lBlendMatched(i) = False
                        lBlendUseCode(i) = GetStringValue(Row1, "NRCCode")
                        lBlendMaterialType(i) = GetStringValue(Row3, "MaterialType")
                        lBlendElementWeight(i) = GetMaterialTypeIntValue(lBlendMaterialType(i), "XNTR_EL_WT")
                        lBlendIsotopeWeight(i) = GetMaterialTypeIntValue(lBlendMaterialType(i), "XNTR_ISO_WT")
                        ' Converted value: flag 1 gives 1 × 0.001 = 0.001, flag 2 gives 2 × 1 = 2,
                        ' and any other flag gives 0. The pairing step compares these numbers.
                        lBlendElementConverted(i) = lBlendElementWeight(i) * CDec(IIf(lBlendElementWeight(i) = 1, 0.001, IIf(lBlendElementWeight(i) = 2, 1, 0)))
                        lBlendIsotopeConverted(i) = lBlendIsotopeWeight(i) * CDec(IIf(lBlendIsotopeWeight(i) = 1, 0.001, IIf(lBlendIsotopeWeight(i) = 2, 1, 0)))
                        lBlendError(i) = True
                        lBlendMTPct(i) = GetMaterialTypeStringValue(lBlendMaterialType(i), "AssayWeightTitle")

                    Else
                        ' Non-candidates are marked matched and not blended, so the pairing loop
                        ' skips them.
                        lBlended(i) = False
                        lBlendMatched(i) = True
                        lBlendUseCode(i) = String.Empty
                        lBlendMaterialType(i) = String.Empty
                        lBlendElementWeight(i) = 0
                        lBlendIsotopeWeight(i) = 0
                        lBlendElementConverted(i) = 0
                        lBlendIsotopeConverted(i) = 0
                        lBlendError(i) = False
                        lBlendMTPct(i) = String.Empty
                    End If

                Next


            Next Row2
            i = i + 1
        Next Row1
        i = 0
        j = i + 1
        ' For each unmatched candidate i, later slots j are searched for an unmatched candidate
        ' with the opposite code: 22 with 71, or 71 with 22.
        For i = 0 To lBlended.Length - 1
            If lBlended(i) And Not lBlendMatched(i) Then
                lBlended(i) = True
                For j = i + 1 To lBlended.Length - 1
                    If lBlended(j) AndAlso Not lBlendMatched(j) AndAlso ((lBlendUseCode(i) = "22" AndAlso lBlendUseCode(j) = "71") OrElse (lBlendUseCode(i) = "71" AndAlso lBlendUseCode(j) = "22")) Then
                        ' lLOE stays True, meaning a mismatch, unless a case below sets it. A zero
                        ' flag or material type 86 on either side gives False. Flags 1 and 2 in
                        ' either order give |0.001 - 2| = 1.999 > 1, so True. Equal flags differ
                        ' by 0, so False. Any other flag mix keeps True.
                        lLOE = True
                        If lBlendElementWeight(i) = 0 OrElse lBlendElementWeight(j) = 0 OrElse lBlendMaterialType(i) = "86" OrElse lBlendMaterialType(j) = "86" Then
                            lLOE = False
                        ElseIf lBlendElementWeight(i) = 1 AndAlso lBlendElementWeight(j) = 2 OrElse (lBlendElementWeight(i) = 2 AndAlso lBlendElementWeight(j) = 1) Then
                            lLOE = Math.Abs(lBlendElementConverted(i) - lBlendElementConverted(j)) > 1
                        ElseIf lBlendElementWeight(i) = 1 AndAlso lBlendElementWeight(j) = 1 Then
                            lLOE = Math.Abs(lBlendElementConverted(i) - lBlendElementConverted(j)) > 1
                        ElseIf lBlendElementWeight(i) = 2 AndAlso lBlendElementWeight(j) = 2 Then
                            lLOE = Math.Abs(lBlendElementConverted(i) - lBlendElementConverted(j)) > 1
                        End If
                    ' lWT works the same way for the isotope flags, except that mixed flags 1 and
                    ' 2 give False directly. A StrIndexOf("PU", lBlendMTPct(i)) result above 0
                    ' with differing titles also gives False.
                    lWT = True
                    If lBlendIsotopeWeight(i) = 0 OrElse lBlendIsotopeWeight(j) = 0 OrElse (StrIndexOf("PU", lBlendMTPct(i)) > 0 AndAlso Not String.Equals(lBlendMTPct(i), lBlendMTPct(j))) Then
                        lWT = False
                    ElseIf lBlendIsotopeWeight(i) = 1 AndAlso lBlendIsotopeWeight(j) = 2 OrElse (lBlendIsotopeWeight(i) = 2 AndAlso lBlendIsotopeWeight(j) = 1) Then
                        lWT = False
                    ElseIf lBlendIsotopeWeight(i) = 1 AndAlso lBlendIsotopeWeight(j) = 1 Then
                        lWT = Math.Abs(lBlendIsotopeConverted(i) - lBlendIsotopeConverted(j)) > 1
                    ElseIf lBlendIsotopeWeight(i) = 2 AndAlso lBlendIsotopeWeight(j) = 2 Then
                        lWT = Math.Abs(lBlendIsotopeConverted(i) - lBlendIsotopeConverted(j)) > 1
                    End If

                    ' Only when neither test reports a mismatch are both entries cleared and j
                    ' marked matched. Setting j to 100 ends the inner loop whenever the last index
                    ' is below 101, so i takes only its first partner.
                    If Not lLOE And Not lWT Then
                        lBlendError(i) = False
                        lBlendError(j) = False
                        lBlendMatched(j) = True
                        j = 100
                    End If
                    End If
                Next

            End If
        Next
    End Sub

    ''' <summary>
    ''' Resizes the blending arrays to the current version's material count and resets every slot to
    ''' not blended, not matched, empty and zero.
    ''' </summary>
    Protected Sub RegBlend(ByVal bool As Boolean)
        Dim i As Integer
        Dim Count As Integer

        Count = Me.trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & Me.VersionID.ToString, "VersionID").Length

        ReDim Preserve lBlended(Count - 1)
        ReDim Preserve lBlendMatched(Count - 1)
        ReDim Preserve lBlendUseCode(Count - 1)
        ReDim Preserve lBlendMaterialType(Count - 1)
        ReDim Preserve lBlendElementWeight(Count - 1)
        ReDim Preserve lBlendIsotopeWeight(Count - 1)
        ReDim Preserve lBlendElementConverted(Count - 1)
        ReDim Preserve lBlendIsotopeConverted(Count - 1)
        ReDim Preserve lBlendError(Count - 1)
        ReDim Preserve lBlendMTPct(Count - 1)

        For i = 0 To Count - 1
            lBlended(i) = False
            lBlendMatched(i) = False
            lBlendUseCode(i) = ""
            lBlendMaterialType(i) = ""
            lBlendElementWeight(i) = 0
            lBlendIsotopeWeight(i) = 0
            lBlendElementConverted(i) = 0
            lBlendIsotopeConverted(i) = 0
            lBlendError(i) = False
            lBlendMTPct(i) = ""
        Next

    End Sub
    ''' <summary>
    ''' For materials of the current version whose batch number starts with EECCN and whose use code
    ''' is 22 or 71, sums element and isotope weights and collects two-character segments of each
    ''' row's Xcccn. It then sets the lBlend flags when the current line's XCCCN segments appear in
    ''' those lists.
    ''' </summary>
    Protected Sub EEblend()
        ProcessedBlendingFunction = True

        Dim MTRow As DataRow
        Dim mtelemrow As DataRow
        Dim mtisorow As DataRow

        Dim coeFirstEnr As Decimal
        Dim coeFirstSrc As Decimal
        Dim coeSecondEnr As Decimal
        Dim coeSecondSrc As Decimal

        Dim lstrSourceMath1 As New System.Text.StringBuilder(1330)
        Dim lstrEnrichMath2 As New System.Text.StringBuilder(1330)
        Dim lstrEnrichMath3 As New System.Text.StringBuilder(1330)

        lBlendInvalid1 = False
        lBlendInvalid2 = False
        lBlendEnrichError = False
        lBlendSourceError = False
        For Each MTRow In trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & Me.VersionID.ToString & " and batchnumber like 'EECCN%' and (usecode = '22' or usecode = '71')", "VersionID")

            ' The four sums are reset for each material row, so each row is compared only with
            ' itself. For a use code 22 row the difference is its own element total, since the 71
            ' sums stay 0; for a 71 row it is the negated total. Any nonzero total therefore
            ' records the segment.
            coeFirstEnr = Nothing
            coeFirstSrc = Nothing
            coeSecondEnr = Nothing
            coeSecondSrc = Nothing

            If Object.Equals(MTRow("UseCode"), "22") Then
                For Each mtelemrow In trData.Tables("TRANSACTIONELEMENT").Select("MaterialID = " & MTRow("MaterialID").ToString)

                    coeFirstEnr = coeFirstEnr + CDec(mtelemrow("ElementWeight"))
                    For Each mtisorow In trData.Tables("TRANSACTIONISOTOPE").Select("ElementID = " & mtelemrow("ElementID").ToString)

                        coeFirstSrc = coeFirstSrc + CDec(mtisorow("IsotopeWeight"))
                    Next

                Next
            ElseIf Object.Equals(MTRow("UseCode"), "71") Then
                For Each mtelemrow In trData.Tables("TRANSACTIONELEMENT").Select("MaterialID = " & MTRow("MaterialID").ToString)
                    coeSecondEnr = coeSecondEnr + CDec(mtelemrow("ElementWeight"))
                    For Each mtisorow In trData.Tables("TRANSACTIONISOTOPE").Select("ElementID = " & mtelemrow("ElementID").ToString)
                        coeSecondSrc = coeSecondSrc + CDec(mtisorow("IsotopeWeight"))
                    Next
                Next
            End If
            If coeFirstEnr - coeSecondEnr <> 0 Then
                ' Characters 1-2 of Xcccn go into the source list; for example "ABCDEFGH" adds
                ' "AB,". PadRight keeps Substring from failing on short values.
                lstrSourceMath1.Append(MTRow("Xcccn").ToString.PadRight(2).Substring(0, 2) & ",")
            End If
            If coeFirstSrc - coeSecondSrc <> 0 Then
                ' Characters 3-4 go into the first enrichment list ("CD," in the example). Unless
                ' characters 7-8 are "00", those go into the second list ("GH,").
                lstrEnrichMath2.Append(MTRow("Xcccn").ToString.PadRight(5).Substring(2, 2) & ",")
                If MTRow("Xcccn").ToString.PadRight(9).Substring(6, 2) <> "00" Then
                    lstrEnrichMath3.Append(MTRow("Xcccn").ToString.PadRight(8).Substring(6, 2) & ",")
                End If
            End If

        Next
        ' The current line's XCCCN, from SetMatlValues, is cut the same way and searched for in
        ' each list with StrIndexOf; a result other than -1 sets the matching flag.
        If StrIndexOf(XCCCN.PadRight(2).Substring(0, 2), lstrSourceMath1.ToString) <> -1 Then
            lBlendSourceError = True
        End If
        If StrIndexOf(XCCCN.PadRight(4).Substring(2, 2), lstrEnrichMath2.ToString) <> -1 Then
            lBlendEnrichError = True
        End If
        If StrIndexOf(XCCCN.PadRight(8).Substring(6, 2), lstrEnrichMath3.ToString) <> -1 Then
            lBlendInvalid1 = True
        End If
        ' lBlendInvalid2 becomes True whenever any EECCN row with use code 22 or 71 exists for the
        ' version, whatever its weights.
        If trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & Me.VersionID.ToString & " and batchnumber like 'EECCN%' and (usecode = '22' or usecode = '71')", "VersionID").Length > 0 Then
            lBlendInvalid2 = True
        End If
    End Sub

    ''' <summary>
    ''' Reading this property runs a blending pass and returns True only for the EECCN case. A 22 or
    ''' 71 NRC code with an EECCN batch and action M runs EEblend once and then resets the
    ''' per-material arrays. Other 22 or 71 lines run RegBlend once and keep its arrays. Any other
    ''' line only resets the arrays.
    ''' </summary>
    Protected ReadOnly Property EEBlendCheck() As Boolean
        Get
            If StrIndexOf(NRCCode, "22,71") <> -1 Then
                ' PadRight(5) lets a short batch number be compared without Substring failing;
                ' "EECC" pads to "EECC " and does not match.
                If String.Equals(BatchNumber.PadRight(5, " "c).Substring(0, 5), "EECCN") AndAlso String.Equals(ActionCode, "M") Then
                    If Not Me.ProcessedBlendingFunction Then
                        EEblend()
                    End If
                    RegBlend(False)
                    Return True
                Else
                    If Not Me.ProcessedBlendingFunction Then
                        RegBlend()
                    End If
                    Return False
                End If
            Else
                RegBlend(False)
                Return False
            End If
        End Get
    End Property


#End Region

#Region "Valid Rules Properties"


    Protected Property IsValidLicenseNumber As Boolean

        Get
            Return mvarIsValidLicenseNumber
        End Get
        Set(value As Boolean)
            mvarIsValidLicenseNumber = value
        End Set
    End Property

    Protected Property IsValidLicenseNumberDate As Boolean

        Get
            Return mvarIsValidLicenseNumberDate
        End Get
        Set(value As Boolean)
            mvarIsValidLicenseNumberDate = value
        End Set
    End Property

    Protected Property IsValidOtherReferenceDate As Boolean

        Get
            Return mvarIsValidOtherReferenceDate
        End Get
        Set(value As Boolean)
            mvarIsValidOtherReferenceDate = value
        End Set
    End Property

    ''' <summary>
    ''' Every read changes state: the counter drops by one and the new value is returned, so two
    ''' reads yield two different IDs. The clone methods take each new VersionID, MaterialID,
    ''' ElementID, IsotopeID and ObligationID from here.
    ''' </summary>
    Protected ReadOnly Property MaxID As Integer
        Get
            mvarMaxID -= 1
            Return mvarMaxID
        End Get
    End Property

#Region "Tables"

    ''' <summary>
    ''' Loads the table with GetTable on first read and returns the cached copy after that; the next
    ''' two properties and BilateralAgreements follow the same pattern.
    ''' </summary>
    Protected ReadOnly Property InternationalNuclearMaterialTrackingTable() As DataTable
        Get
            If mvarInternationalNuclearMaterialTracking Is Nothing Then
                mvarInternationalNuclearMaterialTracking = GetTable("InternationalNuclearMaterialTracking")
            End If
            Return mvarInternationalNuclearMaterialTracking
        End Get
    End Property

    Protected ReadOnly Property INMTSOriginationIntermediateRisTable() As DataTable
        Get
            If mvarINMTSOriginationIntermediateRis Is Nothing Then
                mvarINMTSOriginationIntermediateRis = GetTable("INMTSOriginationIntermediateRis")
            End If
            Return mvarINMTSOriginationIntermediateRis
        End Get
    End Property

    Protected ReadOnly Property InternationalNuclearMaterialTrackingmaterialsTable() As DataTable
        Get
            If mvarInternationalNuclearMaterialTrackingmaterials Is Nothing Then
                mvarInternationalNuclearMaterialTrackingmaterials = GetTable("INMTSMaterial")
            End If
            Return mvarInternationalNuclearMaterialTrackingmaterials
        End Get
    End Property


#End Region

#End Region

#Region "IAEA Facility Attachment Property"


    ''' <summary>
    ''' Returns Fieldname from the first attachment row for the RIS and generic material type, or ""
    ''' when no row matches.
    ''' </summary>
    Protected ReadOnly Property FacilityAttachment_RIS_MT(ByVal Fieldname As String, ByVal lRIS As String, ByVal lGeneriecMaterialType As String) As String
        Get
            Dim Row As DataRow
            For Each Row In Me.IAEAFacilityAttachmentTable.Select("RIS = '" & lRIS & "' and MaterialType = '" & lGeneriecMaterialType & "'")
                Return Row.Item(Fieldname).ToString
            Next Row
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Returns the first row matching RIS, material type and KMP. When lCompCodeType is "I" it
    ''' matches on IAEACompCode, otherwise on FacCompCode, using the current IAEACompCode or
    ''' FacilityCompCode field from SetMatlValues. Returns Nothing when no row matches.
    ''' </summary>
    Protected ReadOnly Property FacilityAttachment_RIS_MT_KMP(ByVal lRIS As String, ByVal lCompCodeType As String, ByVal lGeneriecMaterialType As String, ByVal lKMP As String) As DataRow
        Get
            Dim Row As DataRow
            If lCompCodeType = "I" Then
                For Each Row In Me.IAEAFacilityAttachmentTable.Select("RIS = '" & lRIS & "' and MaterialType = '" & lGeneriecMaterialType & "' and IAEACompCode = '" & Me.IAEACompCode & "'and KeyMeasurementPoint = '" + lKMP + "' ")
                    Return Row
                Next Row
            Else
                For Each Row In Me.IAEAFacilityAttachmentTable.Select("RIS = '" & lRIS & "' and MaterialType = '" & lGeneriecMaterialType & "' and FacCompCode = '" & Me.FacilityCompCode & "'and KeyMeasurementPoint = '" + lKMP + "' ")
                    Return Row
                Next Row
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Makes the same comp code choice and adds the measurement method. Sorting by
    ''' MeasurementMethodEndDate descending makes the returned row the one with the latest end date.
    ''' </summary>
    Protected ReadOnly Property FacilityAttachment_RIS_MT_KMP_MM(ByVal lRIS As String, ByVal lCompCodeType As String, ByVal lGeneriecMaterialType As String, ByVal lKMP As String, ByVal lMM As String) As DataRow
        Get
            Dim Row As DataRow
            If lCompCodeType = "I" Then
                For Each Row In Me.IAEAFacilityAttachmentTable.Select("RIS = '" & lRIS & "' and MaterialType = '" & lGeneriecMaterialType & "' and IAEACompCode = '" & Me.IAEACompCode & "' and KeyMeasurementPoint = '" + lKMP + "' and MeasurementMethod = '" & lMM & "'", "MeasurementMethodEndDate DESC")
                    Return Row
                Next Row
            Else
                For Each Row In Me.IAEAFacilityAttachmentTable.Select("RIS = '" & lRIS & "' and MaterialType = '" & lGeneriecMaterialType & "' and FacCompCode = '" & Me.FacilityCompCode & "'and KeyMeasurementPoint = '" + lKMP + "' and MeasurementMethod = '" & lMM & "'", "MeasurementMethodEndDate DESC")
                    Return Row
                Next Row
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' True when at least one row matches RIS, material type and the current comp code selected by
    ''' lCompCodeType.
    ''' </summary>
    Protected ReadOnly Property FacilityAttachment_RIS_MT_CCT(ByVal lRIS As String, ByVal lCompCodeType As String, ByVal lGeneriecMaterialType As String) As Boolean
        Get
            Dim Row As DataRow

            If lCompCodeType = "I" Then
                For Each Row In Me.IAEAFacilityAttachmentTable.Select("RIS = '" & lRIS & "' and MaterialType = '" & lGeneriecMaterialType & "' and IAEACompCode = '" & Me.IAEACompCode & "'")
                    Return True
                Next Row
            Else
                For Each Row In Me.IAEAFacilityAttachmentTable.Select("RIS = '" & lRIS & "' and MaterialType = '" & lGeneriecMaterialType & "' and FacCompCode = '" & Me.FacilityCompCode & "'")
                    Return True
                Next Row
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' True when a row's material type window contains lActivityDate, with both bounds inclusive.
    ''' </summary>
    Protected ReadOnly Property FacilityAttachment_RIS_MT_Date(ByVal lRIS As String, ByVal lGeneriecMaterialType As String, ByVal lActivityDate As Date) As Boolean
        Get
            Dim Row As DataRow
            For Each Row In Me.IAEAFacilityAttachmentTable.Select("RIS = '" & lRIS & "' and " &
                    "MaterialType = '" & lGeneriecMaterialType & "' and " &
                    "MaterialTypeStartDate <= '" & CStr(lActivityDate) & "'and " &
                    "MaterialTypeEndDate >= '" & CStr(lActivityDate) & "'")
                Return True
            Next Row
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Also requires CompCode to equal lCompCode and the date to fall between CompCodeStartDate and
    ''' CompCodeTypeEndDate.
    ''' </summary>
    Protected ReadOnly Property FacilityAttachment_RIS_MT_CC_Date(ByVal lRIS As String, ByVal lGeneriecMaterialType As String, ByVal lCompCode As String, ByVal lActivityDate As Date) As Boolean
        Get
            Dim Row As DataRow
            For Each Row In Me.IAEAFacilityAttachmentTable.Select("RIS = '" & lRIS & "' and " &
                    "MaterialType = '" & lGeneriecMaterialType & "' and " &
                    "CompCode = '" & lCompCode & "' and " &
                    "CompCodeStartDate <= '" & CStr(lActivityDate) & "'and " &
                    "CompCodeTypeEndDate >= '" & CStr(lActivityDate) & "'")
                Return True
            Next Row
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Adds the KMP and its own date window to the comp code test. CompCode is compared as stored,
    ''' unlike the NoScrapCodes variant, which compares converted codes.
    ''' </summary>
    Protected ReadOnly Property FacilityAttachment_RIS_MT_CC_KMP_Date(ByVal lRIS As String, ByVal lGeneriecMaterialType As String, ByVal lCompCode As String, ByVal lKMP As String, ByVal lActivityDate As Date) As Boolean
        Get
            Dim Row As DataRow
            For Each Row In Me.IAEAFacilityAttachmentTable.Select("RIS = '" & lRIS & "' and " &
                    "MaterialType = '" & lGeneriecMaterialType & "' and " &
                    "CompCode = '" & lCompCode & "' and " &
                    "KeyMeasurementPoint = '" & lKMP & "' and " &
                    "KeyMeasurementPointStartDate <= '" & CStr(lActivityDate) & "'and " &
                    "KeyMeasurementPointEndDate >= '" & CStr(lActivityDate) & "'")
                Return True
            Next Row
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Returns 1 or 0 rather than a Boolean: 1 when a row for the RIS, material type, current comp
    ''' code and KMP has a KMP window that contains lActivityDate.
    ''' </summary>
    Protected ReadOnly Property FacilityAttachment_RIS_MT_KMP_Date(ByVal lRIS As String, ByVal lCompCodeType As String, ByVal lGeneriecMaterialType As String, ByVal lKMP As String, ByVal lActivityDate As Date) As Integer
        Get
            Dim Row As DataRow

            If lCompCodeType = "I" Then
                For Each Row In Me.IAEAFacilityAttachmentTable.Select("RIS = '" & lRIS & "' and MaterialType = '" & lGeneriecMaterialType & "' and IAEACompCode = '" & Me.IAEACompCode & "'and KeyMeasurementPoint = '" + lKMP + "' and KeyMeasureMentPointStartDate <= '" & CStr(lActivityDate) & "'and KeyMeasurementPointEndDate >= '" & CStr(lActivityDate) & "'")
                    Return 1
                Next Row
            Else
                For Each Row In Me.IAEAFacilityAttachmentTable.Select("RIS = '" & lRIS & "' and MaterialType = '" & lGeneriecMaterialType & "' and FacCompCode = '" & Me.FacilityCompCode & "'and KeyMeasurementPoint = '" + lKMP + "' and KeyMeasureMentPointStartDate <= '" & CStr(lActivityDate) & "'and KeyMeasurementPointEndDate >= '" & CStr(lActivityDate) & "'")
                    Return 1
                Next Row
            End If
            Return 0
        End Get
    End Property


    ''' <summary>
    ''' Looks for lCompCode among rows whose letter-led CompCode values
    ''' FacilityAttachment_RIS_MT_KMP_Date_DataTbl has converted, so a converted code can match
    ''' where the stored one would not.
    ''' </summary>
    Protected ReadOnly Property FacilityAttachment_RIS_MT_CC_KMP_Date_NoScrapCodes(ByVal lRIS As String, ByVal lGeneriecMaterialType As String, ByVal lCompCode As String, ByVal lKMP As String, ByVal lActivityDate As Date, ByVal lCompCodeType As String) As Boolean
        Get
            Dim Row As DataRow
            Dim TempTable As New DataTable
            TempTable = FacilityAttachment_RIS_MT_KMP_Date_DataTbl(lRIS, lCompCodeType, lGeneriecMaterialType, lKMP, lActivityDate)

            If TempTable Is Nothing Then Return False
            For Each Row In TempTable.Select("RIS = '" & lRIS & "' and " &
                    "MaterialType = '" & lGeneriecMaterialType & "' and " &
                    "CompCode = '" & lCompCode & "' and " &
                    "KeyMeasurementPoint = '" & lKMP & "' and " &
                    "KeyMeasurementPointStartDate <= '" & CStr(lActivityDate) & "'and " &
                    "KeyMeasurementPointEndDate >= '" & CStr(lActivityDate) & "'")
                Return True
            Next Row
            Return False
        End Get
    End Property


    ''' <summary>
    ''' Builds a table named FACATT with the columns of IAEAFacilityAttachmentTable, holding rows
    ''' that match RIS, material type, current comp code, KMP and a KMP window around lActivityDate.
    ''' CompCode values that start with a letter are passed through LookUp.ConvertCompCode. With no
    ''' match it returns an empty table, not Nothing.
    ''' </summary>
    Protected ReadOnly Property FacilityAttachment_RIS_MT_KMP_Date_DataTbl(ByVal lRIS As String, ByVal lCompCodeType As String, ByVal lGeneriecMaterialType As String, ByVal lKMP As String, ByVal lActivityDate As Date) As DataTable
        Get
            Dim Row As DataRow

            Dim TempTable As New DataTable("FACATT")                        ' The temp table name
            Dim MyColumn As DataColumn
            For Each MyColumn In Me.IAEAFacilityAttachmentTable.Columns
                TempTable.Columns.Add(MyColumn.ColumnName, MyColumn.DataType)
            Next

            ' Scratch values that each matching row overwrites before they are used.
            Dim Costartdate As Date = DateTime.MinValue
            Dim CompWithDate, Compcode, IAEACompcode, FacompCode As String
            CompWithDate = ""
            Compcode = ""
            IAEACompcode = ""
            FacompCode = ""

            If lCompCodeType = "I" Then
                For Each Row In Me.IAEAFacilityAttachmentTable.Select("RIS = '" & lRIS & "' and MaterialType = '" & lGeneriecMaterialType & "' and IAEACompCode = '" & Me.IAEACompCode & "'and KeyMeasurementPoint = '" + lKMP + "' and KeyMeasureMentPointStartDate <= '" & CStr(lActivityDate) & "'and KeyMeasurementPointEndDate >= '" & CStr(lActivityDate) & "'")
                    ' Costartdate is the midpoint of the KMP window: the day count from start to
                    ' end is halved and added to the start, so a 10-day window gives start plus 5
                    ' days. That date is passed to ConvertCompCode.
                    Costartdate = DateAdd(DateInterval.Day, DateDiff(DateInterval.Day, CDate(Row("KeyMeasurementPointStartDate")), CDate(Row("KeyMeasurementPointEndDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 2, CDate(Row("KeyMeasurementPointStartDate")))
                    CompWithDate = Row("CompCode").ToString
                    Compcode = Row("CompCode").ToString
                    IAEACompcode = Row("IAEACompCode").ToString
                    FacompCode = Row("FacCompCode").ToString

                    ' Only codes whose first character is a letter are converted. The value then
                    ' in Compcode is written into the source row of IAEAFacilityAttachmentTable
                    ' before copying, so the cached table changes as well.
                    If CompWithDate.Length > 0 AndAlso Char.IsLetter(CompWithDate, 0) = True Then
                        LookUp.ConvertCompCode(Row("RIS").ToString, Row("Applicability").ToString, Row("KeyMeasurementPoint").ToString, _
                                                Compcode, IAEACompcode, FacompCode, Row("MaterialType").ToString, Costartdate)
                        Row("CompCode") = Compcode
                    End If

                    ' ItemArray copies the values into FACATT, so the returned rows are separate
                    ' from the source rows.
                    TempTable.Rows.Add(Row.ItemArray)
                Next Row
                Return TempTable
            Else
                ' Same as the branch above, but matching FacCompCode against the current
                ' FacilityCompCode.
                For Each Row In Me.IAEAFacilityAttachmentTable.Select("RIS = '" & lRIS & "' and MaterialType = '" & lGeneriecMaterialType & "' and FacCompCode = '" & Me.FacilityCompCode & "'and KeyMeasurementPoint = '" + lKMP + "' and KeyMeasureMentPointStartDate <= '" & CStr(lActivityDate) & "'and KeyMeasurementPointEndDate >= '" & CStr(lActivityDate) & "'")
                    Costartdate = DateAdd(DateInterval.Day, DateDiff(DateInterval.Day, CDate(Row("KeyMeasurementPointStartDate")), CDate(Row("KeyMeasurementPointEndDate")), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) / 2, CDate(Row("KeyMeasurementPointStartDate")))
                    CompWithDate = Row("CompCode").ToString
                    Compcode = Row("CompCode").ToString
                    IAEACompcode = Row("IAEACompCode").ToString
                    FacompCode = Row("FacCompCode").ToString

                    If CompWithDate.Length > 0 AndAlso Char.IsLetter(CompWithDate, 0) = True Then
                        LookUp.ConvertCompCode(Row("RIS").ToString, Row("Applicability").ToString, Row("KeyMeasurementPoint").ToString, _
                                                Compcode, IAEACompcode, FacompCode, Row("MaterialType").ToString, Costartdate)
                        Row("CompCode") = Compcode
                    End If

                    TempTable.Rows.Add(Row.ItemArray)
                Next Row
                Return TempTable
            End If
        End Get
    End Property

    Protected ReadOnly Property BilateralAgreements() As DataTable
        Get
            If mvarBilateralAgreements Is Nothing Then
                mvarBilateralAgreements = GetTable("BilateralAgreements")           'To link to BLA_AGR table.
            End If
            Return mvarBilateralAgreements
        End Get

    End Property

    ''' <summary>
    ''' True when BilateralAgreements holds a row for lRIS and lCountryOfObligation. The table is
    ''' loaded on first use.
    ''' </summary>
    Protected ReadOnly Property FoundBilateralAgreement(ByVal lRIS As String, ByVal lCountryOfObligation As String) As Boolean
        Get
            For Each row In BilateralAgreements.Select("RIS = '" & lRIS & "' and Country = '" & lCountryOfObligation & "'")
                Return True
            Next
            Return False
        End Get
    End Property


#End Region
    Protected Property LineNumberSequence As Integer

        Get
            Return mvarLineNumberSequence
        End Get
        Set(value As Integer)
            mvarLineNumberSequence = value
        End Set
    End Property
    ''' <summary>
    ''' Compares only with CurrentProcessPeriod. Unlike the header rule in SetheaderValues, period 0
    ''' counts as historical when the open period is positive, and the Historical column is not
    ''' read.
    ''' </summary>
    Protected Function CheckHistorical(ByVal lProcessPeriod As Integer) As Boolean
        If lProcessPeriod < CurrentProcessPeriod Then
            Return True
        Else
            Return False
        End If

    End Function

    Public Function ConvertActionCode(ByVal ActionCode As String) As String      'V1.2.1.10, but move to UTILITYBASE  v2.1.3.3
        Select Case ActionCode
            Case "B", "N", "T", "U"
                Return "A"
            Case "C"
                Return "D"
            Case "A"
                Return "B"
            Case "D"
                Return "C"
            Case "Q"
                Return "P"
            Case "P"
                Return "Q"
            Case "M", "I", "R"       'Added support for the 'M" Adjustment Action Code
                Return "$"
            Case "X"
                Return "Y"
            Case Else
                Return ActionCode
        End Select
    End Function


    ''' <summary>
    ''' Returns a header row for NewActionCode built from oldHeaderRow, reusing a matching header
    ''' when one exists, and copies the old header's material and obligation trees under that
    ''' header's VersionID. Concise notes are not copied here.
    ''' </summary>
    Public Function CloneHeader(ByVal oldHeaderRow As DataRow, ByVal NewActionCode As String, _
                                ByVal NewGeneratedData As String, ByVal NewGeneratedDetailLines As String, ByVal NewProcessPeriod As Integer, _
                                ByVal BlankIAEAFields As Boolean, ByVal Negate As Boolean, ByVal Backout As Boolean) As DataRow
        Dim NewHeaderRow As DataRow
        Dim counter As Integer = 0
        Dim lBoolean As Boolean = False
        Dim lcurrverid As Integer
        Try
            Dim localTable As DataTable = Me.trData.Tables("TRANSACTIONHEADER")

            ' Reuse rule: without Backout and with NewGeneratedData other than "G", the first
            ' header in the same series, by VersionID, with NewActionCode and empty GeneratedData
            ' is reused, and its VersionID is kept in lcurrverid. In every other case a new row is
            ' appended.
            If Backout = False Then
                If NewGeneratedData <> "G" Then
                    If (Me.trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & oldHeaderRow.Item("SeriesID").ToString & " and ActionCode = '" & NewActionCode & "' and GeneratedData = ''", "SeriesID,VersionID").Length > 0) Then
                        counter = Me.trData.Tables("TRANSACTIONHEADER").Rows.IndexOf(Me.trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & oldHeaderRow.Item("SeriesID").ToString & " and ActionCode = '" & NewActionCode & "' " & " and GeneratedData = ''", "SeriesID,VersionID")(0))
                    Else
                        counter = -1
                    End If
                Else
                    counter = -1
                End If

                If counter <> -1 Then
                    lBoolean = True
                    If Backout = False Then   ' v 1.7.1.2-B
                        lcurrverid = CInt(Me.trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & oldHeaderRow.Item("SeriesID").ToString & " and ActionCode = '" & NewActionCode & "' and GeneratedData = ''", "SeriesID,VersionID")(0).Item("VersionID"))
                    End If
                End If
            End If


            If lBoolean = False Then
                ' Rows.Add() with no values appends an empty row, and its index becomes counter.
                localTable.Rows.Add()
                counter = localTable.Rows.Count - 1
            End If

            'End table Code
            If localTable.Rows(counter).RowState <> DataRowState.Deleted Then
                'Set the new row to a reference of the newly added row.
                NewHeaderRow = localTable.Rows(counter)
                ' With a blank NewGeneratedData nothing is copied from oldHeaderRow, so a new row
                ' keeps default values apart from VersionID, Historical and, if given, the
                ' detail-line fields.
                If NewGeneratedData.Trim <> "" Then
                    NewHeaderRow.ItemArray = oldHeaderRow.ItemArray
                    NewHeaderRow.Item("TableIndex") = counter
                    NewHeaderRow.Item("ActionCode") = NewActionCode
                    NewHeaderRow.Item("CaptureDate") = Now
                    ' A reused header gets empty GeneratedData when CheckHistorical finds the old
                    ' period is not historical, and NewGeneratedData otherwise. Example: with open
                    ' period 12, old period 12 gives "" and old period 11 gives NewGeneratedData.
                    If lBoolean = True Then
                        If Not CheckHistorical(GetIntValue(oldHeaderRow, "ProcessPeriod")) Then
                            NewHeaderRow.Item("GeneratedData") = ""
                        Else
                            NewHeaderRow.Item("GeneratedData") = NewGeneratedData
                        End If
                    Else
                        NewHeaderRow.Item("GeneratedData") = NewGeneratedData
                    End If
                    NewHeaderRow.Item("ProcessPeriod") = NewProcessPeriod
                    NewHeaderRow.Item("PairCode") = ""
                End If
                ' A new row takes the next MaxID value and Historical = "F"; a reused row takes
                ' the VersionID found above.
                If lBoolean = False Then
                    NewHeaderRow.Item("VersionID") = MaxID
                    NewHeaderRow.Item("Historical") = "F"
                Else
                    If Backout = False Then   ' v 1.7.1.2-B
                        NewHeaderRow.Item("VersionID") = lcurrverid
                    Else
                        NewHeaderRow.Item("VersionID") = Me.VersionID
                    End If
                End If
                ' The final VersionID is read back so the cloned children attach to this header,
                ' whether it is new or reused.
                lcurrverid = NewHeaderRow.Item("VersionID")
                If NewGeneratedDetailLines.Trim <> "" Then
                    NewHeaderRow.Item("GeneratedDetailLines") = NewGeneratedDetailLines
                    ' NumberOfLines is copied from the old header only when detail lines are
                    ' given.
                    NewHeaderRow.Item("NumberOfLines") = GetIntValue(oldHeaderRow, "NumberOfLines")
                End If
                ' Material is cloned before obligations, and each child draws fresh IDs from MaxID
                ' in this order.
                CloneMaterial(oldHeaderRow, lcurrverid, BlankIAEAFields, Negate, NewGeneratedDetailLines)
                CloneObligationMaterial(oldHeaderRow, lcurrverid, Negate)

                NewHeaderRow = Nothing
                Return Me.trData.Tables("TRANSACTIONHEADER").Rows(counter)
            End If
            ' Reached only when the chosen row is marked Deleted.
            Return Nothing
        Catch CriticalException As CyviLio.CyviLio.Obj
            ' The library's own exception type gets this assembly, class and method added to its
            ' routing and is rethrown. Any other exception is wrapped in that type with a fixed
            ' message and the original text. The other clone methods and LogError handle errors
            ' the same way.
            CriticalException.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name)
            Throw CriticalException
        Catch e As Exception
            Dim CriticalException As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name, _
                "Fatal error has occured during cloning of header.", e.Message)
            Throw CriticalException
        End Try

    End Function

    ''' <summary>
    ''' Copies each material row of the old header's version, ordered by LineNumber, into a new row
    ''' under NewVersionID with a MaterialID from MaxID, then clones its elements. It reads the
    ''' class fields ReceiverRIS and TiCode, so SetTransferValues and SetheaderValues must have run
    ''' for the transaction being cloned.
    ''' </summary>
    Public Sub CloneMaterial(ByVal oldHeaderRow As DataRow, ByVal NewVersionID As Integer, _
                            ByVal BlankIAEAFields As Boolean, ByVal Negate As Boolean, ByVal GeneratedDetailLines As String)
        Dim NewMaterialRow As DataRow
        Dim OldMaterialRow As DataRow
        Dim counter As Integer
        Try
            For Each OldMaterialRow In Me.trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & oldHeaderRow.Item("VersionID").ToString, "VersionID, LineNumber")
                'Begin Table Code
                Dim localTable As DataTable = Me.trData.Tables("TRANSACTIONMATERIAL")

                localTable.Rows.Add()
                counter = localTable.Rows.Count - 1

                'End Table Code
                'Set the new row to a reference of the newly added row.
                NewMaterialRow = localTable.Rows(counter)
                NewMaterialRow.ItemArray = OldMaterialRow.ItemArray
                NewMaterialRow.Item("TableIndex") = counter
                NewMaterialRow.Item("VersionID") = NewVersionID
                NewMaterialRow.Item("MaterialID") = MaxID
                NewMaterialRow.Item("GeneratedDetailLines") = GeneratedDetailLines
                If Negate = True Then
                    ' Negate flips the sign of the item count, so 3 becomes -3; the element and
                    ' isotope clones negate their weights under the same flag.
                    NewMaterialRow.Item("NumberOfItems") = Convert.ToInt32(NewMaterialRow.Item("NumberOfItems")) * -1
                End If


                ' Blanking clears the KMP, measurement and IAEA comp code fields; the element and
                ' isotope clones zero their LOE values under the same flag.
                If BlankIAEAFields = True Then
                    NewMaterialRow.Item("KeyMeasurementPoint") = ""
                    NewMaterialRow.Item("MeasurementBasis") = ""
                    NewMaterialRow.Item("OtherKeyMeasurementPoint") = ""
                    NewMaterialRow.Item("MeasurementMethod") = ""
                    NewMaterialRow.Item("IAEACompCode") = ""
                End If
                ' A receiver RIS starting with V clears use code and project. ReceiverRIS must be
                ' non-empty here, because Substring(0, 1) on an empty string throws and the error
                ' would surface wrapped.
                If ReceiverRIS.Substring(0, 1) = "V" Then
                    NewMaterialRow.Item("UseCode") = ""
                    NewMaterialRow.Item("Project") = ""
                End If
                ' TiCode R or E forces owner code J and an empty project, and S forces owner code
                ' G; any other code keeps the copied owner.
                If TiCode = "R" Or TiCode = "E" Then
                    NewMaterialRow.Item("OwnerCode") = "J"
                    NewMaterialRow.Item("Project") = ""
                ElseIf TiCode = "S" Then
                    NewMaterialRow.Item("OwnerCode") = "G"
                End If


                ' The new MaterialID is read back from the clone and the old one from the source
                ' row, so the copied elements attach to the clone.
                CloneElement(oldHeaderRow, Convert.ToInt32(NewMaterialRow.Item("MaterialID")), GetIntValue(OldMaterialRow, "MaterialID"), BlankIAEAFields, Negate)

                NewMaterialRow = Nothing
                localTable = Nothing
            Next OldMaterialRow
        Catch CriticalException As CyviLio.CyviLio.Obj
            CriticalException.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name)
            Throw CriticalException
        Catch e As Exception
            Dim CriticalException As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name, _
                "Fatal error has occured during cloning of Material.", e.Message)
            Throw CriticalException
        End Try

    End Sub

    ''' <summary>
    ''' Copies each element of the old material, ordered by ElementID, under NewMaterialID with an
    ''' ElementID from MaxID, then recurses into its isotopes.
    ''' </summary>
    Public Sub CloneElement(ByVal oldHeaderRow As DataRow, ByVal NewMaterialID As Integer, ByVal OldMaterialID As Integer, _
                            ByVal BlankIAEAFields As Boolean, ByVal Negate As Boolean)
        Dim NewElementRow As DataRow
        Dim OldElementRow As DataRow
        Dim counter As Integer

        Try
            'Begin Table Code
            For Each OldElementRow In Me.trData.Tables("TRANSACTIONELEMENT").Select("MaterialID = " & OldMaterialID.ToString, "MaterialID, ElementID")
                Dim localTable As DataTable = Me.trData.Tables("TRANSACTIONELEMENT")

                localTable.Rows.Add()
                counter = localTable.Rows.Count - 1

                'End Table Code
                'Set the new row to a reference of the newly added row.
                NewElementRow = localTable.Rows(counter)
                NewElementRow.ItemArray = OldElementRow.ItemArray
                NewElementRow.Item("TableIndex") = counter
                NewElementRow.Item("MaterialID") = NewMaterialID
                NewElementRow.Item("ElementID") = MaxID
                ' Example: with Negate, an element weight of 12.5 becomes -12.5.
                If Negate = True Then
                    NewElementRow.Item("ElementWeight") = Convert.ToDecimal(NewElementRow.Item("ElementWeight")) * -1
                End If



                If BlankIAEAFields = True Then
                    NewElementRow.Item("ElementLOE") = 0

                End If
                CloneIsotope(oldHeaderRow, Convert.ToInt32(NewElementRow.Item("ElementID")), GetIntValue(OldElementRow, "ElementID"), BlankIAEAFields, Negate)

                NewElementRow = Nothing
                localTable = Nothing
            Next OldElementRow
        Catch CriticalException As CyviLio.CyviLio.Obj
            CriticalException.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name)
            Throw CriticalException
        Catch e As Exception
            Dim CriticalException As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name, _
                "Fatal error has occured during cloning of Element.", e.Message)
            Throw CriticalException
        End Try

    End Sub

    ''' <summary>
    ''' Copies each isotope of the old element under NewElementID with an IsotopeID from MaxID,
    ''' negating IsotopeWeight and zeroing IsotopeLOE when asked.
    ''' </summary>
    Public Sub CloneIsotope(ByVal oldHeaderRow As DataRow, ByVal NewElementID As Integer, ByVal OldElementID As Integer, _
                            ByVal BlankIAEAFields As Boolean, ByVal Negate As Boolean)
        Dim NewIsotopeRow As DataRow
        Dim OldIsotopeRow As DataRow
        Dim counter As Integer
        Try
            'Begin Table Code
            For Each OldIsotopeRow In Me.trData.Tables("TRANSACTIONISOTOPE").Select("ElementID = " & OldElementID.ToString, "ElementID, IsotopeID")
                Dim TS As DataRow
                Dim SeriesID As Integer = GetStringValue(oldHeaderRow, "SeriesID")
                Dim actioncode As String = GetStringValue(oldHeaderRow, "ActionCode")
                ' These locals shadow class fields of the same names, so the clone neither reads
                ' nor changes the current transaction's ReceiverRIS or MaterialType.
                Dim ReceiverRIS As String = ""
                Dim ReceiverRIS_Type As String = ""
                Dim actiondate As Date = GetStringValue(oldHeaderRow, "Activitydate")
                Dim MaterialType As String = ""
                Dim mvarTRApplicable As Boolean
                Dim mvarAppToIsotopeWT As Boolean
                Dim localTable As DataTable = Me.trData.Tables("TRANSACTIONISOTOPE")

                ' The old header's action code picks the RIS: A or C take the series shipper, and
                ' any other code takes the receiver. With several series rows the last one wins,
                ' and with none the value stays empty.
                For Each TS In Me.trData.Tables("TRANSFERSERIES").Select("SeriesID = " & SeriesID.ToString, "SeriesID")
                    If actioncode = "A" Or actioncode = "C" Then
                        ReceiverRIS = GetStringValue(TS, "ShipperRIS")
                    Else
                        ReceiverRIS = GetStringValue(TS, "ReceiverRIS")
                    End If
                Next
                mvarTRApplicable = False
                localTable.Rows.Add()
                counter = localTable.Rows.Count - 1

                'End Table Code
                'Set the new row to a reference of the newly added row.
                NewIsotopeRow = localTable.Rows(counter)
                NewIsotopeRow.ItemArray = OldIsotopeRow.ItemArray
                NewIsotopeRow.Item("TableIndex") = counter
                NewIsotopeRow.Item("ElementID") = NewElementID
                NewIsotopeRow.Item("IsotopeID") = MaxID

                If Negate = True Then
                    NewIsotopeRow.Item("IsotopeWeight") = Convert.ToDecimal(NewIsotopeRow.Item("IsotopeWeight")) * -1
                End If

                If BlankIAEAFields = True Then
                    NewIsotopeRow.Item("IsotopeLOE") = 0
                End If
                MaterialType = CStr(NewIsotopeRow.Item("MaterialType"))
                If GetRISReportingUnitsValue(ReceiverRIS, MaterialType, actiondate, "TransactionApplicability") = "T" And GetRISReportingUnitsValue(ReceiverRIS, MaterialType, actiondate, "ApplicableToIsotopeWt") = "T" Then
                    If MaterialType = "10" Or MaterialType = "D" Then
                        NewIsotopeRow.Item("IsotopeWeight") = Convert.ToDecimal(NewIsotopeRow.Item("IsotopeWeight"))
                    End If

                End If

                NewIsotopeRow = Nothing
                localTable = Nothing
            Next OldIsotopeRow
        Catch CriticalException As CyviLio.CyviLio.Obj
            CriticalException.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name)
            Throw CriticalException
        Catch e As Exception
            Dim CriticalException As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name, _
                "Fatal error has occured during cloning of Isotope.", e.Message)
            Throw CriticalException
        End Try

    End Sub

    ''' <summary>
    ''' Copies the obligation material rows of the old version under NewVersionID with ObligationIDs
    ''' from MaxID. Negate is passed down to the obligation element and isotope clones.
    ''' </summary>
    Public Sub CloneObligationMaterial(ByVal oldHeaderRow As DataRow, ByVal NewVersionID As Integer, ByVal Negate As Boolean)
        Dim NewObligationMaterialRow As DataRow
        Dim oldObligationMaterialRow As DataRow
        Dim counter As Integer
        Try
            'Begin Table Code
            For Each oldObligationMaterialRow In Me.trData.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & oldHeaderRow.Item("VersionID").ToString, "VersionID, LineNumber")
                Dim localTable As DataTable = Me.trData.Tables("TRANSACTIONOBLIGATIONMATERIAL")

                localTable.Rows.Add()
                counter = localTable.Rows.Count - 1

                'End Table Code
                'Set the new row to a reference of the newly added row.
                NewObligationMaterialRow = localTable.Rows(counter)
                NewObligationMaterialRow.ItemArray = oldObligationMaterialRow.ItemArray
                NewObligationMaterialRow.Item("TableIndex") = counter
                NewObligationMaterialRow.Item("VersionID") = NewVersionID
                NewObligationMaterialRow.Item("ObligationID") = MaxID
                CloneObligationElement(oldHeaderRow, Convert.ToInt32(NewObligationMaterialRow.Item("ObligationID")), GetIntValue(oldObligationMaterialRow, "ObligationID"), Negate)
                NewObligationMaterialRow = Nothing
                localTable = Nothing
            Next oldObligationMaterialRow
        Catch CriticalException As CyviLio.CyviLio.Obj
            CriticalException.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name)
            Throw CriticalException
        Catch e As Exception
            Dim CriticalException As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name, _
                "Fatal error has occured during cloning of Obligation Material.", e.Message)
            Throw CriticalException
        End Try

    End Sub


    ''' <summary>
    ''' Copies obligation elements of the old obligation under NewObligationID with ElementIDs from
    ''' MaxID, negating ElementWeight when asked.
    ''' </summary>
    Public Sub CloneObligationElement(ByVal oldHeaderRow As DataRow, ByVal NewObligationID As Integer, ByVal OldObligationID As Integer, ByVal Negate As Boolean)
        Dim NewObligationElementRow As DataRow
        Dim oldObligationElementRow As DataRow
        Dim counter As Integer
        Try
            'Begin Table Code
            For Each oldObligationElementRow In Me.trData.Tables("TRANSACTIONOBLIGATIONELEMENT").Select("ObligationID = " & OldObligationID.ToString, "ObligationID, ElementID")
                Dim localTable As DataTable = Me.trData.Tables("TRANSACTIONOBLIGATIONELEMENT")

                localTable.Rows.Add()
                counter = localTable.Rows.Count - 1

                'End Table Code
                'Set the new row to a reference of the newly added row.
                NewObligationElementRow = localTable.Rows(counter)
                NewObligationElementRow.ItemArray = oldObligationElementRow.ItemArray
                NewObligationElementRow.Item("TableIndex") = counter
                NewObligationElementRow.Item("ObligationID") = NewObligationID
                NewObligationElementRow.Item("ElementID") = MaxID
                If Negate = True Then
                    NewObligationElementRow.Item("ElementWeight") = Convert.ToDecimal(NewObligationElementRow.Item("ElementWeight")) * -1
                End If
                CloneObligationIsotope(oldHeaderRow, Convert.ToInt32(NewObligationElementRow.Item("ElementID")), GetIntValue(oldObligationElementRow, "ElementID"), Negate)
                NewObligationElementRow = Nothing
                localTable = Nothing
            Next oldObligationElementRow
        Catch CriticalException As CyviLio.CyviLio.Obj
            CriticalException.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name)
            Throw CriticalException
        Catch e As Exception
            Dim CriticalException As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name, _
                "Fatal error has occured during cloning of Obligation Element.", e.Message)
            Throw CriticalException
        End Try
    End Sub

    ''' <summary>
    ''' Copies obligation isotopes of the old element under NewElementID with IsotopeIDs from MaxID,
    ''' negating IsotopeWeight when asked.
    ''' </summary>
    Public Sub CloneObligationIsotope(ByVal oldHeaderRow As DataRow, ByVal NewElementID As Integer, ByVal OldElementID As Integer, ByVal Negate As Boolean)
        Dim NewObligationIsotopeRow As DataRow
        Dim oldObligationIsotopeRow As DataRow
        Dim counter As Integer
        Try
            'Begin Table Code
            For Each oldObligationIsotopeRow In Me.trData.Tables("TRANSACTIONOBLIGATIONISOTOPE").Select("ElementID = " & OldElementID.ToString, "ElementID, IsotopeID")
                Dim localTable As DataTable = Me.trData.Tables("TRANSACTIONOBLIGATIONISOTOPE")

                localTable.Rows.Add()
                counter = localTable.Rows.Count - 1

                'End Table Code
                'Set the new row to a reference of the newly added row.
                NewObligationIsotopeRow = localTable.Rows(counter)
                NewObligationIsotopeRow.ItemArray = oldObligationIsotopeRow.ItemArray
                NewObligationIsotopeRow.Item("TableIndex") = counter
                NewObligationIsotopeRow.Item("ElementID") = NewElementID
                NewObligationIsotopeRow.Item("IsotopeID") = MaxID
                If Negate = True Then
                    NewObligationIsotopeRow.Item("IsotopeWeight") = Convert.ToDecimal(NewObligationIsotopeRow.Item("IsotopeWeight")) * -1
                End If
                NewObligationIsotopeRow = Nothing
                localTable = Nothing

            Next oldObligationIsotopeRow
        Catch CriticalException As CyviLio.CyviLio.Obj
            CriticalException.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name)
            Throw CriticalException
        Catch e As Exception
            Dim CriticalException As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name, _
                "Fatal error has occured during cloning of Obligation Isotope.", e.Message)
            Throw CriticalException
        End Try

    End Sub


    ''' <summary>
    ''' Copies the concise note rows of the old version under NewVersionID, keeping their other
    ''' values. CloneHeader does not call this, so notes follow a header only when a caller invokes
    ''' it as well.
    ''' </summary>
    Public Sub CloneConciseNotes(ByVal oldHeaderRow As DataRow, ByVal NewVersionID As Integer)
        Dim NewConciseNotesRow As DataRow
        Dim oldConciseNoteRow As DataRow
        Dim counter As Integer
        Try
            'Begin Table Code
            For Each oldConciseNoteRow In Me.trData.Tables("TRANSACTIONCONCISENOTES").Select("VersionID = " & oldHeaderRow.Item("VersionID").ToString, "VersionID, LineNumber")
                Dim localTable As DataTable = Me.trData.Tables("TRANSACTIONCONCISENOTES")

                localTable.Rows.Add()
                counter = localTable.Rows.Count - 1

                'End Table Code
                'Set the new row to a reference of the newly added row.
                NewConciseNotesRow = localTable.Rows(counter)
                NewConciseNotesRow.ItemArray = oldConciseNoteRow.ItemArray
                NewConciseNotesRow.Item("TableIndex") = counter
                NewConciseNotesRow.Item("VersionID") = NewVersionID
                NewConciseNotesRow = Nothing
                localTable = Nothing
            Next oldConciseNoteRow
        Catch CriticalException As CyviLio.CyviLio.Obj
            CriticalException.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name)
            Throw CriticalException
        Catch e As Exception
            Dim CriticalException As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name, _
                "Fatal error has occured during cloning of Concise Notes.", e.Message)
            Throw CriticalException
        End Try
    End Sub

    ''' <summary>
    ''' Reads the open process period for run type T from the Get_OpenProcessPeriod output
    ''' parameter. Call it before the header methods and CheckHistorical; until then the period is 0
    ''' and no positive period counts as earlier.
    ''' </summary>
    Protected Sub GetCurrentProcessPeriod()

        Dim rtn1 As New ReportRequest("Get_OpenProcessPeriod")
        With rtn1
            .ProcedureName = "Get_OpenProcessPeriod"
            ' The field's current value is only the initial value of the output parameter; the
            ' value read after GetReport replaces it.
            .Parameters.Add("ProcessPeriod", CurrentProcessPeriod, ParameterDirection.Output)
            .Parameters.Add("RunType", "T")
        End With

        GetReport(rtn1)
        CurrentProcessPeriod = Convert.ToInt32(rtn1.Parameters("ProcessPeriod").Value)

    End Sub


    ''' <summary>
    ''' Reads the run number and work date of run type T from the Get_ProcessRun output parameters
    ''' into the Previous fields.
    ''' </summary>
    Protected Sub SetPreviousRunNumberWorkDate()

        Dim rtn1 As New ReportRequest("Get_ProcessRun")
        With rtn1
            .ProcedureName = "Get_ProcessRun"
            .Parameters.Add("RunNumber", PreviousRunNumber, ParameterDirection.Output)
            .Parameters.Add("WorkDate", PreviousWorkDate, ParameterDirection.Output)
            .Parameters.Add("RunType", "T")
        End With

        GetReport(rtn1)
        PreviousRunNumber = Convert.ToInt32(rtn1.Parameters("RunNumber").Value)
        PreviousWorkDate = Convert.ToDateTime(rtn1.Parameters("WorkDate").Value)

    End Sub
    ''' <summary>
    ''' Writes into ProRow, which must point at the current TransactionProcess row. The parameters
    ''' shadow the RunNumber and WorkDate fields, so those fields keep their values.
    ''' </summary>
    Protected Sub SetTransactionProcessRunNumberWorkDate(ByVal RunNumber As Integer, ByVal WorkDate As Date)

        ProRow("RunNumber") = RunNumber
        ProRow("WorkDate") = WorkDate

    End Sub

    ''' <summary>
    ''' True when no material row of VersionID has FieldName in the Values list. Values is inserted
    ''' as written, so it must already be a DataTable expression list; for example "'22','71'" with
    ''' VersionID 5 gives "VersionID = 5 and NRCCode in ('22','71')".
    ''' </summary>
    Protected Function ValuesAreNotFoundInTransactionMaterial(ByVal SeriesID As Integer, ByVal VersionID As Integer, ByVal FieldName As String, ByVal Values As String, Optional ByRef errMsg As String = "") As Boolean

        Dim Rows() As DataRow

        Rows = Me.trData.Tables("TransactionMaterial").Select("VersionID = " & VersionID.ToString & " and " & FieldName & " in (" & Values & ")")

        If Rows Is Nothing OrElse Rows.Length = 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Rebuilds Projects, ProjectOwnerCode and NRCCodes for a version by walking its material,
    ''' element and isotope rows. With lNumberofLines of 0, only NRCCodes is filled.
    ''' </summary>
    Protected Sub FillProjects(ByVal VersionID As Integer, ByVal lNumberofLines As Integer)

        Dim MRow As DataRow
        Dim Row As DataRow
        Dim irow As DataRow

        Dim MaterialID As Integer
        Dim UseCode As String
        Dim MaterialType As String
        Dim OwnerCode As String
        Dim Project As String
        Dim ReportUseCode As String

        Try
            'The Blended material has the batchnumber & tables handles special requirement. It usually puts out projects in reverse order.
            Projects = New System.Text.StringBuilder(1330)
            ProjectOwnerCode = New System.Text.StringBuilder(1330)
            NRCCodes = New System.Text.StringBuilder(1330)

            For Each MRow In trData.Tables("TransactionMaterial").Select("VersionID = " & CStr(VersionID))
                'For each material record..(neutral and non-neutral) retrieve the OwnerCode and Project.
                MaterialID = GetIntValue(MRow, "MaterialID")
                UseCode = GetStringValue(MRow, "UseCode")
                OwnerCode = GetStringValue(MRow, "OwnerCode")
                Project = GetStringValue(MRow, "Project")
                ReportUseCode = GetStringValue(MRow, "NRCCode")
                ' NRC codes are appended once per material with no separator, so "71" then "22"
                ' gives "7122".
                NRCCodes.Append(ReportUseCode)

                'For each record that was found, get the element for that material.
                For Each Row In Me.trData.Tables("TransactionElement").Select("MaterialID = " & CStr(MaterialID))
                    'For each element record involved, lookup the isotope for that element.
                    For Each irow In Me.trData.Tables("TransactionIsotope").Select("ElementID = " & GetIntValue(Row, "ElementID").ToString)
                        'FOR  EACH ISOTOPE RECORD, RETRIEVE THE MATERIALTYPE
                        MaterialType = GetStringValue(irow, "MaterialType")
                        If lNumberofLines <> 0 Then
                            'Using the use code and material type as well as the weights, assign the appropriate Generic UseCode to the LineItem record.
                            Dim lMUseCode As String = GetGenericUseCode(UseCode, MaterialType, GetNumericValue(Row, "ElementWeight"), GetNumericValue(irow, "IsotopeWeight"), GetNumericValue(irow, "IsotopeWeightPercent"))

                            If String.IsNullOrEmpty(ReportUseCode.Trim) = False Then
                                ' This is a string comparison: "71" and "5" sort above "40", while
                                ' "40", "22" and "100" do not. Group 1 therefore means codes that
                                ' sort after "40", and group 2 the rest.
                                If ReportUseCode > "40" Then
                                    ' OwnerCode.Length converts to Boolean, so any non-empty owner
                                    ' code, spaces included, adds an entry; the empty-NRC branch
                                    ' below trims first.
                                    If OwnerCode.Length Then
                                        ProjectOwnerCode.Append(OwnerCode & "1")
                                        Projects.Append(OwnerCode)
                                        ' Project characters 6-10 equal to LEASE give T, otherwise
                                        ' F. Example: owner G, project "ABCDELEASE" and NRC code
                                        ' 71 add "GT1" to Projects and "G1" to ProjectOwnerCode.
                                        Projects.Append(IIf(Project.Length > 4 AndAlso Project.PadRight(10).Substring(5, 5) = "LEASE", "T1", "F1"))
                                    End If
                                Else
                                    If OwnerCode.Length Then
                                        ProjectOwnerCode.Append(OwnerCode & "2")
                                        Projects.Append(OwnerCode)
                                        Projects.Append(IIf(Project.Length > 4 AndAlso Project.PadRight(10).Substring(5, 5) = "LEASE", "T2", "F2"))
                                    End If
                                End If
                            Else
                                ' Without an NRC code the group digit is 0, and the owner code
                                ' must be non-blank after trimming.
                                If String.IsNullOrEmpty(OwnerCode.Trim) = False Then
                                    ProjectOwnerCode.Append(OwnerCode & "0")
                                    Projects.Append(OwnerCode)
                                    Projects.Append(IIf(Project.Length > 4 AndAlso Project.PadRight(10).Substring(5, 5) = "LEASE", "T0", "F0"))
                                End If
                            End If
                        End If
                    Next irow
                Next Row


            Next MRow
        Catch CriticalException As CyviLio.CyviLio.Obj
            CriticalException.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name)
            Throw CriticalException
        Catch
            Dim CriticalException As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name, _
            "An Error has occured in TransactionRulesBase FillProjects", Err.Description)
            Throw CriticalException
        End Try

    End Sub

    ''' <summary>
    ''' Returns False when StrIndexOf finds Values in the Projects string, so FillProjects must run
    ''' for the version first.
    ''' </summary>
    Protected Function ValuesAreNotFoundInMyProjects(ByVal Values As String) As Boolean

        If StrIndexOf(Values, Projects.ToString) <> -1 Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Translates a use code into a generic NRC use code in three layers, each able to overwrite
    ''' the one before. Letter codes map to fixed numbers, enrichment codes pick 22 or 71 from the
    ''' material type or weights, and DOD RIS values replace the result. It reads ActionCode,
    ''' ShipperRIS, ReceiverRIS, TiCode and the DOD flags from class fields.
    ''' </summary>
    Public Function GetGenericUseCode(ByVal lUseCode As String, ByVal lMaterialType As String, ByVal lElementWeight As Decimal, _
                            ByVal lIsotopeWeight As Decimal, ByVal lIsotopeWeightPercent As Decimal) As String

        ' return returns generic NRC use code.
        Dim ReportUseCode As String
        Dim be As Decimal
        Dim lActionprefix As Integer

        ' lActionprefix is 1 when StrIndexOf finds ActionCode in "AC" and 2 otherwise; it selects
        ' the 44/45/46/55 codes or the 14/15/16/35 codes below.
        lActionprefix = IIf(StrIndexOf(ActionCode, "AC") <> -1, 1, 2) 'Action code starts with A or C.

        ReportUseCode = ""
        Dim receiver As String = ReceiverRIS
        Dim shipper As String = ShipperRIS

        ' Retrieve the generic NRC useCode for the material record 
        ' Translate User Codes to Generic NRC Use Codes.

        If lUseCode.Length = 0 Then
            ReportUseCode = ""
        Else
            ' Numeric codes pass through unchanged, so "45" stays "45". An unlisted letter code
            ' such as "XY" leaves the result empty unless a later layer sets it.
            If IsNumeric(lUseCode) = True Then
                ReportUseCode = lUseCode
            Else
                If String.Equals(lUseCode, "NP") = True Then
                    ReportUseCode = "21"
                Else
                    If String.Equals(lUseCode, "GA") = True Then
                        ReportUseCode = "23"
                    Else
                        If String.Equals(lUseCode, "TN") = True Then
                            ReportUseCode = "72"
                        Else
                            If String.Equals(lUseCode, "LN") = True Then
                                ReportUseCode = "73"
                            Else
                                If String.Equals(lUseCode, "LD") = True OrElse String.Equals(lUseCode, "TW") = True OrElse String.Equals(lUseCode, "SN") = True Then
                                    ReportUseCode = "74"
                                Else
                                    If String.Equals(lUseCode, "LA") = True Then
                                        ReportUseCode = "75"
                                    Else
                                        If String.Equals(lUseCode, "EQ") = True Then
                                            ReportUseCode = "76"
                                        Else
                                            If String.Equals(lUseCode, "MF") = True Then
                                                ReportUseCode = "77"
                                            End If
                                        End If
                                    End If

                                End If
                            End If
                        End If
                    End If
                End If

            End If
        End If
        If lUseCode.Length > 0 Then
            ' Check for enriched uranium fro EN & ED use codes.
            If String.Equals(lUseCode, "EN") = True OrElse String.Equals(lUseCode, "ED") = True Then
                ' EN and ED: type 20 gives 71, types 10 and 81 give 22, and other types keep the
                ' earlier result, which is empty for these letter codes.
                If lMaterialType = "20" Then   ' Check Receiver Category and/or Receiver RIS case 2,3,4,8, and 9
                    ReportUseCode = "71"
                Else
                    If String.Equals(lMaterialType, "10") = True OrElse String.Equals(lMaterialType, "81") = True Then
                        ReportUseCode = "22"
                    End If
                End If
            End If
            ' Check for enriched uranium for NE and ND use codes.
            If String.Equals(lUseCode, "NE") = True OrElse String.Equals(lUseCode, "ND") = True Then
                ' NE and ND: type 81 gives 71, and types 10 and 20 give 22.
                If lMaterialType = "81" Then  ' Check Receiver Category and/or Receiver RIS case 9, 11, and 12	
                    ReportUseCode = "71"
                Else
                    If String.Equals(lMaterialType, "10") = True OrElse String.Equals(lMaterialType, "20") = True Then
                        ReportUseCode = "22"
                    End If
                End If

                'Check for enriched uranium for DN and DE use codes.	
            End If
            ' DN and DE: type 10 gives 71, and types 20 and 81 give 22.
            If String.Equals(lUseCode, "DN") = True OrElse String.Equals(lUseCode, "DE") = True Then
                If String.Equals(lMaterialType, "10") = True Then   'check Receiver Category and/or Receiver RIS case 14, 16 and 19
                    ReportUseCode = "71"
                Else
                    If String.Equals(lMaterialType, "20") = True OrElse String.Equals(lMaterialType, "81") = True Then
                        ReportUseCode = "22"
                    End If
                End If
            End If
        End If
        ' EE compares the rounded weight ratio with the stated percent. Example: isotope 30 over
        ' element 100 gives be = 30, so a stated 15 gives 22 and 25 gives 71. With be below 20, a
        ' percent under 20 gives 71 and 20 or more gives 22.
        If lUseCode = "EE" Then '1.4.1.4-c
            'if rowwversion is missing the enriched uranium ,ownercode,me3code it will occur divided by the zero value
            be = 0
            If lElementWeight <> 0 Then
                ' A zero element weight skips the division and leaves be at 0. CInt rounds halves
                ' to the even neighbour, so 19.5 becomes 20 and 20.5 becomes 20.
                be = CInt((lIsotopeWeight / lElementWeight) * 100)
            End If
            If be >= 20 Then
                If lIsotopeWeightPercent < 20 Then
                    ' Check for enriched uranium for LUD,OUD and WUD.
                    ReportUseCode = "22"
                Else
                    ReportUseCode = "71"
                End If
            Else
                If Not lIsotopeWeightPercent >= 20 Then
                    ReportUseCode = "71"
                Else
                    ReportUseCode = "22"
                End If
            End If
        End If

        ' Check if DOD or DOE is Receiver RIS to assign approriate use code if no earlier  use code has been applied.
        If DODReceiver = True OrElse DODShipper = True Then
            ' Only the DOD flags gate this block. The receiver is checked first and the shipper
            ' second, so a shipper match replaces a receiver match. QZE and QZC need an exact
            ' match, the other lists use StrIndexOf, and QZF or QZG change the code only when
            ' TiCode is F. Example: action A with shipper QZE gives 44.
            If lActionprefix = 1 Then

                'First Case Receiver RIS = 'QZE%' 
                ' for DOD.
                If String.Equals(receiver, "QZE") = True Then
                    ReportUseCode = "44"
                Else
                    ' Second Case Receiver RIS = 'QZC%'   ' for DOD.
                    If String.Equals(receiver, "QZC") = True Then
                        ReportUseCode = "45"
                    Else
                        'Third Case Receiver RIS = 'QZA%' 	' for DOD or 'QZB%' for DOD or 'QZD%' for DOD. 
                        If StrIndexOf(receiver, "QZA,QZB,QZD") <> -1 Then
                            ReportUseCode = "46"
                        Else
                            'Fourth Case Receiver RIS = 'QZF%' for DOD or 'QZG%' for DOD 
                            If StrIndexOf(receiver, "QZF,QZG") <> -1 Then
                                If TiCode = "F" Then
                                    ReportUseCode = "55"
                                End If
                            End If

                        End If
                    End If
                End If
                'fourth case for shipper RIS =QZ%** 
                ' for DOD.
                If String.Equals(shipper, "QZE") = True Then
                    ReportUseCode = "44"
                Else
                    ' for DOD.
                    If String.Equals(shipper, "QZC") = True Then
                        ReportUseCode = "45"
                    Else
                        'Third Case Receiver RIS = 'QZA%' 	' for DOD or 'QZB%' for DOD or 'QZD%' for DOD. 
                        If StrIndexOf(shipper, "QZA,QZB,QZD") <> -1 Then
                            ReportUseCode = "46"
                        Else
                            'Fourth Case Receiver RIS = 'QZF%' for DOD or 'QZG%' for DOD 
                            If StrIndexOf(shipper, "QZF,QZG") <> -1 Then
                                If TiCode = "F" Then
                                    ReportUseCode = "55"
                                End If
                            End If
                        End If
                    End If
                End If

                'if revertion
            Else
                'First Case Receiver RIS = 'QZE%' 
                ' for DOD.
                If String.Equals(receiver, "QZE") = True Then
                    ' With action codes other than A or C the same RIS tests give 14, 15, 16 or
                    ' 35; for example action B with shipper QZE gives 14.
                    ReportUseCode = "14"
                Else
                    ' Second Case Receiver RIS = 'QZC%'   ' for DOD.
                    If String.Equals(receiver, "QZC") = True Then
                        ReportUseCode = "15"
                    Else
                        'Third Case Receiver RIS = 'QZA%' 	' for DOD or 'QZB%' for DOD or 'QZD%' for DOD. 
                        If StrIndexOf(receiver, "QZA,QZB,QZD") <> -1 Then
                            ReportUseCode = "16"
                        Else
                            'Fourth Case Receiver RIS = 'QZF%' for DOD or 'QZG%' for DOD 
                            If StrIndexOf(receiver, "QZF,QZG") <> -1 Then
                                If TiCode = "F" Then
                                    ReportUseCode = "35"
                                End If
                            End If
                        End If
                    End If
                End If

                'fourth case for shipper RIS =QZ%** 
                ' for DOD.
                If String.Equals(shipper, "QZE") = True Then
                    ReportUseCode = "14"
                Else
                    ' for DOD.
                    If String.Equals(shipper, "QZC") = True Then
                        ReportUseCode = "15"
                    Else
                        'Third Case Receiver RIS = 'QZA%' 	' for DOD or 'QZB%' for DOD or 'QZD%' for DOD. 
                        If StrIndexOf(shipper, "QZA,QZB,QZD") <> -1 Then
                            ReportUseCode = "16"
                        Else
                            'Fourth Case Receiver RIS = 'QZF%' for DOD or 'QZG%' for DOD 
                            If StrIndexOf(shipper, "QZF,QZG") <> -1 Then
                                If TiCode = "F" Then
                                    ReportUseCode = "35"
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        GetGenericUseCode = ReportUseCode

    End Function

    ''' <summary>
    ''' True when StrIndexOf finds the generic type in "10,20,40,50,83,81,88".
    ''' </summary>
    Protected Function IsSpecialNuclearMaterial(ByVal GenericMaterialType As String, ByVal IsotopeWeight As Decimal, ByVal ElementWeight As Decimal) As Boolean
        Return StrIndexOf(GenericMaterialType, "10,20,40,50,83,81,88") <> -1
    End Function
    ''' <summary>
    ''' True when IAEAFacilityAttachmentTable has no row for the chosen test. Materials matches RIS
    ''' and type; MaterialsValid adds the material type window around ActivityDate; CompCodeValid
    ''' also matches IAEACompCode; RIS matches the RIS within a material type window. An unknown
    ''' Type leaves the filter empty, which selects every row.
    ''' </summary>
    Protected Function ValueDoesNotExistsInIAEAFacilityAttachment(ByVal Type As String, ByVal FieldName As String, ByVal RIS As String, _
                                                                    ByVal MaterialType As String, ByVal KMP As String, ByVal ActivityDate As Date, ByVal CompCode As String) As Boolean

        Dim Whereclause As String = ""

        Select Case Type
            Case "Materials"
                Whereclause = "RIS = '" & RIS & "' and MaterialType = '" & MaterialType & "'"
            Case "MaterialsValid"
                ' Dates go in as short date strings, and both bounds are inclusive.
                Whereclause = "RIS = '" & RIS & "' and MaterialType = '" & MaterialType & "' and " &
                                "MaterialTypeStartDate <= '" & ActivityDate.ToShortDateString & "' and " &
                                "MaterialTypeEndDate >= '" & ActivityDate.ToShortDateString & "'"
            Case "CompCodeValid"
                Whereclause = "RIS = '" & RIS & "' and MaterialType = '" & MaterialType & "' and " &
                                "IAEACompCode = '" & CompCode & "' and " &
                                "MaterialTypeStartDate <= '" & ActivityDate.ToShortDateString & "' and " &
                                "MaterialTypeEndDate >= '" & ActivityDate.ToShortDateString & "'"
            Case "RIS"
                Whereclause = "RIS = '" & RIS & "' and " &
                                "MaterialTypeStartDate <= '" & ActivityDate.ToShortDateString & "' and " &
                                "MaterialTypeEndDate >= '" & ActivityDate.ToShortDateString & "'"
        End Select

        Dim Rows() As DataRow = Me.IAEAFacilityAttachmentTable.Select(Whereclause)

        If Rows Is Nothing OrElse Rows.Length = 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Both tables load once through their cached properties and are reused on later calls.
    ''' </summary>
    Protected Function ValueExistsInINMT(ByVal Type As String, ByVal TransferAuthority As String, ByVal MaterialType As String, ByVal ActivityDate As Date) As Boolean
        Dim lRow As DataRow
        ' Returns True when a matching row exists. VALID checks the
        ' authority's date window, with inclusive bounds; any other Type checks the
        ' authority's material list with no date.
        If Type = "VALID" Then
            For Each lRow In Me.InternationalNuclearMaterialTrackingTable.Select("AuthorityIdentity = '" & TransferAuthority & "' and " &
                "Startdate <= '" & ActivityDate.ToShortDateString & "' and " &
                "EndDate >= '" & ActivityDate.ToShortDateString & "'")
                Return True
            Next lRow

        Else

            For Each lRow In Me.InternationalNuclearMaterialTrackingmaterialsTable.Select("AuthorityIdentity = '" & TransferAuthority & "' and " &
                "MaterialType = '" & MaterialType & "'")
                Return True
            Next lRow

        End If
        Return False
    End Function

    ''' <summary>
    ''' Checks a stated isotope percent against one of two windows built from the weights, taking
    ''' whichever has the higher upper bound. One is a tolerance window, (iso ± tol) / (elem ∓ tol)
    ''' × 100; the other is ±1.5 around iso / elem × 100. Tolerance is 0.09 for generic type 83 and
    ''' 0.9 otherwise, and weight signs are ignored.
    ''' </summary>
    Protected Function IsIsotopeWeightPercentInRange(ByVal GenericMaterialType As String, ByVal IsotopeWeightPercent As Decimal, ByVal ElementWeight As Decimal, ByVal IsotopeWeight As Decimal) As Boolean
        Dim NaturalEnrichment As Decimal
        Dim CalculatedEnrichment As Decimal
        Dim CalculatedEnrichmentLimit As Decimal
        Dim thleft As Decimal
        Dim tolerance As Decimal

        tolerance = IIf(String.Equals(GenericMaterialType, "83"), 0.09, 0.9)

        ' Element weights of zero or ±tolerance are excluded so no division by zero occurs. All
        ' bounds are then 0, and only a percent of exactly 0 passes.
        If ElementWeight <> 0 AndAlso ElementWeight - tolerance <> 0 AndAlso ElementWeight + tolerance <> 0 Then
            NaturalEnrichment = Math.Round((Math.Abs(IsotopeWeight) + tolerance) / (Math.Abs(ElementWeight) - tolerance) * 100, 2)
            thleft = Math.Round((Math.Abs(IsotopeWeight) - tolerance) / (Math.Abs(ElementWeight) + tolerance) * 100, 2)
            ' Example with tolerance 0.9, element 100, isotope 5: the tolerance window is 4.06 to
            ' 5.95 and the ±1.5 window is 3.5 to 6.5. Since 5.95 < 6.5, a percent of 4.8 passes
            ' and 7 fails. With element 2 and isotope 1, the window 3.45 to 172.73 beats 48.5 to
            ' 51.5 and is used.
            CalculatedEnrichment = Math.Round((Math.Abs(IsotopeWeight) / Math.Abs(ElementWeight)) * 100 + 1.5, 2)
            CalculatedEnrichmentLimit = Math.Round((Math.Abs(IsotopeWeight) / Math.Abs(ElementWeight)) * 100 - 1.5, 2)
        Else
            NaturalEnrichment = 0
            thleft = 0
            CalculatedEnrichment = 0
            CalculatedEnrichmentLimit = 0
        End If

        If NaturalEnrichment < CalculatedEnrichment Then
            If CalculatedEnrichment >= IsotopeWeightPercent AndAlso IsotopeWeightPercent >= CalculatedEnrichmentLimit Then
                Return True
            Else
                Return False
            End If
        Else
            If NaturalEnrichment >= IsotopeWeightPercent AndAlso IsotopeWeightPercent >= thleft Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Checks whether the weight-based enrichment window overlaps the material type's assay limits,
    ''' which are read as fractions and scaled by 100. Windows are built as in the other overload:
    ''' the ±1.5 window is used when its upper bound is higher, and the tolerance window otherwise.
    ''' </summary>
    Protected Function IsIsotopeWeightPercentInRange(ByVal MaterialType As String, ByVal ElementWeight As Decimal, ByVal IsotopeWeight As Decimal) As Boolean
        Dim CalculatedEnrichment As Decimal
        Dim CalculatedEnrichmentLimit As Decimal
        Dim thright, thleft As Decimal
        Dim ll, ul As Decimal

        ' MaterialType must exist in MaterialTypeTable, because MTRows(0) on an empty result
        ' throws. An empty GenericMaterialType column falls back to the type itself for the
        ' tolerance choice.
        Dim MTRows() As DataRow = Me.MaterialTypeTable.Select("MaterialType = '" & MaterialType & "'")
        Dim GenericMaterialType As String = GetStringValue(MTRows(0), "GenericMaterialType")
        If String.IsNullOrEmpty(GenericMaterialType) Then GenericMaterialType = MaterialType

        ll = Me.GetMaterialTypeDecimalValue(MaterialType, "LowerAssayLimit")
        ul = Me.GetMaterialTypeDecimalValue(MaterialType, "UpperAssayLimit")

        Dim tolerance As Decimal = IIf(String.Equals(GenericMaterialType, "83"), 0.09, 0.9)

        If ElementWeight <> 0 AndAlso ElementWeight - tolerance <> 0 AndAlso ElementWeight + tolerance <> 0 Then
            thright = Math.Round((Math.Abs(IsotopeWeight) + tolerance) / (Math.Abs(ElementWeight) - tolerance) * 100, 2)
            thleft = Math.Round((Math.Abs(IsotopeWeight) - tolerance) / (Math.Abs(ElementWeight) + tolerance) * 100, 2)
            CalculatedEnrichment = Math.Round((Math.Abs(IsotopeWeight) / Math.Abs(ElementWeight)) * 100 + 1.5, 2)
            CalculatedEnrichmentLimit = Math.Round((Math.Abs(IsotopeWeight) / Math.Abs(ElementWeight)) * 100 - 1.5, 2)
        Else
            thright = 0
            thleft = 0
            CalculatedEnrichment = 0
            CalculatedEnrichmentLimit = 0
        End If

        If thright < CalculatedEnrichment Then
            ' Fails only when the window lies wholly below or wholly above the limits. Example:
            ' limits 0.03 and 0.05 give 3 to 5, and element 100 with isotope 5 gives the window
            ' 3.5 to 6.5, which overlaps, so the result is True.
            If CalculatedEnrichment < ll * 100 Or CalculatedEnrichmentLimit > ul * 100 Then
                Return False
            Else
                Return True
            End If
        Else
            If thright < ll * 100 Or thleft > ul * 100 Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Calls Get_RISMaterialTypeTransaction with the RIS and material type. Returns True only when
    ''' the IsValid output converts to "Y"; any other value gives False.
    ''' </summary>
    Protected Function IsRISMaterialTypeTransactionValid(ByVal RIS As String, ByVal MaterialType As String) As Boolean
        Dim rreq As ReportRequest
        Dim lValid As Char
        Dim lDs As DataSet

        rreq = New ReportRequest("Get_RISMaterialTypeTransaction")
        With rreq
            .ProcedureName = "Get_RISMaterialTypeTransaction"
            .Parameters.Add("RIS", RIS, System.Data.ParameterDirection.Input)
            .Parameters.Add("MaterialType", MaterialType, System.Data.ParameterDirection.Input)
            .Parameters.Add("IsValid", lValid, System.Data.ParameterDirection.InputOutput)
        End With
        lDs = GetReport(rreq)
        If CStr(rreq.Parameters("IsValid").Value) = "Y" Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Adds an error row to Data.Tables(TableName) and sets the current header's ErrorCode, unless
    ''' the (ErrorID,LineNumber) pair is listed in ExcludedErrors by SetProcessValues.
    ''' </summary>
    Protected Sub LogError(ByRef Data As DataSet, _
                            ByVal TableName As String, _
                            ByVal ProcessID As Integer, _
                            ByVal ErrorID As Integer, _
                            ByVal LineNumber As Integer, _
                            ByVal MaterialID As Integer, _
                            ByVal ObligationID As Integer, _
                            ByVal lErrorCode As String)

        Dim ErrorString As String = "(" & ErrorID.ToString & "," & LineNumber.ToString & ")"
        Dim ExcludeError As Boolean = True

        ' The parentheses make matching exact per pair, so "(2,3)" is not found inside "(12,3)".
        ' The local flag is True when the error should be written.
        If ExcludedErrors.ToString.PadRight(1).Contains(ErrorString) Then
            ExcludeError = False
        End If

        If ExcludeError = True Then

            ' NewRow gives a detached row with the table's schema; it joins the table only at
            ' Rows.Add.
            Dim NewRow As DataRow = Data.Tables(TableName).NewRow
            With NewRow
                'm37
                .Item("ProcessID") = ProcessID
                .Item("ErrorID") = ErrorID
                .Item("LineNumber") = LineNumber
                .Item("MaterialID") = MaterialID
                .Item("ObligationID") = ObligationID
                .Item("ExcludeError") = "F"
                ' The row count before the add is the new row's zero-based position.
                .Item("TableIndex") = Data.Tables(TableName).Rows.Count
            End With
            ' ErrorCode is written to HeaderRow, not to Data, and before the add, so HeaderRow
            ' must point at the header being checked. The code stays set even if the add fails.
            HeaderRow.Item("ErrorCode") = lErrorCode

            Try
                Data.Tables(TableName).Rows.Add(NewRow)
            Catch CriticalException As CyviLio.CyviLio.Obj
                CriticalException.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name)
                Throw CriticalException
            Catch e As Exception
                Dim CriticalException As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name, _
                    "Fatal error has occured during Transaction LogError.", e.Message)
                Throw CriticalException
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Header-level error: line, material and obligation IDs are 0, and the code is W, which
    ''' SetheaderValues reads as HasErrors.
    ''' </summary>
    Protected Sub LogHeaderError(ByRef Data As DataSet, ByVal TableName As String, _
                        ByVal ProcessID As Integer, ByVal ErrorID As Integer)

        LogError(Data, TableName, ProcessID, ErrorID, 0, 0, 0, "W") 'm36	'm37

    End Sub

    ''' <summary>
    ''' Material line error keyed by LineNumber and MaterialID, with ObligationID 0.
    ''' </summary>
    Protected Sub LogDetailError(ByRef Data As DataSet, ByVal TableName As String, _
                        ByVal ProcessID As Integer, ByVal ErrorID As Integer, ByVal LineNumber As Integer, ByVal MaterialID As Integer)

        LogError(Data, TableName, ProcessID, ErrorID, LineNumber, MaterialID, 0, "W") 'm36	'm37

    End Sub
    ''' <summary>
    ''' Obligation line error keyed by LineNumber and ObligationID, with MaterialID 0.
    ''' </summary>
    Protected Sub LogObligationDetailError(ByRef Data As DataSet, ByVal TableName As String, _
                        ByVal ProcessID As Integer, ByVal ErrorID As Integer, ByVal LineNumber As Integer, ByVal ObligationID As Integer)

        LogError(Data, TableName, ProcessID, ErrorID, LineNumber, 0, ObligationID, "W") 'm36	'm37

    End Sub
    ''' <summary>
    ''' Logs with the same arguments as LogHeaderError, so the two produce identical rows.
    ''' </summary>
    Protected Sub LogRelationalError(ByRef Data As DataSet, ByVal TableName As String, _
                                        ByVal ProcessID As Integer, ByVal ErrorID As Integer)


        LogError(Data, TableName, ProcessID, ErrorID, 0, 0, 0, "W") 'm36	'm37

    End Sub


End Class
