Partial Public Class ICRDataGeneration
    Inherits TransactionSetupParameters.Obj

    'Values set to what should go into IAEA Material Table.

    ''' <summary>
    ''' Builds the shipper-side report line for one transaction material line. The caller's line
    ''' counter is passed ByRef, so any increment or decrement here carries back to the caller.
    ''' </summary>
    Private Sub IAEAShipperAdjustment(ByRef CurrentLineNumber As Integer)
        Dim ThisRow As DataRow = Nothing
        ' When several header rows match, StoreHeaderValues keeps the values of the last one.
        For Each ThisRow In trData.Tables("TransactionHeader").Select("VersionID = " & VersionID.ToString)
            StoreHeaderValues(ThisRow)
        Next
        Dim trRow As DataRow = Nothing
        ' trRow still holds the last matching row after this loop. It is passed to
        ' StoreDetailValues again after Was_Create0 below, so it must not be reassigned between here and there. If
        ' nothing matches, it is Nothing.
        For Each trRow In trData.Tables("TransactionMaterial").Select("VersionID = " & VersionID.ToString & " And LineNumber = " & LineNumber.ToString)
            StoreDetailValues(trRow)
        Next

        lCurrentLineNumber = 0
        lNumberOfNewLines = 0
        ' These counters are reset on every call, so they only count lines for the current
        ' transaction line.
        lShouldBeLineNumber = GetShouldNumberOfLines()
        lFirstShouldBeLineNumber = lShouldBeLineNumber
        lLastIAEALineNumberAssigned = IAEALineNumber
        lNumberOfWLinesNotCreatedForV = 0
        Dim tmpEntryStatus As String = ""
        Dim WasCreated0 As Boolean = False
        Dim tmpActionCode As String = ""
        tmpActionCode = sActionCode
        ' Keeps the incoming action code when no new line is made, so the Else branch at the end still
        ' sees a value.
        sIAEAActionCode = sActionCode 'Default the Action code in case a new line is not created.

        'If sActionCode is eq to M then modified else Added 
        If Not "MF,77".Contains(sUseCode.PadRight(1)) And CheckMaterialType(sGenericMaterialType) Then
            'if this is a new header record then assign a new Version ID 
            'figure out how many lines for this return.
            If NewHeaderRecord Then
                ' The version ID is taken once per new header and then reused for every later line
                ' of that header.
                lIAEAVersionID = MaxID
                NewHeaderRecord = False
            End If

            tmpEntryStatus = DetermineEntryStatusofLine()
            'Both This and the referenced records do not have existing 
            'reference 
            If sBackReferenceChangeDigit & sBackReferenceLineNumber = "000" AndAlso (CheckBlend() Or SkipBlendCheck) Then
                'This is a 0 to 0. No reference coming in from program
                'that is model so assume model
                If sActionCode = "M" Then
                    tmpActionCode = "M"
                Else
                    tmpActionCode = "A"
                End If
                'check to see if there is already at least one word
                'with the same action code and a co_cor_ln of null. 
                If trData.Tables(IAEAMaterial).Select("SeriesID = " + SeriesID.ToString + " And IAEACorrectionNumber = '' And ActionCode = '" + tmpActionCode + "' And IAEAReportNumber <> " + IAEAReportNumber.ToString).Length > 0 Then
                    WasCreated0 = True
                End If
                sco_cor_ln = CorrectionNumber + LineNumber.ToString.PadLeft(2)
                sLineNumber = CurrentLineNumber 'the new line number
                If WasCreated0 Then
                    Was_Create0(sIAEAActionCode, sActionCode)
                Else
                    scb_was_ln = "X"
                End If
                If WasCreated0 Then
                    'now store everything in the words again
                    'since everything was changed for the Was Z_0
                    GetLineNumber()
                    StoreDetailValues(trRow)
                    sIAEAActionCode = sActionCode
                    sIAEACorrectionNumber = CorrectionNumber
                    sco_cor_ln = CorrectionNumber + LineNumber.ToString.PadLeft(2)
                    scB_Ref_Rpt = ""
                    sBackReferenceChangeDigit = sCorrectionNumber
                    sBackReferenceLineNumber = sLineNumber.ToString.PadLeft(3, "0")
                    sEntryStatus = "V"
                    Dim trIAEA As DataRow = Nothing
                    'see if there are any to update
                    trIAEA = GetIAEAReferencedRow(sActionCode, sGeneratedData, sEntryStatus, sBackReferenceChangeDigit, CInt(sBackReferenceLineNumber), sco_cor_ln, scb_was_ln)
                    If Not trIAEA Is Nothing Then
                        If CheckMaterialType(GenericMaterialType) And (CheckBlend() Or SkipBlendCheck) Then
                            UpdatedReferencedRow(trIAEA)
                            ' A blank correction number on the referenced row is sent as "0".
                            sBackReferenceChangeDigit = IIf(CStr(trIAEA("IAEACorrectionNumber")) = "", "0", CStr(trIAEA("IAEACorrectionNumber"))).ToString
                            sBackReferenceLineNumber = CStr(trIAEA("LineNumber")).PadLeft(3, "0")
                        End If
                    End If
                End If

            Else
                Dim trIAEA As DataRow = Nothing
                'find the IAEA record that needs to be updated.
                trIAEA = GetIAEAReferencedRow(sActionCode, sGeneratedData, tmpEntryStatus, sBackReferenceChangeDigit, CInt(IIf(sBackReferenceLineNumber.Trim = "", 0, sBackReferenceLineNumber)), sco_cor_ln, scb_was_ln)
                If Not trIAEA Is Nothing Then 'if we find one to update
                    If CheckMaterialType(GenericMaterialType) And (CheckBlend() Or SkipBlendCheck) Then
                        GetLineNumber()
                        UpdatedReferencedRow(trIAEA)
                        ' co_cor_ln is split as one change-digit character plus a two-character
                        ' line. For example, " 5" pads to "  5", giving digit "0" and line "005".
                        sBackReferenceChangeDigit = CStr(trIAEA("co_cor_ln")).PadLeft(3).Substring(0, 1).Trim.PadLeft(1, "0")
                        sBackReferenceLineNumber = CStr(trIAEA("co_cor_ln")).PadLeft(3).Substring(1, 2).Trim.PadLeft(3, "0")
                    End If
                End If
                ' Overrides any status set while handling the referenced row with the status
                ' DetermineEntryStatusofLine worked out above.
                sEntryStatus = tmpEntryStatus


                'if a modification on an original, then we need to check in previous words if this 
                'modification is referencing:
                ' 1. A word previously sent in for which the answer may have already be sent in.  If so,
                '     then we need to send the offset record so the data is 0
                ' 2. Another modification that was sent for which we need to modify this one so it
                '     references the previous modification.
                If tmpEntryStatus = "V" And (CheckBlend() Or SkipBlendCheck) Then
                    'Check to see if there is one this word needs to reference
                    If trData.Tables(IAEAMaterial).Select("SeriesID = " + SeriesID.ToString + " And co_cor_ln = '" + IIf("0".Contains(BackReferenceChangeDigit.Trim), " ", BackReferenceChangeDigit).ToString.PadLeft(1) + CInt(IIf(BackReferenceLineNumber.Trim = "", "0", BackReferenceLineNumber)).ToString.PadLeft(2) + "' And IAEAActionCode = '" + ActionCode + "' And GeneratedData='' And IAEAReportNumber <> " + IAEAReportNumber.ToString).Length <> 0 Then
                        If Not GetIAEAReferencedRow(ActionCode, GeneratedData, tmpEntryStatus, BackReferenceChangeDigit, CInt(IIf(BackReferenceLineNumber = "", "0", BackReferenceLineNumber)), sco_cor_ln, scb_was_ln) Is Nothing Then
                            Dim trIAEAW As DataRow = GetIAEAReferencedRow(ActionCode, GeneratedData, "W", BackReferenceChangeDigit, CInt(IIf(BackReferenceLineNumber = "", "0", BackReferenceLineNumber)), sco_cor_ln, scb_was_ln)
                            ' An offset is only written when the referenced W line went out on an
                            ' earlier report.
                            If CInt(trIAEAW("IAEAReportNumber")) <> IAEAReportNumber Then
                                'since this might not be the corection we are referencing to another Z 0 record
                                sEntryStatus = "W"
                                ' The offset line carries negated quantities, so 12.5 becomes
                                ' -12.5 and the referenced entry nets to zero.
                                sElementWeight = (sElementWeight * -1)
                                sIsotopeWeight = (sIsotopeWeight * -1)
                                sNumberofItems = (sNumberofItems * -1)
                                sActionCode = CStr(trIAEAW("IAEAActionCode"))
                                sco_cor_ln = CorrectionNumber.PadLeft(1) + LineNumber.ToString.PadLeft(2)
                                sBackReferenceChangeDigit = CStr(trIAEAW("IAEACorrectionNumber"))
                                sBackReferenceLineNumber = CStr(trIAEAW("LineNumber")).PadLeft(3, "0")
                                sCorrectionNumber = CorrectionNumber
                                lNumberOfWLinesNotCreatedForV = lNumberOfWLinesNotCreatedForV + 1
                                GetLineNumber()
                                ' This tests the header UseCode, not sUseCode.
                                If CheckMaterialType(GenericMaterialType) And (CheckBlend() Or SkipBlendCheck) And Not "MF,77".Contains(UseCode.PadLeft(1)) Then
                                    InsertDetailRow(-1)
                                End If
                                ' The offset takes the current number, so the V line written at
                                ' 218 gets the next one.
                                CurrentLineNumber = CurrentLineNumber + 1
                                sBackReferenceChangeDigit = IIf(CStr(trIAEA("IAEACorrectionNumber")) = "", "0", CStr(trIAEA("IAEACorrectionNumber"))).ToString
                                sBackReferenceLineNumber = CStr((trIAEA("LineNumber"))).PadLeft(3, "0")

                                ' Switches back to V so the replacement line that follows
                                ' references this transaction's own correction and line.
                                sEntryStatus = "V"
                                sBackReferenceChangeDigit = CorrectionNumber
                                sBackReferenceLineNumber = LineNumber.ToString.PadLeft(3, "0")
                                sActionCode = ActionCode
                            End If
                        End If
                    End If
                End If
                ' Restores the action code that the W offset above may have replaced with the referenced row's
                ' code.
                sActionCode = ActionCode
            End If
        End If
        If sEntryStatus = "" Then
            sEntryStatus = tmpEntryStatus
        End If
        'this logic is used if the shipper is not registered for this material register, but the transaction is a to or from the receiver for this material register.
        If CheckMaterialType(GenericMaterialType) And (CheckBlend() Or SkipBlendCheck) Then 'Does Material Type need to covered
            sco_cor_ln = CorrectionNumber.PadLeft(1) + LineNumber.ToString.PadLeft(2)
            ' After Was_Create0 the line number comes from GetLineNumber, not from the caller's
            ' counter.
            If WasCreated0 Then
                sUseCode = ""
            Else
                sLineNumber = CurrentLineNumber
            End If
            InsertDetailRow(-1)
        Else
            If sIAEAActionCode <> "M" Then
                sIAEAActionCode = "C"
                sGeneratedData = "G"
            End If
            ' No row is inserted on this path, so the caller's counter is lowered by one.
            CurrentLineNumber = CurrentLineNumber - 1
        End If
    End Sub

    ''' <summary>
    ''' Builds the receiver-side line. Rows written here always carry action code W and generated
    ''' flag G.
    ''' </summary>
    Private Sub IAEAReceiverAdjustment(ByRef CurrentLineNumber As Integer)
        'this if first loop 
        Dim ThisRow As DataRow = Nothing
        For Each ThisRow In trData.Tables("TransactionHeader").Select("VersionID = " & VersionID.ToString)
            StoreHeaderValues(ThisRow)
        Next
        Dim trRow As DataRow = Nothing
        For Each trRow In trData.Tables("TransactionMaterial").Select("VersionID = " & VersionID.ToString & " And LineNumber = " & LineNumber.ToString)
            StoreDetailValues(trRow)
        Next

        Dim NewDetailID As Integer = 0
        Dim trIAEAReference As DataRow = Nothing
        Dim WasCreated0 As Boolean = False 'Was z_0 created?

        If CheckMaterialType(GenericMaterialType) Then
            If NewHeaderRecord Then
                lIAEAVersionID = MaxID
                NewHeaderRecord = False
            End If
            Dim tmpEntryStatus As String = DetermineEntryStatusofLine()
            If BackReferenceChangeDigit + BackReferenceLineNumber = "000" Then 'there is no reference coming into the Program

                ' Reloads from the last rows found by the loops above. ThisRow or trRow is Nothing
                ' when no row matched.
                StoreHeaderValues(ThisRow)

                StoreDetailValues(trRow)

                'the original is a 0 to 0 so another 0 to 0
                sco_cor_ln = CorrectionNumber.PadLeft(1) + LineNumber.ToString.PadLeft(2) 'this is the z3 if running an adjustment due to a change digit

                sIAEAActionCode = "W"
                sGeneratedData = "G"

                If OriginalRecordNotOnSameReport() Then  'if nothing is returned then then original orecord was on the same report.  else a was Z created and on a  different report
                    WasZ_Create0(WasCreated0)
                    StoreDetailValues(trRow)
                    sIAEAActionCode = "W"
                    sGeneratedData = "G"
                    sco_cor_ln = CorrectionNumber.PadLeft(1) + LineNumber.ToString.PadLeft(2)
                    sBackReferenceChangeDigit = sCorrectionNumber
                    ' Uses the counter before it is incremented. At 4, the reference is "004" and
                    ' the new line is 5.
                    sBackReferenceLineNumber = CurrentLineNumber.ToString.PadLeft(3, "0")
                    CurrentLineNumber = CurrentLineNumber + 1
                    sLineNumber = CurrentLineNumber
                    sEntryStatus = "V"

                    'now see if there is a line to change to a V
                    trIAEAReference = GetIAEAReferencedRow(sActionCode, sGeneratedData, tmpEntryStatus, sBackReferenceChangeDigit, CInt(sBackReferenceLineNumber), sco_cor_ln, scb_was_ln)
                    If Not trIAEAReference Is Nothing Then
                        If CheckMaterialType(GenericMaterialType) And (CheckBlend() Or SkipBlendCheck) Then 'Does Material Type need to covered
                            GetLineNumber()
                            UpdatedReferencedRow(trIAEAReference)
                            sBackReferenceChangeDigit = IIf(CStr(trIAEAReference("IAEACorrectionNumber")) = "", "0", CStr(trIAEAReference("IAEACorrectionNumber"))).ToString
                            sBackReferenceLineNumber = CStr(trIAEAReference("LineNumber")).PadLeft(3, "0")
                        End If
                    End If
                Else
                    'this is the case that there was an adjustment and the record was still a z_0 so just create a new w and don't do anything else
                    scb_was_ln = "X"
                    ' N marks a correction whose original is on this same report, so no offset is
                    ' written.
                    sEntryStatus = "N"
                End If

                InsertDetailRow(-1)
                NewDetailID = trData.Tables(IAEAMaterial).Rows.Count - 1
                Exit Sub
            Else
                StoreHeaderValues(ThisRow)
                StoreDetailValues(trRow)
                sIAEAActionCode = "W"
                sGeneratedData = "G"
                sEntryStatus = tmpEntryStatus
                sco_cor_ln = sCorrectionNumber.PadLeft(1) + LineNumber.ToString.PadLeft(2)

                ' This tests the EntryStatus field, not tmpEntryStatus from 248.
                If EntryStatus = "V" Then
                    sIAEAActionCode = "W"
                    sIAEACorrectionNumber = sCorrectionNumber
                    sBackReferenceLineNumber = sBackReferenceLineNumber.PadLeft(3, "0")
                    sGeneratedData = "G"
                    sLineNumber = CurrentLineNumber

                    trIAEAReference = GetIAEAReferencedRow(sActionCode, sGeneratedData, tmpEntryStatus, sBackReferenceChangeDigit, CInt(sBackReferenceLineNumber), sco_cor_ln, scb_was_ln)
                    'here go get the original record and pull all the values
                    If Not trIAEAReference Is Nothing Then
                        If CheckMaterialType(GenericMaterialType) And (CheckBlend() Or SkipBlendCheck) Then
                            GetLineNumber()
                            UpdatedReferencedRow(trIAEAReference)
                            sBackReferenceChangeDigit = IIf(CStr(trIAEAReference("IAEACorrectionNumber")) = "", "0", CStr(trIAEAReference("IAEACorrectionNumber"))).ToString
                            sBackReferenceLineNumber = CStr(trIAEAReference("LineNumber")).PadLeft(3, "0")
                        End If
                        ' Copies the reference fields from the original row so the new line
                        ' describes the same material. When no original is found, they are blanked
                        ' instead.
                        sBatchNumber = trIAEAReference("BatchNumber").ToString
                        sCompCode = trIAEAReference("CompCode").ToString
                        sOwnerCode = trIAEAReference("OwnerCode").ToString
                        sKeyMeasurementPoint = trIAEAReference("KeyMeasurementPoint").ToString
                        sMeasurementBasis = trIAEAReference("MeasurementBasis").ToString
                        sOtherKeyMeasurementPoint = trIAEAReference("OtherKeyMeasurementPoint").ToString
                        sMeasurementMethod = trIAEAReference("MeasurementMethod").ToString
                        sIAEACompCode = trIAEAReference("IAEACompCode").ToString
                        sFacilityCompCode = trIAEAReference("FacilityCompCode").ToString
                    Else
                        sBatchNumber = ""
                        sCompCode = ""
                        sOwnerCode = ""
                        sKeyMeasurementPoint = ""
                        sMeasurementBasis = ""
                        sOtherKeyMeasurementPoint = ""
                        sMeasurementMethod = ""
                        sIAEACompCode = ""
                        sFacilityCompCode = ""
                    End If
                    InsertDetailRow(-1)
                    NewDetailID = trData.Tables(IAEAMaterial).Rows.Count - 1
                    Exit Sub
                End If
            End If
        End If
        'if 1 then this is a W
        trIAEAReference = GetIAEAReferencedRow(sActionCode, sGeneratedData, sEntryStatus, sBackReferenceChangeDigit, CInt(IIf(sBackReferenceLineNumber.Trim = "", 0, sBackReferenceLineNumber)), sco_cor_ln, scb_was_ln)
        If Not trIAEAReference Is Nothing Then
            If CheckMaterialType(GenericMaterialType) And (CheckBlend() Or SkipBlendCheck) Then 'Does Material Type need to covered
                GetLineNumber()
                UpdatedReferencedRow(trIAEAReference)
                sBackReferenceChangeDigit = IIf(CStr(trIAEAReference("IAEACorrectionNumber")) = "", "0", CStr(trIAEAReference("IAEACorrectionNumber"))).ToString
                sBackReferenceLineNumber = CStr(trIAEAReference("LineNumber")).PadLeft(3, "0")
            End If
            sBatchNumber = trIAEAReference("BatchNumber").ToString
            sCompCode = trIAEAReference("CompCode").ToString
            sOwnerCode = trIAEAReference("OwnerCode").ToString
            sKeyMeasurementPoint = trIAEAReference("KeyMeasurementPoint").ToString
            sMeasurementBasis = trIAEAReference("MeasurementBasis").ToString
            sOtherKeyMeasurementPoint = trIAEAReference("OtherKeyMeasurementPoint").ToString
            sMeasurementMethod = trIAEAReference("MeasurementMethod").ToString
            sIAEACompCode = trIAEAReference("IAEACompCode").ToString
            sFacilityCompCode = trIAEAReference("FacilityCompCode").ToString
        Else
            sBatchNumber = ""
            sCompCode = ""
            sOwnerCode = ""
            sKeyMeasurementPoint = ""
            sMeasurementBasis = ""
            sOtherKeyMeasurementPoint = ""
            sMeasurementMethod = ""
            sIAEACompCode = ""
            sFacilityCompCode = ""
        End If


        If sEntryStatus = "W" Then
            ' W lines are offsets, so their counts and weights are stored negated.
            sNumberofItems = sNumberofItems * (-1)
            sElementWeight = sElementWeight * (-1)
            sIsotopeWeight = sIsotopeWeight * (-1)
        End If
        InsertDetailRow(-1)
        ' Rows.Count - 1 is the index of the table's last row. It is handed to CreateZ_0ShouldBe
        ' below.
        NewDetailID = trData.Tables(IAEAMaterial).Rows.Count - 1

        ' Accepts the back-reference line either as stored or zero padded. For "1 7" the filter is
        ' digit "1" with line " 7" or "07". A should-be line is only created for a W line that no
        ' row references yet.
        If trData.Tables(IAEAMaterial).Select("SeriesID = " + SeriesID.ToString + " And BackReferenceChangeDigit = '" + sco_cor_ln.PadLeft(3).Substring(0, 1) + "' And (BackReferenceLineNumber = '" + sco_cor_ln.PadLeft(3).Substring(1, 2) + "' or BackReferenceLineNumber = '" + sco_cor_ln.Substring(1, 2).PadLeft(3).Trim.PadLeft(2, "0") + "')").Length = 0 AndAlso sEntryStatus = "W" Then
            CreateZ_0ShouldBe(NewDetailID)
        End If

    End Sub
End Class
