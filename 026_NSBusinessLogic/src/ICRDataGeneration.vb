' Collects nuclear-material transaction data from a caller's DataSet into working fields that the
' ICR288 report generation reads and writes. GenerateICR288Data is the entry point: it records the
' report type, header and material table names, date range and report number, then calls
' ProcessICR288Transactions and WriteReportNumber, and finally drops the "Missing" column from the
' header table. The Set* methods load the live fields from the cursor rows IAEAHeaderRow, MatlRow,
' ElemRow and IsoRow, which must be assigned before each call. The Store* methods copy similar
' values into the s-prefixed fields. SetTransferValues must run first, because the header,
' material and store steps all read the shipper and receiver RIS values and categories it sets.
' Any failure is raised as a CyviLio.Obj that carries assembly, class and method routing.
Imports System.Reflection
Imports NS_DataLogic
Imports NS_Utility
Imports CyviLio

Partial Public Class ICRDataGeneration
    Inherits TransactionSetupParameters.Obj
    ''' <summary>
    ''' Set by getDBName: True only when Utility.APPLICATIONNAME is exactly "SAMS".
    ''' </summary>
    Private samsdb As Boolean
    ''' <summary>
    ''' "ICR288" makes the header methods decide IAEA selection through IAEASelected with the
    ''' activity date. Any other value uses the rule that a RIS starting with "R" is not selected.
    ''' </summary>
    Private ReportType As String = ""
    ''' <summary>
    ''' Names of the DataSet tables for the report's header and material rows, assigned in
    ''' GenerateICR288Data.
    ''' </summary>
    Private IAEAHeader As String = ""
    Private IAEAMaterial As String = ""
    Private SkipBlendCheck As Boolean = False
    Private HeaderNotInserted As Boolean = True
    ''' <summary>
    ''' Nothing for a VB Date is its default value (Date.MinValue), so these stay at that value
    ''' until GenerateICR288Data assigns the run's range.
    ''' </summary>
    Private IAEAStartDate As Date = Nothing
    Private IAEAEndDate As Date = Nothing
    ''' <summary>
    ''' Holds a reference to the caller's DataSet rather than a copy, so rows changed through trData
    ''' are changed in the caller's DataSet too.
    ''' </summary>
    Private trData As DataSet
    Private mvarMaxID As Integer
    Private CurrentProcessPeriod As Integer

    ''' <summary>
    ''' Obtained from the GetNSDataLogic factory when the instance is constructed.
    ''' </summary>
    Private dl As NS_DataLogic.NSDataLogic = NS_DataLogic.NSDataLogic.GetNSDataLogic()

    '' temp replacements of writing to output in the dictionary
    Private row As DataRow
    Private IAEARIS As String
    Private IAEAReportNumber As Integer
    Private lIAEAVersionID As Integer
    Private lIAEAMaterialID As Integer
    ''' <summary>
    ''' Reset to 0 at the start of each GenerateICR288Data call, so each run numbers report lines
    ''' from scratch.
    ''' </summary>
    Private IAEALineNumber As Integer = 0
    Private IAEALineNumberToWrite As Integer
    Private cO_Cor_ln As String
    Private EntryStatus As String
    Private cB_Ref_Rpt As String
    Private AddedDetailRecord As Boolean = False
    Private NewHeaderRecord As Boolean = True
    Private lCurrentLineNumber As Integer = 0
    Private lShouldBeLineNumber As Integer = 0
    Private lFirstShouldBeLineNumber As Integer = 0
    Private lNumberOfNewLines As Integer = 0
    Private lNumberOfWLinesNotCreatedForV As Integer = 0
    Private lLastIAEALineNumberAssigned As Integer = 0
    Private lLineNumber As Integer = 0
    Private lDetailLineNumber As Integer = 0
    Private IAEACorrectionNumber As String = ""
    Private IAEAActionCode As String = ""

    Private celem_astr As String = ""
    Private ciso_astr As String = ""
    Private GenericMaterialType As String = ""
    Private cb_was_ln As String = ""

    Private NewReportLineNumber As Integer = 0
    ''' <summary>
    ''' Cursor rows: IAEAHeaderRow feeds SetTransferValues and SetheaderValues, and HeaderRow is
    ''' found by SetheaderValues. SetMatlValues reads MatlRow, and its loops assign ElemRow and
    ''' IsoRow just before calling SetElemValues and SetIsoValues.
    ''' </summary>
    Private TsRow As DataRow
    Private IAEAHeaderRow As DataRow
    Private HeaderRow As DataRow
    Private MatlRow As DataRow
    Private ElemRow As DataRow
    Private IsoRow As DataRow

    Private SeriesID As Integer
    Private ShipperRIS As String
    Private ShipperCategory As String
    Private ShipperRISType As String
    Private ShipperStatusTransaction As String
    Private ReceiverRIS As String
    Private ReceiverCategory As String
    Private ReceiverRISType As String
    Private ReceiverStatusTransaction As String
    Private ReceiverShortName As String
    Private TransferNumber As String
    Private PairedRISs As Boolean
    Private ForShipper As Boolean
    Private ForReceiver As Boolean
    Private DODReceiver As Boolean
    Private DODShipper As Boolean
    Private DOEReceiver As Boolean
    Private DOEShipper As Boolean
    Private ResponsibleRIS As String
    Private VersionID As Integer
    Private ProcessCode As String
    Private GeneratedData As String
    Private GeneratedDetailLines As String
    Private ActionCode As String
    Private ActivityDate As Date
    Private OtherSideActivityDate As Date
    Private TransferAuthorityTo As String
    Private SpecialIAEACode As String
    Private TransactionType As Integer
    Private ProcessPeriod As Integer
    Private TiCode As String
    Private PairCode As String
    Private ConciseNoteFlag As String
    Private CompCodeType As String
    Private ShipperCompCodeType As String
    Private ReceiverCompCodeType As String
    Private NRCShipper As Boolean
    Private NRCReceiver As Boolean
    Private IAEASelectedShipper As Boolean
    Private IAEASelectedReceiver As Boolean
    Private ForAccount As String
    Private ToAccount As String
    Private NumberofLines As Integer
    Private RISReportingTransaction As String
    Private LicenseNumber As String
    Private TransferAuthority As String
    Private Capturedate As Date
    Private OriginalCorrectionNumber As String
    Private MaterialID As Integer
    Private UseCode As String
    Private NRCCode As String
    Private LineNumber As Integer
    Private OblLineNumber As Integer
    Private NOLCase As Integer
    Private NumberofItems As Integer
    Private OwnerCode As String
    Private Project As String
    Private ToProject As String
    Private CompCode As String
    Private ToCompCode As String
    Private IAEACompCode As String
    Private FacilityCompCode As String
    Private OtherKeyMeasurementPoint As String
    Private MeasurementBasis As String
    Private MeasurementMethod As String
    Private Xcvtaoc As String
    Private KeyMeasurementPoint As String
    Private CorrectionNumber As String
    Private BackReferenceChangeDigit As String
    Private BackReferenceLineNumber As String
    Private BatchNumber As String
    Private XCCCN As String
    Private XCProd_Code As String
    Private MaterialIndex As Integer
    Private OtherSideBatchNumber As String
    Private OtherSideCompCode As String
    Private OtherSideOwnerCode As String
    Private OtherSideKMP As String
    Private OtherSideMB As String
    Private OtherSideOKMP As String
    Private OtherSideMM As String
    Private OtherSideIAEACompCode As String
    Private OtherSideFacilityCompCode As String
    ''' <summary>
    ''' 1330 is only the builder's starting capacity; it grows if more text is appended.
    ''' </summary>
    Private IAEAMaterialIDs As New System.Text.StringBuilder(1330)
    Private ElementID As Integer
    Private ElementWeight As Decimal
    Private ElementLOE As Integer
    Private OtherSideElementWeight As Decimal
    Private IsotopeID As Integer
    Private IsotopeWeight As Decimal
    Private IsotopeWeightPercent As Decimal
    Private IsotopeLOE As Integer
    Private MaterialType As String
    Private OtherSideIsotopeWeight As Decimal
    Private ConciseNoteVersionID As Integer
    Private mvarConciseNoteCount As Integer

    '' save these off because values stored in VB are type conversion values and are unreliable
    '' when a stored value is used in SQL code
    Private sVersionID As Integer
    Private sActionCode As String
    Private sCorrectionNumber As String
    Private sActivityDate As Date
    Private sCapturedate As Date
    Private sTransferAuthority As String
    Private sTransferAuthorityTo As String
    Private sSpecialIAEACode As String
    Private sProcessPeriod As Integer
    Private sTransactionType As Integer
    Private sTiCode As String
    Private sGeneratedData As String
    Private sGeneratedDetailLines As String
    Private sPairCode As String
    Private sLicenseNumber As String
    Private sIAEASelectedShipper As Boolean
    Private sIAEASelectedReceiver As Boolean
    Private sCompCodeType As String
    Private sShipperCompCodeType As String
    Private sReceiverCompCodeType As String
    Private sForAccount As String
    Private sToAccount As String
    Private sNumberofLines As Integer
    Private sNRCReceiver As Boolean
    Private sNRCShipper As Boolean
    Private sRISReportingTransaction As String
    Private sConciseNoteFlag As String
    Private sMaterialID As Integer
    Private sUseCode As String
    Private sNRCCode As String
    Private sLineNumber As Integer
    Private sNumberofItems As Integer
    Private sOwnerCode As String
    Private sProject As String
    Private sToProject As String
    Private sCompCode As String
    Private sToCompCode As String
    Private sIAEACompCode As String
    Private sFacilityCompCode As String
    Private sOtherKeyMeasurementPoint As String
    Private sMeasurementBasis As String
    Private sMeasurementMethod As String
    Private sXcvtaoc As String
    Private sKeyMeasurementPoint As String
    Private sBackReferenceChangeDigit As String
    Private sBackReferenceLineNumber As String
    Private sBatchNumber As String
    Private sXCCCN As String
    Private sXCProd_Code As String
    Private sElementID As Integer
    ''' <summary>
    ''' Declared Double while ElementWeight is Decimal, so weights stored by StoreDetailValues are
    ''' held as Double. The same holds for sIsotopeWeight and sIsotopeWeightPercent.
    ''' </summary>
    Private sElementWeight As Double
    Private sElementLOE As Integer
    Private sIsotopeID As Integer
    Private sIsotopeWeight As Double
    Private sIsotopeWeightPercent As Double
    Private sIsotopeLOE As Integer
    Private sMaterialType As String
    Private sGenericMaterialType As String
    Private sEntryStatus As String
    Private scB_Ref_Rpt As String
    Private sIAEACorrectionNumber As String
    Private sIAEAActionCode As String
    Private sco_cor_ln As String
    Private scNewRptLn As String
    Private scb_was_ln As String

    ''' <summary>
    ''' Fills the header snapshot fields from hRow. The RIS-based flags use ShipperRIS, ReceiverRIS
    ''' and their categories and types, so SetTransferValues must already have run for the current
    ''' transfer.
    ''' </summary>
    Private Sub StoreHeaderValues(ByVal hRow As DataRow)
        ' IIf evaluates both arguments, so GetIntValue runs even when the column is DBNull; the
        ' null test only picks which result is kept (0 for DBNull).
        sVersionID = IIf(hRow("VersionID") Is DBNull.Value, 0, GetIntValue(hRow, "VersionID"))
        sActionCode = GetStringValue(hRow, "ActionCode")
        ' PadLeft(1) turns an empty correction number into a single space and leaves any non-empty
        ' value unchanged, e.g. "" becomes " " and "2" stays "2".
        sCorrectionNumber = GetStringValue(hRow, "CorrectionNumber").PadLeft(1, " "c)
        sActivityDate = GetDateValue(hRow, "ActivityDate")
        sCapturedate = GetDateValue(hRow, "Capturedate")
        sTransferAuthority = GetStringValue(hRow, "TransferAuthority")
        sTransferAuthorityTo = GetStringValue(hRow, "TransferAuthorityTo")
        sSpecialIAEACode = GetStringValue(hRow, "SpecialIAEACode")
        sProcessPeriod = GetIntValue(hRow, "ProcessPeriod")
        sTransactionType = GetIntValue(hRow, "TransactionType")
        sTiCode = GetStringValue(hRow, "TiCode")
        sGeneratedData = GetStringValue(hRow, "GeneratedData")
        sGeneratedDetailLines = GetStringValue(hRow, "GeneratedDetailLines")

        sPairCode = GetStringValue(hRow, "PairCode")
        sLicenseNumber = GetStringValue(hRow, "LicenseNumber")

        ' For other report types, Substring(0, 1) needs non-empty RIS strings. A RIS starting with
        ' "R" yields False and any other first character yields True.
        If ReportType = "ICR288" Then
            sIAEASelectedShipper = IAEASelected(ShipperRIS, sActivityDate)
            sIAEASelectedReceiver = IAEASelected(ReceiverRIS, sActivityDate)
        Else
            sIAEASelectedShipper = IIf(ShipperRIS.Substring(0, 1) = "R", False, True)
            sIAEASelectedReceiver = IIf(ReceiverRIS.Substring(0, 1) = "R", False, True)
        End If
        ' The shipper takes precedence: when both sides are selected, the combined comp code type
        ' comes from the shipper's RIS.
        If (sIAEASelectedShipper) Then
            sCompCodeType = IAEACompCodeType(ShipperRIS, sActivityDate)
        ElseIf (sIAEASelectedReceiver) Then
            sCompCodeType = IAEACompCodeType(ReceiverRIS, sActivityDate)
        Else
            sCompCodeType = ""
        End If

        ' The per-side types are set independently, so both can be filled when both sides are
        ' selected, and each is "" for an unselected side.
        If sIAEASelectedShipper Then
            sShipperCompCodeType = IAEACompCodeType(ShipperRIS, sActivityDate)
        Else
            sShipperCompCodeType = ""
        End If
        If sIAEASelectedReceiver Then
            sReceiverCompCodeType = IAEACompCodeType(ReceiverRIS, sActivityDate)
        Else
            sReceiverCompCodeType = ""
        End If

        sForAccount = GetStringValue(hRow, "ForAccount")
        sToAccount = GetStringValue(hRow, "ToAccount")
        sNumberofLines = GetIntValue(hRow, "NumberofLines")
        ' Each flag comes from CatBoolean with the side's category, RIS, a rule key and the RIS
        ' type. Only the key string differs between the NRC, FOR, DOD and DOE checks.
        sNRCReceiver = CatBoolean(ReceiverCategory, ReceiverRIS, "NRCReceiverRIS", ReceiverRISType)
        sNRCShipper = CatBoolean(ShipperCategory, ShipperRIS, "NRCShipperRIS", ShipperRISType)
        sRISReportingTransaction = GetStringValue(hRow, "ReportedByRIS")
        ' "Y" marks a transaction that has concise notes; a count of zero leaves the flag empty.
        sConciseNoteFlag = IIf(ConciseNoteCount = 0, "", "Y")
    End Sub
    ''' <summary>
    ''' Fills the detail snapshot from material row mRow, then fills the element and isotope fields
    ''' from trData. It reads SeriesID, so SetTransferValues must have run for the current transfer.
    ''' </summary>
    Private Sub StoreDetailValues(ByVal mRow As DataRow)
        sMaterialID = GetIntValue(mRow, "MaterialID")
        sUseCode = GetStringValue(mRow, "UseCode")
        sNRCCode = GetStringValue(mRow, "NRCCode")
        sLineNumber = GetIntValue(mRow, "LineNumber")
        sNumberofItems = GetIntValue(mRow, "NumberofItems")
        sOwnerCode = GetStringValue(mRow, "OwnerCode")
        sCompCode = GetStringValue(mRow, "CompCode")
        sIAEACompCode = GetStringValue(mRow, "IAEACompCode")
        sFacilityCompCode = GetStringValue(mRow, "FacilityCompCode")
        sOtherKeyMeasurementPoint = GetStringValue(mRow, "OtherKeyMeasurementPoint")
        sMeasurementBasis = GetStringValue(mRow, "MeasurementBasis")
        sMeasurementMethod = GetStringValue(mRow, "MeasurementMethod")
        sKeyMeasurementPoint = GetStringValue(mRow, "KeyMeasurementPoint")

        sBackReferenceChangeDigit = GetStringValue(mRow, "BackReferenceChangeDigit")
        sBackReferenceLineNumber = GetStringValue(mRow, "BackReferenceLineNumber")
        ' Turns a reference written with a space after a leading zero into a three-digit form. For
        ' example, "0 5" becomes "005", and "0 57" also becomes "005" because only the third
        ' character is kept. Values of two characters or fewer are left as they are.
        If sBackReferenceLineNumber.Length > 2 Then
            If sBackReferenceLineNumber.Substring(0, 2) = "0 " Then
                sBackReferenceLineNumber = "00" & sBackReferenceLineNumber.Substring(2, 1)
            End If
        End If
        sBatchNumber = GetStringValue(mRow, "BatchNumber")

        ' When the row has no MaterialID, the material is found another way. Header rows of the
        ' same series with the row's ActionCode, and a CorrectionNumber equal to the row's
        ' IAEACorrectionNumber, supply VersionIDs. Material rows with those VersionIDs and the
        ' same LineNumber are then searched, and the last match found wins.
        If sMaterialID = 0 Or sMaterialID = 0 Then
            Dim tHRows() As DataRow = trData.Tables("TransactionHeader").Select("SeriesID = " & _
                                       SeriesID.ToString & _
                                       " And ActionCode = '" & mRow("ActionCode").ToString() & _
                                       "' And CorrectionNumber = '" & mRow("IAEACorrectionNumber").ToString() & "'")
            For Each hdRow As DataRow In tHRows
                Dim tMRows() As DataRow = trData.Tables("TransactionMaterial").Select("VersionID = " & hdRow("VersionID").ToString() & _
                                   " And LineNumber = " & mRow("LineNumber").ToString())
                For Each tRow As DataRow In tMRows
                    sMaterialID = tRow("MaterialID")
                Next
            Next
        End If

        ' Each element row overwrites the same fields, so the last row in MaterialID order
        ' remains. With no matching rows, the element fields keep the values left by the previous
        ' call.
        Dim tERows() As DataRow = trData.Tables("TransactionElement").Select("MaterialID = " & sMaterialID.ToString(), "MaterialID")
        For Each eRow As DataRow In tERows
            sElementID = GetIntValue(eRow, "ElementID")
            sElementWeight = GetNumericValue(eRow, "ElementWeight")
            sElementLOE = GetIntValue(eRow, "ElementLOE")

        Next
        ' Isotopes are looked up by the element ID left by the loop above. Each match overwrites
        ' the isotope fields, so only the last isotope's values remain.
        Dim tIRows() As DataRow = trData.Tables("TransactionIsotope").Select("ElementID = " & sElementID.ToString(), "ElementID")
        For Each iRow As DataRow In tIRows
            sIsotopeID = GetIntValue(iRow, "IsotopeID")
            sIsotopeWeight = GetNumericValue(iRow, "IsotopeWeight")
            sIsotopeWeightPercent = GetNumericValue(iRow, "IsotopeWeightPercent")
            sIsotopeLOE = GetIntValue(iRow, "IsotopeLOE")
            sMaterialType = GetStringValue(iRow, "MaterialType")

            ' Index (0) expects at least one MaterialTypeTable row for this material type; an
            ' empty result raises an index error.
            sGenericMaterialType = GetStringValue(MaterialTypeTable.Select("MaterialType = '" & sMaterialType & "'")(0), "GenericMaterialType")
            ' Falls back to the specific material type when no generic type is recorded for it.
            If String.IsNullOrEmpty(sGenericMaterialType) Then
                sGenericMaterialType = sMaterialType
            End If
        Next
        sEntryStatus = ""           '' updated in AddnewICR286Record
        scB_Ref_Rpt = ""            '' written out in WriteConciseNoteFlag
        sIAEACorrectionNumber = ""        '' updated in AddNewICR286Record
        sIAEAActionCode = ""              '' updated in AddNewICR286Record
        sco_cor_ln = ""                   '' calculated in AddNewICR286Record
        scNewRptLn = ""                   '' updated in AddNewICR286Record
        scb_was_ln = ""
    End Sub
    ''' <summary>
    ''' Resets every detail snapshot field to 0 or "" for a header written without a detail line. It
    ''' also clears sProject, sToProject, sXcvtaoc, sXCCCN and sXCProd_Code, which StoreDetailValues
    ''' never assigns.
    ''' </summary>
    Private Sub StoreBlankDetailValues()
        sMaterialID = 0
        sUseCode = ""
        sNRCCode = ""
        sLineNumber = 0
        sNumberofItems = 0
        sOwnerCode = ""
        sProject = ""
        sToProject = ""
        sCompCode = ""
        sToCompCode = ""
        sIAEACompCode = ""
        sFacilityCompCode = ""
        sOtherKeyMeasurementPoint = ""
        sMeasurementBasis = ""
        sMeasurementMethod = ""
        sXcvtaoc = ""
        sKeyMeasurementPoint = ""
        sBackReferenceChangeDigit = ""
        sBackReferenceLineNumber = ""
        sBatchNumber = ""
        sXCCCN = ""
        sXCProd_Code = ""
        sElementID = 0
        sElementWeight = 0
        sElementLOE = 0
        sIsotopeID = 0
        sIsotopeWeight = 0
        sIsotopeWeightPercent = 0
        sIsotopeLOE = 0
        sMaterialType = ""
        sGenericMaterialType = ""
        sEntryStatus = ""        '' updated in AddnewICR286Record
        scB_Ref_Rpt = ""        '' written out in WriteConciseNoteFlag
        sIAEACorrectionNumber = ""        '' updated in AddNewICR286Record
        sIAEAActionCode = ""        '' updated in AddNewICR286Record
        sco_cor_ln = ""        '' calculated in AddNewICR286Record
        scNewRptLn = ""        '' updated in AddNewICR286Record
        scb_was_ln = ""
    End Sub

    ''' <summary>
    ''' Loads the transfer-wide values from IAEAHeaderRow and looks up each RIS's category, type,
    ''' short name and status transaction through GetRISValue. It then derives the FOR, DOD and DOE
    ''' side flags with CatBoolean. Later Set* and Store* calls depend on these values.
    ''' </summary>
    Private Sub SetTransferValues()
        SeriesID = GetIntValue(IAEAHeaderRow, "SeriesID")

        ShipperRIS = GetStringValue(IAEAHeaderRow, "ShipperRIS")
        ShipperCategory = GetRISValue(ShipperRIS, "Category")
        ShipperRISType = GetRISValue(ShipperRIS, "RISType")


        ReceiverRIS = GetStringValue(IAEAHeaderRow, "ReceiverRIS")
        ReceiverCategory = GetRISValue(ReceiverRIS, "Category")
        ReceiverRISType = GetRISValue(ReceiverRIS, "RISType")

        ForShipper = CatBoolean(ShipperCategory, ShipperRIS, "FORShipperRIS", ShipperRISType)
        ForReceiver = CatBoolean(ReceiverCategory, ReceiverRIS, "FORReceiverRIS", ReceiverRISType)
        ReceiverShortName = GetRISValue(ReceiverRIS, "ShortName")

        DODReceiver = CatBoolean(ReceiverCategory, ReceiverRIS, "DODReceiverRIS", ReceiverRISType)
        DODShipper = CatBoolean(ShipperCategory, ShipperRIS, "DODShipperRIS", ShipperRISType)
        DOEReceiver = CatBoolean(ReceiverCategory, ReceiverRIS, "DOEReceiverRIS", ReceiverRISType)
        DOEShipper = CatBoolean(ShipperCategory, ShipperRIS, "DOEShipperRIS", ShipperRISType)

        ShipperStatusTransaction = GetRISValue(ShipperRIS, "StatusTransaction")
        ReceiverStatusTransaction = GetRISValue(ReceiverRIS, "StatusTransaction")
        TransferNumber = GetStringValue(IAEAHeaderRow, "TransferNumber")

        ' The responsible RIS comes from the row's "RIS" column, which is separate from the
        ' shipper and receiver columns.
        ResponsibleRIS = GetStringValue(IAEAHeaderRow, "RIS")
    End Sub
    ''' <summary>
    ''' Loads the live header fields from IAEAHeaderRow. Its selection and comp code logic matches
    ''' StoreHeaderValues but reads activity dates from IAEAHeaderRow. VersionID and ActionCode set
    ''' here are needed later by SetMatlValues.
    ''' </summary>
    Private Sub SetheaderValues()

        VersionID = GetIntValue(IAEAHeaderRow, "VersionID")

        ' HeaderRow ends up as the last TransactionHeader row with this VersionID. If there is
        ' none, it keeps the row from the previous header.
        Dim tHRows() As DataRow = trData.Tables("TransactionHeader").Select("VersionID = " & VersionID.ToString())
        For Each hdRow As DataRow In tHRows
            HeaderRow = hdRow
        Next

        ActionCode = GetStringValue(IAEAHeaderRow, "ActionCode")
        CorrectionNumber = GetStringValue(IAEAHeaderRow, "CorrectionNumber").PadLeft(1, " "c)
        ActivityDate = GetDateValue(IAEAHeaderRow, "ActivityDate")
        Capturedate = GetDateValue(IAEAHeaderRow, "Capturedate")

        ProcessCode = GetStringValue(IAEAHeaderRow, "ProcessCode")
        ' The original correction number comes from the IAEACorrectionNumber column, not
        ' CorrectionNumber. It is padded the same way, so an empty value becomes " ".
        OriginalCorrectionNumber = GetStringValue(IAEAHeaderRow, "IAEACorrectionNumber").PadLeft(1, " "c)
        ProcessPeriod = GetIntValue(IAEAHeaderRow, "ProcessPeriod")
        GeneratedData = GetStringValue(IAEAHeaderRow, "GeneratedData")
        ConciseNoteFlag = IIf(ConciseNoteCount = 0, "", "Y")

        If ReportType = "ICR288" Then
            IAEASelectedShipper = IAEASelected(ShipperRIS, ActivityDate)
            IAEASelectedReceiver = IAEASelected(ReceiverRIS, ActivityDate)
        Else
            IAEASelectedShipper = IIf(ShipperRIS.Substring(0, 1) = "R", False, True)
            IAEASelectedReceiver = IIf(ReceiverRIS.Substring(0, 1) = "R", False, True)
        End If
        If (IAEASelectedShipper) Then
            CompCodeType = IAEACompCodeType(ShipperRIS, ActivityDate)
        ElseIf (IAEASelectedReceiver) Then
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

        NumberofLines = GetIntValue(IAEAHeaderRow, "NumberofLines")
        NRCReceiver = CatBoolean(ReceiverCategory, ReceiverRIS, "NRCReceiverRIS", ReceiverRISType)
        NRCShipper = CatBoolean(ShipperCategory, ShipperRIS, "NRCShipperRIS", ShipperRISType)

    End Sub
    ''' <summary>
    ''' Loads the live material fields from MatlRow, then walks its elements and their isotopes. It
    ''' relies on ActionCode, VersionID and the RIS values set by SetTransferValues and
    ''' SetheaderValues.
    ''' </summary>
    Private Sub SetMatlValues()

        MaterialID = GetIntValue(MatlRow, "MaterialID")
        UseCode = GetStringValue(MatlRow, "UseCode")

        NRCCode = GetStringValue(MatlRow, "NRCCode")
        LineNumber = GetIntValue(MatlRow, "LineNumber")
        NumberofItems = GetIntValue(MatlRow, "NumberofItems")
        ' The NOL case depends on header-level values (action code, both RISs and their categories
        ' and FOR flags) plus this material's use code, so it is recomputed for each material row.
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
        ' For "C" and "D" actions, a blank change digit defaults to "0"; other actions keep it
        ' blank.
        If (ActionCode = "C" Or ActionCode = "D") And BackReferenceChangeDigit = "" Then BackReferenceChangeDigit = "0"
        BackReferenceLineNumber = GetStringValue(MatlRow, "BackReferenceLineNumber")
        BatchNumber = GetStringValue(MatlRow, "BatchNumber")
        XCCCN = GetStringValue(MatlRow, "Xcccn")
        XCProd_Code = GetStringValue(MatlRow, "XCProd_Code")
        ' Index of MatlRow among this version's material rows, sorted by VersionID, MaterialID and
        ' LineNumber. For example, the third row in that order gives 2, and Array.IndexOf returns
        ' -1 if MatlRow is not among them.
        MaterialIndex = Array.IndexOf(trData.Tables("TransactionMaterial").Select("VersionID = " & VersionID.ToString(), "VersionID, MaterialID, LineNumber"), MatlRow)

        ' Each element is loaded into the live fields before its isotopes are selected. After the
        ' loops, the element and isotope fields hold the values of the last element and its last
        ' isotope.
        Dim tERows() As DataRow = trData.Tables("TransactionElement").Select("MaterialID = " & MaterialID.ToString())
        For Each eRow As DataRow In tERows
            ElemRow = eRow '' global variable to store row for SetElemValues
            SetElemValues()


            ' This filter uses the ElementID just set by SetElemValues, so that call must come
            ' first.
            Dim tIRows() As DataRow = trData.Tables("TransactionIsotope").Select("ElementID = " & ElementID.ToString())
            For Each iRow As DataRow In tIRows
                IsoRow = iRow '' global variable to store row for SetIsoValues
                SetIsoValues()
            Next
        Next
    End Sub
    Private Sub SetElemValues()

        ElementID = GetIntValue(ElemRow, "ElementID")
        ElementWeight = GetNumericValue(ElemRow, "ElementWeight")
        ElementLOE = GetIntValue(ElemRow, "ElementLOE")
    End Sub
    Private Sub SetIsoValues()
        IsotopeID = GetIntValue(IsoRow, "IsotopeID")

        IsotopeWeight = GetNumericValue(IsoRow, "IsotopeWeight")
        IsotopeWeightPercent = GetNumericValue(IsoRow, "IsotopeWeightPercent")

        IsotopeLOE = GetIntValue(IsoRow, "IsotopeLOE")
        MaterialType = GetStringValue(IsoRow, "MaterialType")

        ' Index (0) expects a MaterialTypeTable row for this material type. An empty
        ' GenericMaterialType falls back to MaterialType on the next lines.
        GenericMaterialType = GetStringValue(MaterialTypeTable.Select("MaterialType = '" & MaterialType & "'")(0), "GenericMaterialType")
        If String.IsNullOrEmpty(GenericMaterialType) Then
            GenericMaterialType = MaterialType
        End If
    End Sub

    Private Sub getDBName()

        If Utility.APPLICATIONNAME = "SAMS" Then
            samsdb = True
        Else
            samsdb = False
        End If

    End Sub

    ''' <summary>
    ''' Builds the ICR288 data into lDataset for RIS lRIS over StartDate to EndDate under report
    ''' number lIAEAReportNumber. Its header table must have a "Missing" column when generation
    ''' ends.
    ''' </summary>
    Public Sub GenerateICR288Data(ByRef lDataset As DataSet, ByVal lRIS As String, ByVal StartDate As Date, ByVal EndDate As Date, ByVal lIAEAReportNumber As Integer)
        Try
            ReportType = "ICR288"
            IAEAHeader = "IAEA288Header"
            IAEAMaterial = "IAEA288Material"
            ' Resetting the blend-check flag and line counter makes each call start from the same
            ' state, even when the same instance is reused.
            SkipBlendCheck = False
            getDBName()

            trData = New DataSet
            trData = lDataset
            IAEARIS = lRIS
            IAEAReportNumber = lIAEAReportNumber
            IAEALineNumber = 0
            IAEAStartDate = StartDate
            IAEAEndDate = EndDate
            IAEAReportNumber = lIAEAReportNumber

            '' this is the fixed code for the structure generating the icr288 report
            ' it is still in a mostly proof of concept state but we should be able to adapt to the 
            ' new code generation method without too much effort.
            ProcessICR288Transactions()

            WriteReportNumber()
            ' DataColumnCollection.Remove throws if the column is absent, so the header table must
            ' still contain "Missing" at this point.
            lDataset.Tables(IAEAHeader).Columns.Remove("Missing")
        Catch ex As CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception
            Throw New CyviLio.Obj(Assembly.GetExecutingAssembly().GetName().Name, MethodBase.GetCurrentMethod().DeclaringType.Name, MethodBase.GetCurrentMethod().Name, "An Error has occured in GenerateICR288Data", Err.Description)
        End Try
    End Sub


End Class
