' Turns the selected IAEA header rows into IAEA staging header and material rows. Each row is in
' the reporting window or flagged missing, and its action code picks whether the shipper side, the
' receiver side, a generated mirror of the other party's side, or correction lines are written.
' ProcessICR288Transactions drives the work: it loads the current transfer and header into shared
' instance fields, then dispatches to the helper routines. Those helpers pass nothing through
' arguments beyond line numbers; they read and write shared fields such as the sXxx values, the
' line counters, HeaderNotInserted and AddedDetailRecord, so their call order matters. In each
' routine here, detail rows are inserted before the header row that closes them. A final pass then
' settles the entry status of lines added by corrections.
Imports System.Text
Imports CyviLio.CyviLio
Imports NS_Utility.Common
Imports NS_Utility.Constants
Imports NS_DataLogic
Imports RalraLor

Partial Public Class ICRDataGeneration
    Inherits TransactionSetupParameters.Obj

#Region "Local Variables"

#End Region

#Region "Generation of Data"

    ''' <summary>
    ''' Walks the IAEA headers in date, shipper, receiver, transfer, correction and action order, so
    ''' a transfer's original is handled before its corrections, and routes each one by ActionCode.
    ''' Any failure leaves as a CyviLio.Obj carrying this method's routing.
    ''' </summary>
    Private Sub ProcessICR288Transactions()
        Try
            ' Both counters restart at zero on every run, so IAEA line numbering begins fresh.
            IAEALineNumber = 0
            IAEALineNumberToWrite = 0

            Dim ReceiverLineNumber As Integer = 0
            ' A row flagged Missing = 'Y' is taken whatever its date. Only rows in the Unchanged
            ' state are selected, so rows added or modified in the table since the last accept are
            ' skipped.
            For Each IAEAHeaderRow In Me.trData.Tables(IAEAHeader).Select("(ActivityDate >= '" & Me.IAEAStartDate.ToShortDateString & "' And ActivityDate <= '" & Me.IAEAEndDate.ToShortDateString & "') Or Missing = 'Y'", "ActivityDate, ShipperRIS, ReceiverRIS, TransferNumber, CorrectionNumber, ActionCode", DataViewRowState.Unchanged)

                ' These two calls fill the shared fields (ActionCode, the RIS values, VersionID,
                ' SeriesID and others) that the Select Case and every helper below read, so they
                ' must run first for each row.
                SetTransferValues()
                SetheaderValues()

                NewHeaderRecord = True

                lDetailLineNumber = 0
                Select Case ActionCode
                    Case "A"
                        ' An A transaction is written only when the reporting RIS is the shipper.
                        ' Otherwise the row produces nothing here.
                        If Me.IAEARIS = ShipperRIS Then
                            ShippersData()
                        End If

                    Case "B", "E", "N"
                        ' Receipt-type codes are written only when the reporting RIS is the
                        ' receiver.
                        If ReceiverRIS = Me.IAEARIS Then
                            ReceiverLineNumber = 0

                            ' Resets the per-transaction line-tracking counters that SetMatlValues
                            ' and the insert routines rely on, so values from the previous header
                            ' do not carry over.
                            lShouldBeLineNumber = NumberofLines
                            lNumberOfWLinesNotCreatedForV = 0
                            lFirstShouldBeLineNumber = 0
                            lNumberOfNewLines = 0
                            lLastIAEALineNumberAssigned = IAEALineNumber

                            ' This loop only calls SetMatlValues for each material line in
                            ' LineNumber order. Its effect lives in the shared fields, not in a
                            ' return value.
                            For Each MatlRow In Me.trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & Me.VersionID.ToString, "LineNumber")
                                SetMatlValues()
                            Next

                            ' If the series has no generated W header yet, the shipper's side is
                            ' built from the shipper's own transaction. Otherwise the existing W
                            ' lines are refreshed. String.Contains does a substring test, so with
                            ' the single-letter codes that reach here, B or E gives False and
                            ' updates, while N gives True and skips the update.
                            If Me.trData.Tables(IAEAHeader).Select("SeriesID = " & SeriesID.ToString & " And IAEAActionCode = 'W'").Length = 0 Then
                                ' Keeps the receiver's activity date so that GenerateShippersData
                                ' stamps the generated shipper header with it.
                                Me.OtherSideActivityDate = Me.sActivityDate

                                Me.GenerateShippersData()
                            ElseIf "NUTJS".Contains(Me.ActionCode) = False Then
                                Me.UpdateShippersData()
                            End If

                            ' For N, no receiver rows are written. Only the shipper side is
                            ' generated, and only when no W header exists.
                            If "NUTJS".Contains(Me.ActionCode) = False Then
                                ReceiversData()
                            End If
                        End If

                    Case "C"
                        ShipperCorrection()

                    Case "D"
                        If ReceiverRIS = Me.IAEARIS Then
                            ReceiverLineNumber = 0
                            lNumberOfWLinesNotCreatedForV = 0
                            lNumberOfNewLines = 0

                            ' Fetched once, before the loop, so every corrected line of this
                            ' transaction shares the same IAEA correction number.
                            Dim CurIAEACorrectionNumber As String = GetCurrentIAEACorrectionNumber()

                            For Each MatlRow In Me.trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & Me.VersionID.ToString, "LineNumber")

                                ' Incremented before use, so the first material line is passed as
                                ' 1.
                                ReceiverLineNumber += 1

                                SetMatlValues()
                                ' Recomputed per line because it depends on the material values
                                ' SetMatlValues has just loaded.
                                Me.lShouldBeLineNumber = GetShouldNumberOfLines()
                                lFirstShouldBeLineNumber = lShouldBeLineNumber
                                lLastIAEALineNumberAssigned = IAEALineNumber
                                ReceiversCorrection(ReceiverLineNumber, CurIAEACorrectionNumber)

                            Next

                            ' A header is written only if some detail row was added, a line number
                            ' was reached and no header has been written yet. Detail rows
                            ' therefore go in first and an empty correction writes no header.
                            If Me.AddedDetailRecord = True And Me.lCurrentLineNumber <> 0 And HeaderNotInserted = True Then
                                InsertHeaderRow()
                                HeaderNotInserted = False
                            End If

                            ' Reset to True so the next transaction can insert its own header.
                            HeaderNotInserted = True
                        End If

                    Case "M"
                        ' An M with a correction number goes through ShipperCorrection, where code
                        ' M sorts by change digit and skips both receiver blocks. An M without one
                        ' is an on-site adjustment.
                        If Me.CorrectionNumber.Trim <> "" Then
                            ShipperCorrection()
                        Else
                            For Each HeaderRow In Me.trData.Tables("TransactionHeader").Select("VersionID = " & Me.VersionID.ToString)
                            Next

                            OnSiteAdjustment()
                        End If
                End Select
            Next
            ' Runs once after all headers, because it looks at every correction line in the
            ' material table, not just the last transaction's.
            SetStatusCodesForNewLinesonCorrections(IAEAMaterial)
        Catch ly As CyviLio.Obj
            ' The method name is added to the exception's routing before it is thrown again.
            ' Any other exception is wrapped as an CyviLio.
            ly.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name)
            Throw ly
        Catch ex As Exception
            ' Err.Description holds the text of the caught exception, so the original message
            ' travels inside the new exception.
            Throw New CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, Reflection.MethodBase.GetCurrentMethod.Name, "An Error has occured in ProcessICR288Transactions", Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Two passes over the given table, in LineNumber order. A W line with no cross-reference, no X
    ''' change digit and no new report line number becomes D. A W or N line with a new report line
    ''' number and an X digit becomes A. The first pass needs an empty NewReportLineNumber and the
    ''' second a non-empty one, so no row matches both and the order of the passes does not matter.
    ''' </summary>
    Private Sub SetStatusCodesForNewLinesonCorrections(ByRef TableName As String)

        For Each MatlRow In trData.Tables(TableName).Select("cb_ref_rpt = '' and BackReferenceChangeDigit <> 'X' and EntryStatus = 'W' and NewReportLineNumber = '' ", "LineNumber")
            MatlRow.Item("EntryStatus") = "D"
        Next
        For Each MatlRow In trData.Tables(TableName).Select("NewReportLineNumber <> '' and BackReferenceChangeDigit = 'X' and (EntryStatus = 'W' or EntryStatus = 'N') ", "LineNumber")
            MatlRow.Item("EntryStatus") = "A"
        Next
    End Sub

    ''' <summary>
    ''' Copies the shipper's own transaction into IAEA rows, using entry status N and keeping the
    ''' transaction's action code as the IAEA action code. The header row is inserted after all of
    ''' its detail rows.
    ''' </summary>
    Private Sub ShippersData()

        Me.lCurrentLineNumber = 0
        Me.lShouldBeLineNumber = NumberofLines
        lFirstShouldBeLineNumber = 0
        lNumberOfNewLines = 0
        lNumberOfWLinesNotCreatedForV = 0
        lLastIAEALineNumberAssigned = IAEALineNumber

        '*** Store the Shippers Header and record 
        '*ICR Generator should only be entering the Shippers header if it did not send one for the same SeriesID, correction # and action of 'W'. 

        For Each HeaderRow In Me.trData.Tables("TransactionHeader").Select("VersionID = " & Me.VersionID.ToString)
            ' Every detail row and the header of this transaction take MaxID as their IAEA version
            ' id.
            Me.lIAEAVersionID = MaxID
            Me.StoreHeaderValues(HeaderRow)
            Me.lShouldBeLineNumber = Me.NumberofLines

            For Each DetailRow As DataRow In Me.trData.Tables("TransactionMaterial").Select("VersionID = " & HeaderRow("VersionID").ToString)
                Me.StoreDetailValues(DetailRow)
                sco_cor_ln = Me.sCorrectionNumber & Me.sLineNumber.ToString.PadLeft(2, CChar(" "))
                Me.sEntryStatus = "N"
                Me.sIAEAActionCode = sActionCode
                Me.sIAEACorrectionNumber = Me.CorrectionNumber
                Me.sCorrectionNumber = ""
                Me.InsertDetailRow(-1)
            Next
            ' The action code is blanked only after every detail row has copied it into
            ' sIAEAActionCode, so the header is inserted without it.
            Me.sActionCode = ""
            Me.InsertHeaderRow()
        Next
    End Sub

    ''' <summary>
    ''' Works like GenerateShippersData, but starts from the current VersionID's header instead of
    ''' searching the series for the shipper's header.
    ''' </summary>
    Private Sub OtherSideOfReceiversData()

        '*** Store the Shippers Header and record 
        '*ICR Generator should only be entering the Shippers header if it did not send one for the same SeriesID, correction # and action of 'W'. 

        For Each HeaderRow In Me.trData.Tables("TransactionHeader").Select("VersionID = " & Me.VersionID.ToString)
            Me.lIAEAVersionID = MaxID
            Me.StoreHeaderValues(HeaderRow)

            For Each DetailRow As DataRow In Me.trData.Tables("TransactionMaterial").Select("VersionID = " & HeaderRow("VersionID").ToString)
                Me.StoreDetailValues(DetailRow)
                sco_cor_ln = Me.sCorrectionNumber & Me.sLineNumber.ToString.PadLeft(2, CChar(" "))
                Me.sEntryStatus = "N"
                Me.sIAEAActionCode = "W"
                Me.sIAEACorrectionNumber = Me.CorrectionNumber
                Me.sCorrectionNumber = ""

                '*Going to generate the writing side in this data
                Me.sGeneratedData = "G"

                'Get the Shippers data for this line from the other table
                Dim OtherSideData As DataRow = Nothing
                ' The referenced row supplies the location and measurement fields. When it is
                ' missing they are blanked, so values from the previous line, held in the same
                ' shared fields, never leak into this one.
                OtherSideData = GetIAEAReferencedRow(sActionCode, sLineNumber)

                If Not OtherSideData Is Nothing Then
                    Me.sBatchNumber = OtherSideData.Item("BatchNumber").ToString
                    Me.sCompCode = OtherSideData.Item("CompCode").ToString
                    Me.sOwnerCode = OtherSideData.Item("OwnerCode").ToString
                    Me.sKeyMeasurementPoint = OtherSideData.Item("KeyMeasurementPoint").ToString
                    Me.sMeasurementBasis = OtherSideData.Item("MeasurementBasis").ToString
                    Me.sOtherKeyMeasurementPoint = OtherSideData.Item("OtherKeyMeasurementPoint").ToString
                    Me.sMeasurementMethod = OtherSideData.Item("MeasurementMethod").ToString
                    Me.sIAEACompCode = OtherSideData.Item("IAEACompCode").ToString
                    Me.sFacilityCompCode = OtherSideData.Item("FacilityCompCode").ToString
                Else
                    Me.sBatchNumber = ""
                    Me.sCompCode = ""
                    Me.sOwnerCode = ""
                    Me.sKeyMeasurementPoint = ""
                    Me.sMeasurementBasis = ""
                    Me.sOtherKeyMeasurementPoint = ""
                    Me.sMeasurementMethod = ""
                    Me.sIAEACompCode = ""
                    Me.sFacilityCompCode = ""
                End If

                Me.InsertDetailRow(-1)
            Next
            'Get Header data
            Me.GetOtherSideHeaderData()
            Me.sActionCode = ""

            Me.sActivityDate = Me.OtherSideActivityDate

            Me.InsertHeaderRow()
        Next

    End Sub

    Private Sub GenerateShippersData()
        Dim HeaderActionCode As String = ""

        ' Maps the receiver's action to the shipper's original header action: B, E, N or S look up
        ' an A header and D looks up a C header. Any other code leaves the empty string, so the
        ' query looks for headers with a blank action code.
        Select Case Me.ActionCode
            Case "B", "E", "N", "S"
                HeaderActionCode = "A"
            Case "D"
                HeaderActionCode = "C"
        End Select

        '*** Store the Shippers Header and record 
        '*ICR Generator should only be entering the Shippers header if it did not send one for the same SeriesID, correction # and action of 'W'. 
        For Each HeaderRow In Me.trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And CorrectionNumber = '" & CorrectionNumber & "' And ActionCode = '" & HeaderActionCode & "'")

            Me.lIAEAVersionID = MaxID
            Me.StoreHeaderValues(HeaderRow)

            For Each DetailRow As DataRow In Me.trData.Tables("TransactionMaterial").Select("VersionID = " & HeaderRow("VersionID").ToString)
                Me.StoreDetailValues(DetailRow)
                sco_cor_ln = Me.sCorrectionNumber & Me.sLineNumber.ToString.PadLeft(2, CChar(" "))
                Me.sEntryStatus = "N"
                ' W marks a generated writing-side line. It is the same code that
                ' ProcessICR288Transactions and UpdateShippersData check to see whether the
                ' shipper side already exists.
                Me.sIAEAActionCode = "W"
                Me.sIAEACorrectionNumber = Me.CorrectionNumber
                Me.sCorrectionNumber = ""

                '*Going to generate the writing side in this data
                Me.sGeneratedData = "G"

                'Get the Shippers data for this line from the other table
                Dim OtherSideData As DataRow = Nothing
                OtherSideData = GetIAEAReferencedRow(sActionCode, sLineNumber)

                If Not OtherSideData Is Nothing Then
                    Me.sBatchNumber = OtherSideData.Item("BatchNumber").ToString
                    Me.sCompCode = OtherSideData.Item("CompCode").ToString
                    Me.sOwnerCode = OtherSideData.Item("OwnerCode").ToString
                    Me.sKeyMeasurementPoint = OtherSideData.Item("KeyMeasurementPoint").ToString
                    Me.sMeasurementBasis = OtherSideData.Item("MeasurementBasis").ToString
                    Me.sOtherKeyMeasurementPoint = OtherSideData.Item("OtherKeyMeasurementPoint").ToString
                    Me.sMeasurementMethod = OtherSideData.Item("MeasurementMethod").ToString
                    Me.sIAEACompCode = OtherSideData.Item("IAEACompCode").ToString
                    Me.sFacilityCompCode = OtherSideData.Item("FacilityCompCode").ToString
                Else
                    Me.sBatchNumber = ""
                    Me.sCompCode = ""
                    Me.sOwnerCode = ""
                    Me.sKeyMeasurementPoint = ""
                    Me.sMeasurementBasis = ""
                    Me.sOtherKeyMeasurementPoint = ""
                    Me.sMeasurementMethod = ""
                    Me.sIAEACompCode = ""
                    Me.sFacilityCompCode = ""
                End If

                Me.InsertDetailRow(-1)
            Next


            Me.GetOtherSideHeaderData()
            Me.sActionCode = ""

            ' Uses the receiver's activity date saved before this method was called, so the
            ' generated shipper header is dated like the receipt.
            Me.sActivityDate = Me.OtherSideActivityDate

            Me.InsertHeaderRow()
        Next
    End Sub

    ''' <summary>
    ''' For every W header in the series, each of its material lines takes its item count and
    ''' weights from the B or E line of that series with the same LineNumber. If several B or E rows
    ''' share a line number, the last one selected wins. A DBNull in a source column makes CInt or
    ''' CDec throw, and the caller wraps that exception.
    ''' </summary>
    Private Sub UpdateShippersData()

        'get all corrections (rows) that need to be updated (based on the correction number)
        'find the matching shippers writing line in the staging table and update the correction value
        For Each tHeaderRow As DataRow In trData.Tables(IAEAHeader).Select("SeriesID = " & SeriesID.ToString & " And IAEAActionCode = 'W'")

            For Each IAEAMatlRow As DataRow In trData.Tables(IAEAMaterial).Select("IAEAVersionID = " & CStr(tHeaderRow("IAEAVersionID")), "LineNumber")
                For Each tMatlRow As DataRow In trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString & " And IAEAActionCode in ('B','E') And LineNumber = " & CStr(IAEAMatlRow("LineNumber")))

                    IAEAMatlRow("NumberofItems") = CInt(tMatlRow("NumberofItems"))
                    IAEAMatlRow("ElementWeight") = CDec(tMatlRow("ElementWeight"))
                    IAEAMatlRow("IsotopeWeight") = CDec(tMatlRow("IsotopeWeight"))
                    IAEAMatlRow("IsotopeWeightPercent") = CDec(tMatlRow("IsotopeWeightPercent"))
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Writes the receiver's side with IAEA action code Z, key measurement point "*" and weights
    ''' stored as a difference from the referenced row.
    ''' </summary>
    Private Sub ReceiversData()

        '*** Store the Receivers Header and record 
        '*ICR Generator should only be entering the Receivers header if it did not send one for the same SeriesID, correction # and action of 'W'. 
        For Each HeaderRow In Me.trData.Tables("TransactionHeader").Select("VersionID = " & Me.VersionID.ToString)
            Me.lIAEAVersionID = MaxID
            Me.StoreHeaderValues(HeaderRow)
            For Each DetailRow As DataRow In Me.trData.Tables("TransactionMaterial").Select("VersionID = " & HeaderRow("VersionID").ToString)
                Me.StoreDetailValues(DetailRow)
                sco_cor_ln = Me.sCorrectionNumber & Me.sLineNumber.ToString.PadLeft(2, CChar(" "))
                Me.sEntryStatus = "N"
                Me.sIAEAActionCode = "Z"
                Me.sIAEACorrectionNumber = Me.CorrectionNumber
                Me.sCorrectionNumber = ""

                '*Going to generate the other side of the data
                Me.sGeneratedData = "G"
                Me.sKeyMeasurementPoint = "*"

                'Get the Receivers data for this line from the other table
                Dim OtherSideData As DataRow = Nothing
                OtherSideData = GetIAEAReferencedRow(sActionCode, sLineNumber)

                If Not OtherSideData Is Nothing Then
                    ' Referenced weight minus this line's weight. For example, 10.5 referenced
                    ' against 10.2 here stores 0.3. With no referenced row the line's own weights
                    ' are kept.
                    Me.sElementWeight = CDec(OtherSideData.Item("ElementWeight")) - Me.sElementWeight
                    Me.sIsotopeWeight = CDec(OtherSideData.Item("IsotopeWeight")) - Me.sIsotopeWeight
                Else
                    Me.sElementWeight = Me.sElementWeight
                    Me.sIsotopeWeight = Me.sIsotopeWeight
                End If

                Me.InsertDetailRow(-1)
            Next
            Me.sActionCode = ""
            Me.InsertHeaderRow()
        Next
    End Sub

    ''' <summary>
    ''' Handles a correction in up to three independent blocks: a shipper adjustment, a receiver
    ''' adjustment, and a receiver correction. The second and third can both run for the same
    ''' transaction when the receiver is responsible and selected.
    ''' </summary>
    Private Sub ShipperCorrection()

        Dim ShipperLineNumber As Integer = 0

        If IAEASelectedShipper = True And ResponsibleRIS = ShipperRIS Then

            ' Replaced with an empty builder for each shipper correction. The number is only its
            ' starting capacity.
            IAEAMaterialIDs = New StringBuilder(1330)

            ShipperLineNumber = 0
            lNumberOfWLinesNotCreatedForV = 0
            lNumberOfNewLines = 0


            '*** Build and Store the Shippers Header and record 
            For Each MatlRow In Me.trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & Me.VersionID.ToString _
                                                                                , IIf(ActionCode = "M", "BackReferenceChangeDigit, LineNumber, BackReferenceLineNumber", "LineNumber").ToString)

                SetMatlValues()
                lShouldBeLineNumber = GetShouldNumberOfLines()
                lFirstShouldBeLineNumber = lShouldBeLineNumber
                lLastIAEALineNumberAssigned = IAEALineNumber
                ShipperLineNumber += 1
                IAEAShipperAdjustment(ShipperLineNumber)
            Next

            Dim curLineNumber As Integer = 0
            'renumber any inserted lines
            For Each vRow As DataRow In trData.Tables(IAEAMaterial).Select("VersionID = " & Me.VersionID.ToString & " And IAEACorrectionNumber = '" & CorrectionNumber & "'", "Linenumber")
                curLineNumber += 1
                If CInt(vRow("LineNumber")) = curLineNumber Then 'don't change
                Else
                    vRow("LineNumber") = curLineNumber
                End If
            Next

            'Insert the Header Row before any Detail Rows are inserted
            If Me.AddedDetailRecord = True AndAlso ShipperLineNumber <> 0 And HeaderNotInserted = True Then
                InsertHeaderRow()
                HeaderNotInserted = False
            End If
            HeaderNotInserted = True

        End If

        ' The receiver adjustment never runs for M, which is always handled from the shipper side.
        If IAEASelectedReceiver = True And ResponsibleRIS = ReceiverRIS And Me.ActionCode <> "M" Then

            lNumberOfWLinesNotCreatedForV = 0
            lNumberOfNewLines = 0
            ShipperLineNumber = 0

            For Each MatlRow In Me.trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & Me.VersionID.ToString, "LineNumber")

                SetMatlValues()
                lShouldBeLineNumber = GetShouldNumberOfLines()
                lFirstShouldBeLineNumber = lShouldBeLineNumber
                lLastIAEALineNumberAssigned = IAEALineNumber

                ShipperLineNumber += 1

                IAEAReceiverAdjustment(ShipperLineNumber)
            Next

            'Insert the Header Row before any Detail Rows are inserted
            If Me.AddedDetailRecord = True AndAlso ShipperLineNumber <> 0 And HeaderNotInserted = True Then
                InsertHeaderRow()
                HeaderNotInserted = False
            End If
            HeaderNotInserted = True
        End If

        ' Skipped when a D line for this series and correction is already in the IAEA material
        ' table, so the receiver correction is not written twice.
        If ResponsibleRIS = ReceiverRIS And Me.ActionCode <> "M" And Me.trData.Tables(IAEAMaterial).Select("SeriesID = " & Me.SeriesID.ToString & " And IAEACorrectionNumber = '" & Me.CorrectionNumber & "' And ActionCode = 'D'").Length = 0 Then

            ' Forces a fresh header for this block, since an earlier block may already have used
            ' and closed one.
            Me.NewHeaderRecord = True

            ShipperLineNumber = 0

            lNumberOfWLinesNotCreatedForV = 0
            lNumberOfNewLines = 0

            Dim CurIAEACorrectionNumber As String = GetCurrentIAEACorrectionNumber()
            For Each MatlRow In Me.trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & Me.VersionID.ToString, "LineNumber")
                SetMatlValues()
                Me.lShouldBeLineNumber = GetShouldNumberOfLines()
                lFirstShouldBeLineNumber = lShouldBeLineNumber
                lLastIAEALineNumberAssigned = IAEALineNumber
                ShipperLineNumber += 1
                ReceiversCorrection(ShipperLineNumber, CurIAEACorrectionNumber)
            Next

            'Insert the Header Row before any Detail Rows are inserted
            If Me.AddedDetailRecord = True AndAlso ShipperLineNumber <> 0 And HeaderNotInserted = True Then
                InsertHeaderRow()
                HeaderNotInserted = False
            End If
            HeaderNotInserted = True
        End If

    End Sub
#End Region


End Class
