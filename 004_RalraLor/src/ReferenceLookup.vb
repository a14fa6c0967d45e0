' Lazily loads and caches reference-data collections and their DataTables, then answers lookups
' against them: data widths, comp code types, scrap-code translation, generic material types,
' reporting-unit factors and static-data checks. Each collection property builds its collection on
' first read, hands it the shared Errors collection and calls Refresh, so later reads reuse the
' same instance. Table properties cache the collection's Table the same way. IAEAConvertCompCode
' walks a transaction or inventory DataSet from series or report date to material, element and
' isotope rows. For each isotope it calls ConvertCompCode, which uses IAEACompCodeType,
' GenericMaterialType, the facility attachment table and ConvertScrapCodeToCompCode to rewrite the
' material row's three comp code columns. Several lookups reapply a Filter on a shared cached
' collection, so a filter set by one call stays in place for every other holder of that instance.
Imports LSBase
Imports TelmeNo
Imports LSInterface
Imports NS_Base.Base
Imports NS_Interface.[Interface]

Public Class ReferenceLookup
#Region "Variables"
    ''' <summary>
    ''' Every collection and table field below stays Nothing until its property is first read; that
    ''' property then fills it and keeps it for the life of this object.
    ''' </summary>
    Private mvarActivityDate As Date
    Private mvarAddressKeys As Address.Collection
    Private mvarCompCodes As CompCode.Collection
    Private mvarContactKeys As Contact.Collection
    Private mvarDataDictionary As MELBERIADataDictionary.Collection
    Private mvarMELBERIADataDictionaryTable As DataTable
    Private mvarErrors As TelmeNo.Errors.Collection
    Private mvarFieldOffices As FieldOffice.Collection
    Private mvarGenericMaterialTypes As MaterialType.Collection
    Private mvarIAEAFacilityAttachments As IAEAFacilityAttachment.Collection
    Private mvarIAEACompCodes As IAEACompCode.Collection
    Private mvarRISReportingUnitsTable As DataTable
    Private mvarIAEAHistory As IAEAHistory.Collection
    Private mvarIAEAHistoryTable As DataTable
    Private mvarScrapCodeTable As DataTable
    Private mvarMBRCategories As MBRCategory.Collection
    Private mvarMaterialTypes As MaterialType.Collection
    Private mvarMaterialTypesTable As DataTable
    Private mvarProjects As ProjectNumber.Collection
    Private mvarReceivingCountries As RIS.Collection
    Private mvarReportIDs As ReportID.Collection
    Private mvarRISes As RIS.Collection
    Private mvarRISReportingUnits As RISReportingUnits.Collection
    Private mvarScrapCodes As ScrapCode.Collection
    Private mvarStaticData As StaticData.Collection
    Private mvarUserIDs As Personnel.Collection
    Private mvarIAEAFacilityAttachment As IAEAFacilityAttachment.Collection
    Private mvarIAEAFacilityAttachmentTable As DataTable

    ''' <summary>
    ''' Because this field is Public, outside code can replace or clear it; when it is Nothing,
    ''' IAEAFacilityAttachmentsTable_RIS_MT assigns it again from IAEAFacilityAttachments.Table on
    ''' the next read.
    ''' </summary>
    Public mvarIAEAFacilityAttachmentTable_RIS_MT As DataTable

    Private PreviousRIS As String = Nothing

    ''' <summary>
    ''' ReportParameters loads this once, then changes only its filter on each call.
    ''' </summary>
    Private mvarReportParameters As ReportIDParameters.Collection
    Private mvarReportAutoRunParameters As ReportAutoRunParameters.Collection

#End Region

#Region " Properties"
    Public Property ActivityDate() As Date
        Get
            Return mvarActivityDate
        End Get
        Set(ByVal Value As Date)
            mvarActivityDate = Value
        End Set
    End Property
    Public ReadOnly Property AddressKeys() As Address.Collection
        Get
            ' This is the load-on-first-read pattern that the collection properties here follow:
            ' create the collection, attach the Errors collection, then Refresh. Later reads
            ' return the cached instance without reloading.
            If mvarAddressKeys Is Nothing Then
                mvarAddressKeys = New Address.Collection

                With mvarAddressKeys
                    ' Reading Errors here creates the error collection if none was assigned yet,
                    ' so collections loaded before any assignment all receive that one instance.
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            Return mvarAddressKeys
        End Get
    End Property
    Public ReadOnly Property CompCodes() As CompCode.Collection
        Get
            If mvarCompCodes Is Nothing Then
                mvarCompCodes = New CompCode.Collection

                With mvarCompCodes
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            Return mvarCompCodes
        End Get
    End Property
    Public ReadOnly Property ContactKeys() As Contact.Collection
        Get
            If mvarContactKeys Is Nothing Then
                mvarContactKeys = New Contact.Collection

                With mvarContactKeys
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            Return mvarContactKeys
        End Get
    End Property
    Public ReadOnly Property MELBERIADataDictionaryTable() As DataTable
        Get
            ' Reading MELBERIADataDictionary loads the dictionary collection if needed; its Table
            ' is then cached, so the default property's lookups reuse it.
            If mvarMELBERIADataDictionaryTable Is Nothing Then
                mvarMELBERIADataDictionaryTable = New DataTable
                mvarMELBERIADataDictionaryTable = MELBERIADataDictionary.Table
            End If
            Return mvarMELBERIADataDictionaryTable
        End Get
    End Property
    Public ReadOnly Property MELBERIADataDictionary() As MELBERIADataDictionary.Collection
        Get
            If mvarDataDictionary Is Nothing Then
                mvarDataDictionary = New MELBERIADataDictionary.Collection

                With mvarDataDictionary
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            Return mvarDataDictionary
        End Get
    End Property
    ''' <summary>
    ''' Default property. It returns the DataWidth of the first MELBERIA or SAMS dictionary row for the
    ''' field name, or 0 when there is none.
    ''' </summary>
    Default Public ReadOnly Property FindMELBERIADataDictinary(ByVal lDataFieldName As String) As Integer
        Get
            Dim lRow() As DataRow
            Dim Row As DataRow

            lRow = MELBERIADataDictionaryTable.Select("(LibraryName = 'MELBERIA' or LibraryName = 'SAMS')  and DataFieldName = '" & lDataFieldName & "' ", "DataFieldName desc")
            For Each Row In lRow
                Return CInt(Row.Item("DataWidth"))
            Next
            Return 0
        End Get
    End Property
    Public ReadOnly Property FieldOffices() As FieldOffice.Collection
        Get
            If mvarFieldOffices Is Nothing Then
                mvarFieldOffices = New FieldOffice.Collection

                With mvarFieldOffices
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            Return mvarFieldOffices
        End Get
    End Property

    Public ReadOnly Property IAEACompCodes() As IAEACompCode.Collection
        Get
            If mvarIAEACompCodes Is Nothing Then
                mvarIAEACompCodes = New IAEACompCode.Collection

                With mvarIAEACompCodes
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            Return mvarIAEACompCodes
        End Get
    End Property
    Public ReadOnly Property IAEAFacilityAttachments() As IAEAFacilityAttachment.Collection
        Get
            ' Both attachment table properties below read through this one cached collection,
            ' which is held in mvarIAEAFacilityAttachment.
            If mvarIAEAFacilityAttachment Is Nothing Then
                mvarIAEAFacilityAttachment = New IAEAFacilityAttachment.Collection

                With mvarIAEAFacilityAttachment
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            Return mvarIAEAFacilityAttachment
        End Get
    End Property
    Public ReadOnly Property IAEAFacilityAttachmentsTable() As DataTable
        Get
            If mvarIAEAFacilityAttachmentTable Is Nothing Then
                mvarIAEAFacilityAttachmentTable = New DataTable
                mvarIAEAFacilityAttachmentTable = IAEAFacilityAttachments.Table
            End If
            Return mvarIAEAFacilityAttachmentTable
        End Get
    End Property
    Public ReadOnly Property IAEAFacilityAttachmentsTable_RIS_MT(ByVal RIS As String, ByVal MaterialType As String) As DataTable
        Get
            ' The RIS and MaterialType arguments do not narrow the table that is returned;
            ' ConvertCompCode applies its own Select with RIS and material type to it.
            If mvarIAEAFacilityAttachmentTable_RIS_MT Is Nothing Then
                mvarIAEAFacilityAttachmentTable_RIS_MT = New DataTable
                mvarIAEAFacilityAttachmentTable_RIS_MT = IAEAFacilityAttachments.Table
            End If
            Return mvarIAEAFacilityAttachmentTable_RIS_MT
        End Get
    End Property

    Public ReadOnly Property IAEAHistories() As IAEAHistory.Collection
        Get
            If mvarIAEAHistory Is Nothing Then
                mvarIAEAHistory = New IAEAHistory.Collection

                With mvarIAEAHistory
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            Return mvarIAEAHistory
        End Get
    End Property
    Public ReadOnly Property RISReportingUnitss() As RISReportingUnits.Collection
        Get
            If mvarRISReportingUnits Is Nothing Then
                mvarRISReportingUnits = New RISReportingUnits.Collection

                With mvarRISReportingUnits
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            Return mvarRISReportingUnits
        End Get
    End Property

    Public ReadOnly Property MaterialTypesTable() As DataTable
        Get
            If mvarMaterialTypesTable Is Nothing Then
                mvarMaterialTypesTable = New DataTable
                mvarMaterialTypesTable = MaterialTypes.Table
            End If
            Return mvarMaterialTypesTable
        End Get
    End Property
    Public ReadOnly Property IAEAHistoriesTable() As DataTable
        Get
            If mvarIAEAHistoryTable Is Nothing Then
                mvarIAEAHistoryTable = New DataTable
                mvarIAEAHistoryTable = IAEAHistories.Table
            End If
            Return mvarIAEAHistoryTable
        End Get
    End Property
    Public ReadOnly Property ScrapCodeTable() As DataTable
        Get
            ' This is the table that ConvertScrapCodeToCompCode searches by scrap code and usage.
            If mvarScrapCodeTable Is Nothing Then
                mvarScrapCodeTable = New DataTable
                mvarScrapCodeTable = ScrapCodes.Table
            End If
            Return mvarScrapCodeTable
        End Get
    End Property

    ''' <remarks>The standard Errors collection. This is used when the object fails to create and an error collection needs to be returned</remarks>
    Public Property Errors() As TelmeNo.Errors.Collection
        Get
            ' The collection is created on first read, so callers and every lazily loaded
            ' collection get a non-null collection even when nothing was assigned.
            If mvarErrors Is Nothing Then mvarErrors = New TelmeNo.Errors.Collection
            Return mvarErrors
        End Get
        Set(ByVal Value As TelmeNo.Errors.Collection)
            mvarErrors = Value
        End Set
    End Property
    Public ReadOnly Property ExcludeInactive() As Boolean
        Get
            Return True
        End Get
    End Property
#End Region
#Region "Static Table Properties"
#Region " IAEA Functions "
    ' #Desc# returns the comp code type for a given IAEA report (eg. ASR)
    Public ReadOnly Property IAEACompCodeType(ByVal lRIS As String, ByVal lActivityDate As Date) As String
        Get
            Dim Row As DataRow
            Dim lRows() As DataRow

            ' An RIS with no history rows at all returns "" before the date-bounded lookup runs.
            If IAEAHistoriesTable.Select("RIS = '" & lRIS & "'").Length = 0 Then
                Return ""
            End If

            ' we need to find the most current record
            lRows = IAEAHistoriesTable.Select("RIS = '" & lRIS & "'  and SelectionBeginDate <= '" & lActivityDate & "'  and SelectionEndDate >= '" & lActivityDate & "' ", "StartDate desc")

            ' Only the first row decides the result: that is the row with the latest StartDate
            ' whose selection window contains the date. If its FacilityAttachment is "T", its
            ' CompCodeType is returned; otherwise the result is "". An older row marked "T" is
            ' ignored whenever the newest matching row holds any other value.
            For Each Row In lRows
                If Row("FacilityAttachment").ToString = "T" Then
                    Return Row("CompCodeType").ToString
                Else
                    Return ""
                End If
            Next
            Return ""
        End Get
    End Property

    Public Sub IAEAConvertCompCode(ByVal ds As DataSet)
        ' Dispatch depends only on the name of the first table, compared in upper case; any other
        ' name leaves the DataSet untouched.
        Select Case ds.Tables(0).TableName.ToUpper
            Case "TRANSFERSERIES"
                IAEAConvertCompCodeTransaction(ds)
            Case "INVENTORYREPORTDATE"
                IAEAConvertCompCodeInventory(ds)
        End Select
    End Sub
    Private Sub IAEAConvertCompCodeTransaction(ByVal ds As DataSet)

        Dim Row As DataRow
        Dim Row2 As DataRow
        Dim Row3 As DataRow
        Dim Row4 As DataRow
        Dim Row5 As DataRow

        Dim lRows() As DataRow
        Dim lRows3() As DataRow
        Dim lRows4() As DataRow
        Dim lRows5() As DataRow

        Dim RIS As String

        Dim KMP As String
        Dim CompCodeType As String
        Dim CompCode As String
        Dim IAEACompCode As String
        Dim FacilityCompCode As String
        Dim ReportDate As Date
        Dim MaterialType As String

        ' in gross-hack, I need to figure out which ris to use
        For Each Row In ds.Tables("TransferSeries").Rows

            ' GoTo NextRow moves on to the next series and acts as Continue For.
            If Row.RowState = DataRowState.Deleted Then GoTo NextRow

            ' only processing if not historical or if not generated
            lRows = ds.Tables("TRANSACTIONHEADER").Select("SeriesID = " & Row("SeriesID").ToString & " and Historical = 'F' And GeneratedData in ('', ' ') And GeneratedDetailLines in ('', ' ')", "SeriesID, VersionID")

            For Each Row2 In lRows

                If Row2.RowState = DataRowState.Deleted Then
                    GoTo NextDetailRow
                Else
                    ' String.Contains tests whether the action code is a substring of "ACRX". So a
                    ' single A, C, R or X, and also an empty code, takes the shipper's RIS, while
                    ' any other code takes the receiver's.
                    If "ACRX".Contains(Row2("ActionCode").ToString) Then
                        RIS = Row("ShipperRIS").ToString
                    Else
                        RIS = Row("ReceiverRIS").ToString
                    End If

                    Try
                        ' A null or unparseable ActivityDate falls back to 1/1/1900, and that date
                        ' then drives both the comp code type and the attachment date window.
                        ReportDate = CDate(Row2("ActivityDate")).Date
                    Catch ex As Exception
                        ReportDate = CDate("1/1/1900").Date
                    End Try

                    ' The comp code type is computed once per header and reused for every
                    ' material, element and isotope below it.
                    CompCodeType = Me.IAEACompCodeType(RIS, ReportDate)

                    ' Only material rows added or modified since the last AcceptChanges are
                    ' converted; unchanged rows keep their stored codes.
                    lRows3 = ds.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & Row2("VersionID").ToString, "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)

                    For Each Row3 In lRows3
                        ' The three codes are read once per material and passed ByRef, so each
                        ' isotope's conversion starts from the previous isotope's result rather
                        ' than from the stored values. The last isotope processed decides what the
                        ' material row finally holds.
                        CompCode = Row3("CompCode").ToString
                        IAEACompCode = Row3("IAEACompCode").ToString
                        FacilityCompCode = Row3("FacilityCompCode").ToString
                        KMP = Row3("KeyMeasurementPoint").ToString
                        ' The conversion runs only inside the isotope loop, so a material with no
                        ' element rows, or with elements that have no isotope rows, is left
                        ' unchanged.
                        lRows4 = ds.Tables("TRANSACTIONELEMENT").Select("MaterialID = " & Row3("MaterialID").ToString, "MaterialID, ElementID")
                        For Each Row4 In lRows4
                            lRows5 = ds.Tables("TRANSACTIONISOTOPE").Select("ElementID = " & Row4("ElementID").ToString, "ElementID, IsotopeID")
                            For Each Row5 In lRows5
                                MaterialType = Row5("MaterialType").ToString

                                ' ConvertCompCode may overwrite all three codes in place; the
                                ' material row is written back after every isotope, not just the
                                ' last one.
                                ConvertCompCode(RIS, CompCodeType, KMP, CompCode, IAEACompCode, FacilityCompCode, MaterialType, ReportDate)

                                Row3("CompCode") = CompCode
                                Row3("IAEACompCode") = IAEACompCode
                                Row3("FacilityCompCode") = FacilityCompCode
                            Next
                        Next
                    Next
                End If
NextDetailRow:
            Next
NextRow:
        Next
    End Sub
    Private Sub IAEAConvertCompCodeInventory(ByVal ds As DataSet)
        Dim Row As DataRow
        Dim Row3 As DataRow
        Dim Row4 As DataRow
        Dim Row5 As DataRow

        Dim lRows3() As DataRow
        Dim lRows4() As DataRow
        Dim lRows5() As DataRow

        Dim RIS As String
        Dim KMP As String
        Dim CompCodeType As String
        Dim CompCode As String
        Dim IAEACompCode As String
        Dim FacilityCompCode As String
        Dim ReportDate As Date
        Dim MaterialType As String

        ' This follows the same walk as the transaction case, but the RIS and date come straight
        ' from each inventory report date row, with no header filtering.
        For Each Row In ds.Tables("InventoryReportDate").Rows

            If Row.RowState = DataRowState.Deleted Then Continue For

            RIS = Row("RIS").ToString
            Try
                ' A null or unparseable InventoryDate falls back to 1/1/1900, just as in the
                ' transaction case.
                ReportDate = CDate(Row("InventoryDate")).Date
            Catch ex As Exception
                ReportDate = CDate("1/1/1900").Date
            End Try

            CompCodeType = Me.IAEACompCodeType(RIS, ReportDate)

            ' As with transactions, only added or modified inventory materials are converted.
            lRows3 = ds.Tables("INVENTORYMATERIAL").Select("InventoryPeriodID = " & Row("InventoryPeriodID").ToString, "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)

            For Each Row3 In lRows3
                CompCode = Row3("CompCode").ToString
                IAEACompCode = Row3("IAEACompCode").ToString
                FacilityCompCode = Row3("FacilityCompCode").ToString
                KMP = Row3("KeyMeasurementPoint").ToString

                lRows4 = ds.Tables("INVENTORYELEMENT").Select("MaterialID = " & Row3("MaterialID").ToString, "MaterialID, ElementID")

                For Each Row4 In lRows4
                    lRows5 = ds.Tables("INVENTORYISOTOPE").Select("ElementID = " & Row4("ElementID").ToString, "ElementID, IsotopeID")

                    For Each Row5 In lRows5
                        MaterialType = Row5("MaterialType").ToString

                        ConvertCompCode(RIS, CompCodeType, KMP, CompCode, IAEACompCode, FacilityCompCode, MaterialType, ReportDate)

                        Row3("CompCode") = CompCode
                        Row3("IAEACompCode") = IAEACompCode
                        Row3("FacilityCompCode") = FacilityCompCode
                    Next
                Next
            Next
        Next
    End Sub
    ''' <summary>
    ''' Rewrites the three ByRef codes for one material and isotope. MaterialType is ByVal, so
    ''' converting it to its generic form below does not reach the caller. When CompCodeType is
    ''' neither "F" nor "I", including the "" that IAEACompCodeType can return, all three codes come
    ''' back unchanged.
    ''' </summary>
    Public Sub ConvertCompCode(ByVal lRIS As String, ByVal CompCodeType As String, ByVal KMP As String, ByRef CompCode As String, ByRef IAEACompCode As String, ByRef FacilityCompCode As String, ByVal MaterialType As String, ByVal ReportDate As Date)
        Dim lSelect As String
        Dim FacilitySelect As String
        Dim OriginalCompCode As String

        ' An RIS with no facility attachment rows at all returns early, with every ByRef code
        ' untouched.
        If IAEAFacilityAttachmentsTable.Select("RIS = '" & lRIS & "'").Length = 0 Then
            Return
        End If

        ' Attachment rows are matched on the generic material type, so a specific type is mapped
        ' to its generic type before the filters are built.
        MaterialType = Me.GenericMaterialType(MaterialType)
        OriginalCompCode = CompCode
        ' lSelect matches on the facility comp code and is used for type "F"; FacilitySelect
        ' matches on the IAEA comp code and is used for type "I". Both require the report date to
        ' fall inside the attachment's material type date range.
        lSelect = "RIS = '" & lRIS & "' AND MaterialType = '" & MaterialType & "' And FacCompCode = '" & FacilityCompCode & "' And MaterialTypeStartDate <= '" & ReportDate & "' And MaterialTypeEndDate >= '" & ReportDate & "'"
        FacilitySelect = "RIS = '" & lRIS & "' AND MaterialType = '" & MaterialType & "' And IAEACompCode = '" & IAEACompCode & "' And MaterialTypeStartDate <= '" & ReportDate & "' And MaterialTypeEndDate >= '" & ReportDate & "'"
        ' A blank KMP leaves the point unconstrained, so attachment rows for any key measurement
        ' point can match.
        If KMP <> "" Then
            lSelect = lSelect & " And KeyMeasurementPoint = '" & KMP & "'"
            FacilitySelect = FacilitySelect & " And KeyMeasurementPoint = '" & KMP & "'"
        End If

        Select Case CompCodeType
            Case "F"
                ' Type "F" first copies the facility code into CompCode and IAEACompCode, so they
                ' hold it even when no row matches. For example, FacilityCompCode "X1" with no
                ' match returns "X1" in all three codes.
                CompCode = FacilityCompCode
                IAEACompCode = FacilityCompCode

                Dim lRows() As DataRow
                lRows = IAEAFacilityAttachmentsTable_RIS_MT(lRIS, MaterialType).Select(lSelect, "CompCode")

                ' When several rows match, the row sorted first by CompCode wins. Its CompCode may
                ' be a scrap code, so it is translated before use.
                If lRows.Length > 0 Then
                    CompCode = Me.ConvertScrapCodeToCompCode(lRows(0)("CompCode").ToString, MaterialType)
                    IAEACompCode = lRows(0)("IAEACompCode").ToString
                    FacilityCompCode = lRows(0)("FacCompCode").ToString
                End If
            Case "I"
                ' Type "I" copies the IAEA code into CompCode and keeps the other two codes as
                ' given, unless an attachment row matches on IAEA comp code.
                CompCode = IAEACompCode

                Dim lRows() As DataRow
                lRows = IAEAFacilityAttachmentsTable_RIS_MT(lRIS, MaterialType).Select(FacilitySelect, "CompCode")
                If lRows.Length > 0 Then
                    CompCode = Me.ConvertScrapCodeToCompCode(lRows(0)("CompCode").ToString, MaterialType)
                    IAEACompCode = lRows(0)("IAEACompCode").ToString
                    FacilityCompCode = lRows(0)("FacCompCode").ToString
                End If
        End Select
    End Sub
    ' #Desc# converts scrap code to comp code
    Public ReadOnly Property ConvertScrapCodeToCompCode(ByVal lScrapCode As String, ByVal lMaterialType As String) As String
        Get
            ' A numeric value is already treated as a comp code and is returned as is, whatever
            ' the material type.
            If IsNumeric(lScrapCode) Then
                Return lScrapCode
            Else
                ' we need to find the most current record
                Dim Row As DataRow
                Dim lRows() As DataRow
                Dim Usage As String
                Usage = "U"

                ' Commas wrap both the list and the type so that only whole codes match. For
                ' example, "5" is not found inside ",50,", while "50" is found and selects usage
                ' "P".
                If ",40,41,42,50,51,52,53,54,55,56,57,83,P,PU,".IndexOf("," & lMaterialType & ",") > -1 Then
                    Usage = "P"
                End If

                ' The first scrap code row for that usage supplies the comp code; with no such
                ' row, the scrap code itself is returned unchanged.
                lRows = ScrapCodeTable.Select("ScrapCode = '" & lScrapCode & "' and Usage = '" & Usage & "'")
                For Each Row In lRows
                    Return Row("CompCode").ToString
                Next
                Return lScrapCode
            End If
        End Get
    End Property
#End Region

#Region " Convert Reporting Unit Functions "
    ''' <summary>
    ''' Loads RISReportingUnitss if needed and caches its Table, which every reporting-unit lookup
    ''' below filters.
    ''' </summary>
    Public ReadOnly Property RISReportingUnitsTable() As DataTable
        Get
            If mvarRISReportingUnitsTable Is Nothing Then
                mvarRISReportingUnitsTable = New DataTable
                mvarRISReportingUnitsTable = RISReportingUnitss.Table
            End If
            Return mvarRISReportingUnitsTable
        End Get
    End Property
    ''' <summary>
    ''' With lBaseUnit fixed at 2, the outer If always runs and the inner Case 2 applies.
    ''' ReportingUnit "1" gives 0.001, "2" gives 1 and "4" gives 0.000001. Any other value,
    ''' including "3" or "", keeps the starting value of 1.
    ''' </summary>
    Private ReadOnly Property ConvertIt(ByVal ReportingUnit As String) As Double
        Get
            Dim lReturnValue As Double = 1
            Dim lBaseUnit As Integer = 2

            ' gonna covert everything to e3 units  2=g 3=mg 4=ug
            If lBaseUnit > 0 Then
                Select Case ReportingUnit
                    Case "1"
                        Select Case lBaseUnit
                            Case 1
                                lReturnValue = 1
                            Case 2
                                lReturnValue = 0.001
                            Case 4
                                lReturnValue = 0.000001
                        End Select
                    Case "2"
                        Select Case lBaseUnit
                            Case 1
                                lReturnValue = 1000
                            Case 2
                                lReturnValue = 1
                            Case 4
                                lReturnValue = 1000000
                        End Select
                    Case "4"
                        Select Case lBaseUnit
                            Case 1
                                lReturnValue = 0.001
                            Case 2
                                lReturnValue = 0.000001
                            Case 4
                                lReturnValue = 1
                        End Select
                End Select
            End If

            Return lReturnValue
        End Get
    End Property
    ''' <summary>
    ''' Picks the reporting-unit row for this RIS and material type that applies to transactions and
    ''' element weights and whose date range covers the activity date. When several rows qualify,
    ''' the one with the latest StartDate is used and its unit goes through ConvertIt. With no row,
    ''' the factor is 1. The material type is matched as given, without a generic mapping.
    ''' </summary>
    Public ReadOnly Property ConvertTransElementReportingUnits(ByVal lRIS As String, ByVal lMaterialType As String, ByVal lActivityDate As Date) As Double
        Get
            Dim Row As DataRow
            Dim lRows() As DataRow
            Dim lReturnValue As Double = 1

            ' we need to find the most current record
            lRows = RISReportingUnitsTable.Select("RIS = '" & lRIS & "' " & _
                                                  " and MaterialType = '" & lMaterialType & "' " & _
                                                  " and TransactionApplicability = 'T' " & _
                                                  " and ApplicableToElementWt = 'T' " & _
                                                  " and StartDate <= '" & lActivityDate & "' " & _
                                                  " and EndDate >= '" & lActivityDate & "' ", "StartDate desc")

            For Each Row In lRows
                Return ConvertIt(Row("ReportingUnit").ToString)
            Next
            Return lReturnValue
        End Get
    End Property
    ''' <summary>
    ''' This is the same lookup as ConvertTransElementReportingUnits, filtered on
    ''' ApplicableToIsotopeWt instead of ApplicableToElementWt.
    ''' </summary>
    Public ReadOnly Property ConvertTransIsotopeReportingUnits(ByVal lRIS As String, ByVal lMaterialType As String, ByVal lActivityDate As Date) As Double
        Get
            Dim Row As DataRow
            Dim lRows() As DataRow
            Dim lReturnValue As Double = 1

            ' we need to find the most current record
            lRows = RISReportingUnitsTable.Select("RIS = '" & lRIS & "' " & _
                                                  " and MaterialType = '" & lMaterialType & "' " & _
                                                  " and TransactionApplicability = 'T' " & _
                                                  " and ApplicableToIsotopeWt = 'T' " & _
                                                  " and StartDate <= '" & lActivityDate & "' " & _
                                                  " and EndDate >= '" & lActivityDate & "' ", "StartDate desc")

            For Each Row In lRows
                Return ConvertIt(Row("ReportingUnit").ToString)
            Next

            Return lReturnValue
        End Get
    End Property
    ''' <summary>
    ''' This is the inventory counterpart for element weights: InventoryApplicability replaces
    ''' TransactionApplicability, and no match gives 1.
    ''' </summary>
    Public ReadOnly Property ConvertInvElementReportingUnits(ByVal lRIS As String, ByVal lMaterialType As String, ByVal lActivityDate As Date) As Double
        Get
            Dim Row As DataRow
            Dim lRows() As DataRow
            Dim lReturnValue As Double = 1

            ' we need to find the most current record
            lRows = RISReportingUnitsTable.Select("RIS = '" & lRIS & "' " & _
                                                  " and MaterialType = '" & lMaterialType & "' " & _
                                                  " and InventoryApplicability = 'T' " & _
                                                  " and ApplicableToElementWt = 'T' " & _
                                                  " and StartDate <= '" & lActivityDate & "' " & _
                                                  " and EndDate >= '" & lActivityDate & "' ", "StartDate desc")

            For Each Row In lRows
                Return ConvertIt(Row("ReportingUnit").ToString)
            Next

            Return lReturnValue
        End Get
    End Property
    ''' <summary>
    ''' This variant takes inventory-applicable rows for isotope weights, with the newest qualifying
    ''' row winning.
    ''' </summary>
    Public ReadOnly Property ConvertInvIsotopeReportingUnits(ByVal lRIS As String, ByVal lMaterialType As String, ByVal lActivityDate As Date) As Double
        Get
            Dim Row As DataRow
            Dim lRows() As DataRow
            Dim lReturnValue As Double = 1

            ' we need to find the most current record
            lRows = RISReportingUnitsTable.Select("RIS = '" & lRIS & "' " & _
                                                  " and MaterialType = '" & lMaterialType & "' " & _
                                                  " and InventoryApplicability = 'T' " & _
                                                  " and ApplicableToIsotopeWt = 'T' " & _
                                                  " and StartDate <= '" & lActivityDate & "' " & _
                                                  " and EndDate >= '" & lActivityDate & "' ", "StartDate desc")

            For Each Row In lRows
                Return ConvertIt(Row("ReportingUnit").ToString)
            Next

            Return lReturnValue
        End Get
    End Property
    ''' <summary>
    ''' This variant filters on MaterialApplicability with element weights; with no matching row the
    ''' factor stays 1.
    ''' </summary>
    Public ReadOnly Property ConvertMBRElementReportingUnits(ByVal lRIS As String, ByVal lMaterialType As String, ByVal lActivityDate As Date) As Double
        Get
            Dim Row As DataRow
            Dim lRows() As DataRow
            Dim lReturnValue As Double = 1

            ' we need to find the most current record
            lRows = RISReportingUnitsTable.Select("RIS = '" & lRIS & "' " & _
                                                  " and MaterialType = '" & lMaterialType & "' " & _
                                                  " and MaterialApplicability = 'T' " & _
                                                  " and ApplicableToElementWt = 'T' " & _
                                                  " and StartDate <= '" & lActivityDate & "' " & _
                                                  " and EndDate >= '" & lActivityDate & "' ", "StartDate desc")

            For Each Row In lRows
                Return ConvertIt(Row("ReportingUnit").ToString)
            Next

            Return lReturnValue
        End Get
    End Property
    ''' <summary>
    ''' This variant filters on MaterialApplicability with isotope weights and returns the latest
    ''' qualifying row's factor, or 1.
    ''' </summary>
    Public ReadOnly Property ConvertMBRIsotopeReportingUnits(ByVal lRIS As String, ByVal lMaterialType As String, ByVal lActivityDate As Date) As Double
        Get
            Dim Row As DataRow
            Dim lRows() As DataRow
            Dim lReturnValue As Double = 1

            ' we need to find the most current record
            lRows = RISReportingUnitsTable.Select("RIS = '" & lRIS & "' " & _
                                                  " and MaterialType = '" & lMaterialType & "' " & _
                                                  " and MaterialApplicability = 'T' " & _
                                                  " and ApplicableToIsotopeWt = 'T' " & _
                                                  " and StartDate <= '" & lActivityDate & "' " & _
                                                  " and EndDate >= '" & lActivityDate & "' ", "StartDate desc")

            For Each Row In lRows
                Return ConvertIt(Row("ReportingUnit").ToString)
            Next

            Return lReturnValue
        End Get
    End Property
#End Region

#Region "Material Types"
    Public ReadOnly Property MaterialTypes() As MaterialType.Collection
        Get
            If mvarMaterialTypes Is Nothing Then
                mvarMaterialTypes = New MaterialType.Collection

                With mvarMaterialTypes
                    .Errors = Errors
                    .Refresh()
                    ' Filter with no argument applies the collection's default filter, which is
                    ' the state GenericMaterialType returns the instance to after each lookup.
                    .Filter()
                End With

            End If
            Return mvarMaterialTypes
        End Get
    End Property
    ''' <summary>
    ''' This instance is separate from MaterialTypes; its generic-only filter is applied at load,
    ''' and SMT reapplies it on each call.
    ''' </summary>
    Public ReadOnly Property GenericMaterialTypes() As MaterialType.Collection
        Get
            If mvarGenericMaterialTypes Is Nothing Then
                mvarGenericMaterialTypes = New MaterialType.Collection

                With mvarGenericMaterialTypes
                    .Errors = Errors
                    .Refresh()
                    .Filter("IsGenericMaterialType:T")
                End With
            End If
            Return mvarGenericMaterialTypes
        End Get
    End Property
    Public ReadOnly Property GenericMaterialType(ByVal MaterialType As String) As String
        Get
            With MaterialTypes
                ' The filter is applied to the cached MaterialTypes instance itself and is reset to
                ' the default filter before returning.
                .Filter("MaterialType:" & MaterialType)

                ' When several material types match, the last one in the filtered set supplies the
                ' generic type.
                If .Count > 0 Then
                    Dim lGenericMaterialType As String
                    lGenericMaterialType = .Item(.Count - 1).GenericMaterialType
                    .Filter()

                    ' A blank generic type means the input is already the type to use, so it comes
                    ' back unchanged; for example, "X" with no generic entry returns "X".
                    If lGenericMaterialType.Length > 0 Then
                        Return lGenericMaterialType
                    Else
                        Return MaterialType
                    End If
                Else
                    ' An unknown material type matches nothing and is returned as given, after the
                    ' default filter is restored.
                    .Filter()
                    Return MaterialType
                End If
            End With
        End Get
    End Property
#End Region

#Region "Index Indirect Properties"
    Public ReadOnly Property MBRCategories() As MBRCategory.Collection
        Get
            If mvarMBRCategories Is Nothing Then
                mvarMBRCategories = New MBRCategory.Collection

                With mvarMBRCategories
                    .Errors = Errors
                    .Refresh()
                    .Filter()
                End With
            End If
            Return mvarMBRCategories
        End Get
    End Property
    Public ReadOnly Property Projects() As ProjectNumber.Collection
        Get
            If mvarProjects Is Nothing Then
                mvarProjects = New ProjectNumber.Collection

                With mvarProjects
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            Return mvarProjects
        End Get
    End Property
    Public ReadOnly Property ReceivingCountries() As RIS.Collection
        Get
            If mvarReceivingCountries Is Nothing Then
                mvarReceivingCountries = New RIS.Collection

                With mvarReceivingCountries
                    .Errors = Errors
                    ' PreFilter is set before Refresh so that it shapes the load: only RIS codes
                    ' starting with R, or exactly USA, with a trimmed length of 3. This instance
                    ' is kept apart from RISes, which loads without a prefilter.
                    .PreFilter = "(RIS LIKE 'R%' OR RIS='USA') AND LEN(TRIM(RIS)) = 3"
                    .Refresh()
                End With
            End If
            Return mvarReceivingCountries
        End Get
    End Property
    Public ReadOnly Property ReportIDs() As ReportID.Collection
        Get
            If mvarReportIDs Is Nothing Then
                mvarReportIDs = New ReportID.Collection

                With mvarReportIDs
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            Return mvarReportIDs
        End Get
    End Property
    Public ReadOnly Property RISes() As RIS.Collection
        Get
            If mvarRISes Is Nothing Then
                mvarRISes = New RIS.Collection

                With mvarRISes
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            Return mvarRISes
        End Get
    End Property
    Public ReadOnly Property ScrapCodes() As ScrapCode.Collection
        Get
            If mvarScrapCodes Is Nothing Then
                mvarScrapCodes = New ScrapCode.Collection

                With mvarScrapCodes
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            Return mvarScrapCodes
        End Get
    End Property
    Public ReadOnly Property StaticDataList(ByVal Val As String) As StaticData.Collection
        Get
            If mvarStaticData Is Nothing Then
                mvarStaticData = New StaticData.Collection

                With mvarStaticData
                    .Errors = Errors
                    .Refresh()
                End With
            End If

            ' The filter is reapplied to the one shared instance on every call. A collection
            ' returned earlier therefore changes for whoever holds it when another field name is
            ' requested here or through StaticDataNotFound.
            mvarStaticData.Filter("FieldName:" & Val)
            Return mvarStaticData
        End Get
    End Property
    ''' <summary>
    ''' Shares the StaticData cache with StaticDataList, so whichever is called first does the load.
    ''' A lookup here first filters the shared instance to the given field name, then looks for
    ''' Val among that field's codes.
    ''' </summary>
    Public ReadOnly Property StaticDataNotFound(ByVal FieldName As String, ByVal Val As String) As Boolean
        Get
            If mvarStaticData Is Nothing Then
                mvarStaticData = New StaticData.Collection

                With mvarStaticData
                    .Errors = Errors
                    .Refresh()
                End With
            End If

            mvarStaticData.Filter("FieldName:" & FieldName)
            ' Nothing from FindObjectInCollection means no code in that field equals Val, which
            ' gives True; the FieldName filter stays applied after the property returns.
            If mvarStaticData.FindObjectInCollection("IDCode", Val) Is Nothing Then
                Return True
            Else
                Return False
            End If

        End Get
    End Property
    ''' <summary>
    ''' SMT shares the mvarGenericMaterialTypes cache with GenericMaterialTypes and re-applies the
    ''' generic filter on every call. MaterialTypes is not affected.
    ''' </summary>
    Public ReadOnly Property SMT() As MaterialType.Collection
        Get
            ' When SMT loads the shared cache first, it skips the load-time filter, but the
            ' unconditional Filter just below covers that.
            If mvarGenericMaterialTypes Is Nothing Then
                mvarGenericMaterialTypes = New MaterialType.Collection

                With mvarGenericMaterialTypes
                    .Errors = Errors
                    .Refresh()
                End With

            End If
            mvarGenericMaterialTypes.Filter("IsGenericMaterialType:T")
            Return mvarGenericMaterialTypes
        End Get
    End Property
    Public ReadOnly Property UserIDs() As Personnel.Collection
        Get
            If mvarUserIDs Is Nothing Then
                mvarUserIDs = New Personnel.Collection

                With mvarUserIDs
                    .Errors = Errors
                    .Refresh()
                End With
            End If
            Return mvarUserIDs
        End Get
    End Property
    Public Overloads ReadOnly Property ReportParameters(ByVal ReportId As String) As ReportIDParameters.Collection
        Get
            If mvarReportParameters Is Nothing Then
                mvarReportParameters = New ReportIDParameters.Collection

                With mvarReportParameters
                    .Errors = Errors
                    .Refresh()
                End With
            End If

            ' Under implicit conversion, a nonzero length counts as True. An empty ReportId skips
            ' filtering and returns the collection with whatever filter an earlier call left on
            ' it.
            If ReportId.Length Then
                Dim RowIndex As Integer

                ' The position returned by Find is used to fetch the report object from ReportIDs,
                ' and that object's ReportKeyID becomes the parameter filter.
                RowIndex = ReportIDs.Find("ReportID:" & ReportId)

                Dim lReportID As ReportID.Obj
                lReportID = ReportIDs(RowIndex)
                mvarReportParameters.Filter("ReportKeyID:" & lReportID.ReportKeyID)
            End If

            Return mvarReportParameters
        End Get
    End Property
#End Region
#End Region

End Class
