' Checks a transaction's detail and obligation data and records each failed rule as a numbered
' error instead of stopping. The rules cover comp codes and authorization documents,
' correction-series headers, obligation line sequencing, the country of obligation, and obligation
' weights. Each routine reads state shared across the partial class, such as codes, RIS values,
' ProcessID and the trData tables. It logs failures through LogDetailError, LogHeaderError or
' LogObligationDetailError. ValObligationLineNumber keeps PreviousVersionID between calls, so each
' version's obligation lines are sequenced only once. Every routine wraps its exceptions in
' CyviLio.Obj with routing information.
Imports System.Reflection
Imports LSBase
Imports CyviLio.CyviLio
Imports RalraLor
Imports NS_Interface

Partial Public Class TransactionEditCheck
    Inherits TransactionRulesBase
    ''' <summary>
    ''' Runs the comp code checks for the current detail line. These are a material and
    ''' applicability rule for periods below 200701 (error 107), a letter-plus-"00" comp code rule
    ''' (108), and, unless NRCCode is "77", an authorization-document rule (111) for the
    ''' IAEA-selected shipper or receiver.
    ''' </summary>
    Private Sub ValIsotopeCompCode()
        Try
            Dim strTransactionRestrictCode As String = GetCompCodeValue("TransactionRestrictCode", CompCode).ToString
            ' The applicability code for this comp code and material type is only consulted by the
            ' error 107 rule.
            Dim strTransactionApplicabilityCode As String = GetCompCodeMaterialValue("TransactionApplicability", CompCode, MaterialType).ToString
            Dim USCompCodeCheck As Boolean = ValueDoesNotExistsInCompCode(CompCode, "")
            Dim USScrapCompCodeCheck As Boolean = ValueDoesNotExistsInScrapCode(CompCode, "")
            ' When the second character of MaterialType is a letter, the attachment lookups use
            ' GenericMaterialType instead. PadRight(1) keeps Substring(1) from throwing on an
            ' empty MaterialType. The lookups that follow vary this call by category ("Materials"
            ' or "MaterialsValid"), party RIS, ActivityDate and whether CompCode is passed.
            Dim U010ShipperAuthDocCheckUS As Boolean = ValueDoesNotExistsInIAEAFacilityAttachment("Materials", "RIS", ShipperRIS, IIf(Char.IsLetter(MaterialType.PadRight(1).Substring(1)), GenericMaterialType, MaterialType), "", Date.MinValue, "")
            Dim U010ReceiverAuthDocCheckUS As Boolean = ValueDoesNotExistsInIAEAFacilityAttachment("Materials", "RIS", ReceiverRIS, IIf(Char.IsLetter(MaterialType.PadRight(1).Substring(1)), GenericMaterialType, MaterialType), "", Date.MinValue, "")
            ' These two pass ActivityDate but an empty comp code argument. They are read only in
            ' the final fallback of the authorization check.
            Dim valShipLicenseCheckUS As Boolean = ValueDoesNotExistsInIAEAFacilityAttachment("MaterialsValid", "RIS", ShipperRIS, IIf(Char.IsLetter(MaterialType.PadRight(1).Substring(1)), GenericMaterialType, MaterialType), "", ActivityDate, "")
            Dim valRecLicenseCheckUS As Boolean = ValueDoesNotExistsInIAEAFacilityAttachment("MaterialsValid", "RIS", ReceiverRIS, IIf(Char.IsLetter(MaterialType.PadRight(1).Substring(1)), GenericMaterialType, MaterialType), "", ActivityDate, "")
            ' These two add CompCode. A False result is what the code below treats as the party
            ' being authorized for this RIS and comp code.
            Dim valShipLicenseCheck As Boolean = ValueDoesNotExistsInIAEAFacilityAttachment("MaterialsValid", "RIS", ShipperRIS, IIf(Char.IsLetter(MaterialType.PadRight(1).Substring(1)), GenericMaterialType, MaterialType), "", ActivityDate, CompCode)
            Dim valRecLicenseCheck As Boolean = ValueDoesNotExistsInIAEAFacilityAttachment("MaterialsValid", "RIS", ReceiverRIS, IIf(Char.IsLetter(MaterialType.PadRight(1).Substring(1)), GenericMaterialType, MaterialType), "", ActivityDate, CompCode)


            ' The block applies only to a non-blank CompCode, which also gives Substring(0, 1)
            ' below a character to read.
            If Not String.Equals(Trim(CompCode), "") Then
                'Ignore check according to LSCR 20-01 Confirmed
                'Ignore check according to LSCR 20-21 Confirmed
                If (IAEASelectedShipper AndAlso (String.Equals(ActionCode, "A") OrElse String.Equals(ActionCode, "C"))) OrElse (IAEASelectedReceiver AndAlso (String.Equals(ActionCode, "B") OrElse String.Equals(ActionCode, "D") OrElse String.Equals(ActionCode, "E") OrElse String.Equals(ActionCode, "J") OrElse String.Equals(ActionCode, "M") OrElse String.Equals(ActionCode, "P"))) Then
                    If IAEASelectedShipper AndAlso (String.Equals(ActionCode, "A") OrElse String.Equals(ActionCode, "C")) Then
                        'ignore error
                    ElseIf IAEASelectedReceiver AndAlso (String.Equals(ActionCode, "B") OrElse String.Equals(ActionCode, "D") OrElse String.Equals(ActionCode, "E") OrElse String.Equals(ActionCode, "J") OrElse String.Equals(ActionCode, "M") OrElse String.Equals(ActionCode, "P")) Then
                        'ignore error
                    End If

                    If CompCodeType = "I" OrElse (String.Equals(ShipperRIS.TrimEnd(), "YUD") AndAlso String.Equals(ActionCode, "P")) Then
                        'ignore error
                    ElseIf String.Equals(CompCodeType, "F") Then
                        'Ignore check according to LSCR 20-01 Confirmed
                    End If
                End If

                'Material and Compcode check
                If Not String.IsNullOrEmpty(strTransactionApplicabilityCode) Then
                    'Check if material type has been set with value "A" and compcode does not start with a letter OR compcode has 00 as second two digits.
                    If "10,20,40,50,81,83,89".IndexOf(MaterialType) <> -1 AndAlso String.Equals(strTransactionApplicabilityCode, "A") AndAlso (Not Char.IsLetter(Char.Parse(CompCode.Substring(0, 1))) OrElse (CompCode.Length > 2 AndAlso String.Equals(CompCode.Substring(1, 2), "00"))) AndAlso ProcessPeriod < 200701 Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 107, LineNumber, MaterialID)
                    End If
                End If
            End If

            'Check compcode starts with a letter, then second two digits cannot be 00
            If Not String.Equals(CompCode, "") Then
                ' Error 108 rejects a code such as "B00" (a letter, then "00"). It is skipped if
                ' either party is NRC, if both categories are "W", or if the material matches
                ' "40,50,83". The final Select stops a second 108 from being logged for the same
                ' ProcessID and LineNumber.
                If Char.IsLetter(Char.Parse(CompCode.Substring(0, 1))) AndAlso (CompCode.Length > 2) AndAlso String.Equals(CompCode.Substring(1, 2), "00") AndAlso Not NRCReceiver AndAlso Not NRCShipper AndAlso Not (String.Equals(ReceiverCategory, "W") AndAlso String.Equals(ShipperCategory, "W")) AndAlso "40,50,83".IndexOf(MaterialType) = -1 AndAlso Not trData.Tables("TransactionProcessDetail").Select("ProcessID = " & ProcessID.ToString & " And LineNumber = " & LineNumber.ToString & " And ErrorID = 108").Length > 0 Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 108, LineNumber, MaterialID)
                End If

                'LSAR 2300-175
                If Not NRCCode = "77" Then
                    ' The check is entered only when the IAEA-selected party has a Materials
                    ' attachment (the negated lookup) and the action fits that side. That means A
                    ' or C for the shipper; B, D, E or J for the receiver; or M for the receiver
                    ' when EEBlendCheck is False.
                    If (IAEASelectedShipper AndAlso Not U010ShipperAuthDocCheckUS AndAlso (String.Equals(ActionCode, "A") OrElse String.Equals(ActionCode, "C"))) OrElse (IAEASelectedReceiver AndAlso Not U010ReceiverAuthDocCheckUS AndAlso (String.Equals(ActionCode, "B") OrElse String.Equals(ActionCode, "E") OrElse String.Equals(ActionCode, "D") OrElse String.Equals(ActionCode, "J"))) OrElse (IAEASelectedReceiver AndAlso Not U010ReceiverAuthDocCheckUS AndAlso ActionCode = "M" AndAlso Not EEBlendCheck) Then
                        Dim activateCheck As Boolean = False
                        ' activateCheck becomes True only when the selected party also has a
                        ' MaterialsValid attachment for CompCode at ActivityDate. A receiver
                        ' entering through the M case matches neither test here unless
                        ' IAEASelectedShipper is also set, so it ends with activateCheck False and
                        ' error 111.
                        If IAEASelectedReceiver AndAlso (String.Equals(ActionCode, "B") OrElse String.Equals(ActionCode, "E") OrElse String.Equals(ActionCode, "D") OrElse String.Equals(ActionCode, "J")) Then
                            If Not valRecLicenseCheck Then
                                'Receiver is authorized to receive this RIS and compcode
                                activateCheck = True
                            End If
                        ElseIf IAEASelectedShipper AndAlso (String.Equals(ActionCode, "A") OrElse String.Equals(ActionCode, "C") OrElse String.Equals(ActionCode, "M") OrElse String.Equals(ActionCode, "P")) Then
                            If Not valShipLicenseCheck Then
                                'Shipper is authorized to ship this RIS and compcode
                                activateCheck = True
                            End If
                        Else
                            activateCheck = False
                        End If

                        ' With no comp-code-specific valid attachment, error 111 is logged. When
                        ' one exists, 111 is still logged if both the receiver and shipper lookups
                        ' without a comp code return True.
                        If activateCheck = False Then
                            LogDetailError(trData, ProcessDetailTable, ProcessID, 111, LineNumber, MaterialID)
                        Else
                            If valRecLicenseCheckUS Then
                                If valShipLicenseCheckUS Then
                                    'Added exception 2/14/2013 due to conversion
                                    LogDetailError(trData, ProcessDetailTable, ProcessID, 111, LineNumber, MaterialID)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As CyviLio.CyviLio.Obj
            ' A CyviLio.Obj gets this assembly, class and method name appended as routing and is
            ' rethrown. Every routine below ends with the same pattern.
            ex.AddRouting(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            ' Any other exception becomes a CyviLio.Obj carrying the routing, a method-specific
            ' prefix and the original message.
            Throw New CyviLio.CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name, "Transaction ValIsotopeCompCode Error: ", ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Applies header rules for correction processing. ProcessCode D needs a correction-'B' header
    ''' in the series. ProcessCode C needs a non-future ActivityDate and a prior header in the
    ''' correction chain that has a process A. For historical originals from an earlier period, C
    ''' also needs no lines and header values that match the original.
    ''' </summary>
    Private Sub ValDetailEdits()
        Try
            'These checks should only happen if the value is true and it is contained in the README for V2R11M10 changes
            'If the action code that originally corrected the series does not exist for a process "D" correction

            Dim HistoricalOrNewData As Boolean = False
            Dim HDRCorrectsProcessA As Boolean = False
            Dim HDRRows() As DataRow
            ' For a D process, error 255 is logged when the series has no header with
            ' CorrectionNumber 'B' and the current ActionCode.
            If String.Equals(ProcessCode, "D") Then
                ' Migrated data
                If trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " AND CorrectionNumber = 'B' And ActionCode = '" & ActionCode & "'").Length = 0 AndAlso _
                     trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " AND CorrectionNumber = 'B' And ActionCode = '" & ActionCode & "'").Length = 0 Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 255)
                End If
            End If
            ' The comparison is against the current local date and time, not just today's date.
            If String.Equals(ProcessCode, "C") AndAlso ActivityDate > Date.Now Then LogHeaderError(trData, ProcessDetailTable, ProcessID, 256)
            If String.Equals(ProcessCode, "C") Then
                ' Finds the header this correction directly follows. A blank, "A" or "1" maps to
                ' the original (empty CorrectionNumber); any other value steps back one character,
                ' so "C" looks for "B" and "3" for "2". IIf evaluates both arms, so PadRight(1) is
                ' what keeps Asc from failing on an empty value.
                If trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And CorrectionNumber = '" & CStr(IIf(String.IsNullOrEmpty(CorrectionNumber.Trim()) OrElse CorrectionNumber = "A" OrElse CorrectionNumber = "1", "", CStr(Chr(Asc(CorrectionNumber.PadRight(1)) - 1)))) & "'").Length > 0 Then
                    ' Char.IsDigit and Char.IsLetter receive the string converted to a Char, which
                    ' is its first character.
                    If Char.IsDigit(CorrectionNumber) Then
                        ' Only digits other than "1" are searched here. For "1" the block is
                        ' skipped, so HDRCorrectsProcessA stays False and error 254 is logged
                        ' below.
                        If (CInt(CorrectionNumber) - 1) <> 0 Then
                            'For numbers 1 to 9, find and validate
                            'LSCR corrections to prior series require the prior series be set with a transaction process code 'A'.
                            Dim correctedHDRs() As DataRow = trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " and ActionCode = '" & ActionCode & "' And CorrectionNumber = '" & CStr(IIf(CorrectionNumber = "1", "", CStr(CInt(CorrectionNumber) - 1))) & "'")
                            ' The loop stops at the first prior header whose VersionID has a
                            ' TransactionProcess row with ProcessCode 'A'. One such hit satisfies
                            ' rule 254.
                            For Each HDR As DataRow In correctedHDRs
                                If trData.Tables("TransactionProcess").Select("VersionID = " & HDR("VersionID").ToString & " And ProcessCode = 'A'").Length > 0 Then
                                    HDRCorrectsProcessA = True
                                    Exit For
                                End If
                            Next
                        End If
                    ElseIf Char.IsLetter(CorrectionNumber) Then
                        If Not (Asc(CorrectionNumber) - 1) = 40 Then
                            'For letters A to Y
                            Dim correctedHDRs() As DataRow = trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " and ActionCode = '" & ActionCode & "' And CorrectionNumber = '" & CStr(IIf(CorrectionNumber = "A", "", CStr(Chr(Asc(CorrectionNumber) - 1)))) & "'")
                            For Each HDR As DataRow In correctedHDRs
                                If trData.Tables("TransactionProcess").Select("VersionID = " & HDR("VersionID").ToString & " And ProcessCode = 'A'").Length > 0 Then
                                    HDRCorrectsProcessA = True
                                    Exit For
                                End If
                            Next
                        End If
                    ElseIf String.IsNullOrEmpty(CorrectionNumber.Trim) Then
                        ' A blank CorrectionNumber searches the series' originals (empty
                        ' CorrectionNumber) with the same ActionCode.
                        Dim correctedHDRs() As DataRow = trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And CorrectionNumber = '' and ActionCode = '" & ActionCode & "'")
                        For Each HDR As DataRow In correctedHDRs
                            If trData.Tables("TransactionProcess").Select("VersionID = " & HDR("VersionID").ToString & " And ProcessCode = 'A'").Length > 0 Then
                                HDRCorrectsProcessA = True
                                Exit For
                            End If
                        Next
                    End If
                Else
                    ' This branch runs when no header with the preceding CorrectionNumber exists.
                    ' Each search here adds an ActionCode filter to that same criterion, so it
                    ' finds nothing and error 254 follows.
                    If Char.IsDigit(CorrectionNumber) Then 'Numbers 1 to 9
                        If (CInt(CorrectionNumber) - 1) <> 0 Then
                            'LSCR corrections to prior series require the prior series be set with a transaction process code 'A'.
                            Dim correctedHDRs() As DataRow = trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " and ActionCode = '" & ActionCode & "' And CorrectionNumber = '" & CStr(IIf(CorrectionNumber = "1", "", CStr(CInt(CorrectionNumber) - 1))) & "'")
                            For Each HDR As DataRow In correctedHDRs
                                If trData.Tables("TransactionProcess").Select("VersionID = " & HDR("VersionID").ToString & " And ProcessCode = 'A'").Length > 0 Then
                                    HDRCorrectsProcessA = True
                                    Exit For
                                End If
                            Next
                        End If
                    ElseIf Char.IsLetter(CorrectionNumber) Then 'Letters A to Y
                        If Not (Asc(CorrectionNumber) - 1) = 40 Then
                            'LSCR corrections to prior series require the prior series be set with a transaction process code 'A'.
                            Dim correctedHDRs() As DataRow = trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " and ActionCode = '" & ActionCode & "' And CorrectionNumber = '" & CStr(IIf(CorrectionNumber = "A", "", CStr(Chr(Asc(CorrectionNumber) - 1)))) & "'")
                            For Each HDR As DataRow In correctedHDRs
                                If trData.Tables("TransactionProcess").Select("VersionID = " & HDR("VersionID").ToString & " And ProcessCode = 'A'").Length > 0 Then
                                    HDRCorrectsProcessA = True
                                    Exit For
                                End If
                            Next
                        End If
                    ElseIf String.IsNullOrEmpty(CorrectionNumber.Trim) Then
                        'LSCR corrections to prior series require the prior series be set with a transaction process code 'A'.
                        Dim correctedHDRs() As DataRow = trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " and ActionCode = '" & ActionCode & "' And CorrectionNumber = ''")
                        For Each HDR As DataRow In correctedHDRs
                            If trData.Tables("TransactionProcess").Select("VersionID = " & HDR("VersionID").ToString & " And ProcessCode = 'A'").Length > 0 Then
                                HDRCorrectsProcessA = True
                                Exit For
                            End If
                        Next
                    End If
                End If

                ' Error 254 is logged whenever no prior header in the chain was found with a
                ' process A.
                If Not HDRCorrectsProcessA Then
                    'There is no Process A for the Header
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 254)
                End If

                ' HDRRows ends up holding the series' original headers whose ActionCode is 'A' or
                ' the current one. Both branches run the same query.
                If trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And CorrectionNumber = '' And ActionCode in ('A', '" & ActionCode & "')").Length > 0 Then
                    HDRRows = trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And CorrectionNumber = '' And ActionCode in ('A', '" & ActionCode & "')")
                Else
                    HDRRows = trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And CorrectionNumber = '' And ActionCode in ('A', '" & ActionCode & "')")
                End If

                If HDRRows.Length > 0 Then
                    For Each row As DataRow In HDRRows
                        ' Any such original with a smaller ProcessPeriod and Historical "T" marks
                        ' the correction as one against historical data. CInt fails on a null
                        ' period, which surfaces as the wrapped exception.
                        If CInt(row("ProcessPeriod")) < ProcessPeriod AndAlso row("Historical").ToString = "T" Then
                            HistoricalOrNewData = True
                        End If
                    Next
                End If

                'When process code is C (record corrections) and historical (latest correction) and process period is prior period
                If HistoricalOrNewData Then
                    ' Errors 258 to 260 apply only to historical corrections; any lines at all log
                    ' 258.
                    If NumberofLines <> 0 Then
                        'If header isn't original no lines are allowed.
                        LogHeaderError(trData, ProcessDetailTable, ProcessID, 258)
                    End If
                    ' Each original row is compared separately, so two mismatching originals log
                    ' 259 twice. The same holds for 260 below.
                    For Each row As DataRow In HDRRows
                        If LicenseNumber <> row("LicenseNumber").ToString Then
                            'Ensure license numbers match
                            LogHeaderError(trData, ProcessDetailTable, ProcessID, 259)
                        End If
                    Next
                    For Each row As DataRow In HDRRows
                        ' Error 260 fires when TiCode, ForAccount, ToAccount or TransferAuthority
                        ' differs from the row's value.
                        If Not (TiCode = row("TICode").ToString AndAlso ForAccount = row("ForAccount").ToString AndAlso ToAccount = row("ToAccount").ToString) OrElse TransferAuthority <> row("TransferAuthority").ToString Then
                            'Ensure that the TI Code, Accounts and Transfer Authority are the same as the original
                            LogHeaderError(trData, ProcessDetailTable, ProcessID, 260)
                        End If
                    Next
                End If
            End If
        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Throw New CyviLio.CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name, "Transaction ValDetailEdits Error: ", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checks that the current version's obligation lines start at a nonzero number and run
    ''' consecutively.
    ''' </summary>
    Private Sub ValObligationLineNumber()
        ' Saves the caller's OblLineNumber, because the loop overwrites that shared field so that
        ' logged errors carry each row's number. It is restored after the loop.
        Dim LineNumber As Integer = OblLineNumber
        Dim minLineNumber As Integer = 0
        Dim checkCount As Integer = 0

        Try
            'obligation line number equal to 0

            If PreviousVersionID <> VersionID Then
                ' The scan runs only when VersionID differs from the one stored by the previous
                ' call, so repeated calls for the same version check its lines once. Rows come
                ' sorted ascending by LineNumber.
                For Each oblRow As DataRow In trData.Tables("TransactionObligationMaterial").Select("VersionID = " & VersionID.ToString, "LineNumber")
                    OblLineNumber = oblRow("LineNumber")

                    If OblLineNumber = 0 Then LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 602, OblLineNumber, ObligationID)
                    If checkCount = 0 Then
                        minLineNumber = OblLineNumber
                        checkCount = OblLineNumber
                    Else
                        If minLineNumber > OblLineNumber Then
                            'lowest line number All lines beyond the initial line must begin 
                            'with the next sequential number. 

                            LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 659, OblLineNumber, ObligationID)
                        Else
                            checkCount += 1
                        End If
                    End If
                    If checkCount <> OblLineNumber Then
                        'Subsequent lines must be in sequential order.

                        LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 658, OblLineNumber, ObligationID)
                    End If
                Next
            End If
            ' Marks this version as checked and restores OblLineNumber. An exception inside the
            ' loop skips both, leaving OblLineNumber at the last row read.
            PreviousVersionID = VersionID
            OblLineNumber = LineNumber
        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Throw New CyviLio.CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name, "Transaction ValObligationLineNumber Error: ", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Validates CountryOfObligation for the current obligation line against several sources: the
    ''' static obligation codes, the license's tracking authorities, the receiver's bilateral
    ''' agreements, party categories, action codes and RIS prefixes. Each failed rule logs its own
    ''' error against OblLineNumber and ObligationID.
    ''' </summary>
    Private Sub ValCountryOfObligation()
        Try
            ' The receiver's ShortName is the key passed to FoundBilateralAgreement in the checks
            ' below.
            Dim RecShortName As String = GetRISValue(ReceiverRIS, "ShortName")

            'check search result in static data table by country obligation code. C 11-00 if validation failed
            Dim srchCountryOfObl() As DataRow = StaticDataTable.Select("FIELDNAME ='OBLIGATION CODES' and IDCODE ='" & CountryOfObligation & "'")

            ' An obligation code with no row under FIELDNAME 'OBLIGATION CODES' in StaticDataTable
            ' logs 621, whether Select yields Nothing or an empty array.
            If srchCountryOfObl Is Nothing OrElse srchCountryOfObl.Length = 0 Then
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 621, OblLineNumber, ObligationID)
            End If

            If Not (StrIndexOf(CountryOfObligation, "31,32,33,91,92,81,82,83,84,85") = -1) Then
                If Not String.Equals(LicenseNumber, String.Empty) Then
                    ' For the listed codes with a non-empty license, some tracking row for that
                    ' license must carry the authority that matches the code: RCA for 32 or 82,
                    ' RCA plus REU for 92 or 85, RAU for 31 or 81, RAU plus REU for 91 or 84, and
                    ' REU for 33 or 83. Otherwise 616 is logged.
                    If InternationalNuclearMaterialTrackingTable.Select("AuthorityIdentity = '" & LicenseNumber & "' And ((PreviousAuthorityIdentity like '%RCA%' and " & CountryOfObligation & " in ('32', '82')) OR (PreviousAuthorityIdentity like '%RCA%' and PreviousAuthorityIdentity like '%REU%' and " & CountryOfObligation & " in ('92', '85')) OR (PreviousAuthorityIdentity like '%RAU%' and " & CountryOfObligation & " in ('31', '81')) OR (PreviousAuthorityIdentity like '%RAU%' and PreviousAuthorityIdentity like '%REU%' and " & CountryOfObligation & " in ('91', '84')) OR (PreviousAuthorityIdentity like '%REU%' and " & CountryOfObligation & " in ('33', '83')))").Length = 0 Then
                        LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 616, OblLineNumber, ObligationID)
                    End If
                End If
            End If

            ' When ForReceiver is set, codes 31/81 and 91/84 need an "AU" agreement for the
            ' receiver's short name, and 32/82 and 92/85 need a "CA" one. Otherwise 617 is logged.
            ' VB's And does not short-circuit, so FoundBilateralAgreement runs even when the code
            ' does not match.
            If Not (StrIndexOf(CountryOfObligation, "31,81") = -1) And ForReceiver And Not FoundBilateralAgreement(RecShortName, "AU") Then
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 617, OblLineNumber, ObligationID)
            End If

            If Not (StrIndexOf(CountryOfObligation, "91,84") = -1) And ForReceiver And Not FoundBilateralAgreement(RecShortName, "AU") Then
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 617, OblLineNumber, ObligationID)
            End If

            If Not (StrIndexOf(CountryOfObligation, "32,82") = -1) And ForReceiver And Not FoundBilateralAgreement(RecShortName, "CA") Then
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 617, OblLineNumber, ObligationID)
            End If

            If Not (StrIndexOf(CountryOfObligation, "92,85") = -1) And ForReceiver And Not FoundBilateralAgreement(RecShortName, "CA") Then
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 617, OblLineNumber, ObligationID)
            End If

            ' A 9D category on either side forbids any country of obligation (618).
            If (Not StrIndexOf(ReceiverCategory, "9D") = -1 Or Not StrIndexOf(ShipperCategory, "9D") = -1) And Not CountryOfObligation = "" Then
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 618, OblLineNumber, ObligationID)
            End If

            ' Action codes found in "PI" must leave CountryOfObligation empty (620).
            If Not (StrIndexOf(ActionCode, "PI") = -1) And Not (CountryOfObligation = "") Then
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 620, OblLineNumber, ObligationID)
            End If

            ' Action R requires "WR" (636), while actions found in "XY" may not use "WR" (637).
            If String.Equals(ActionCode, "R") And Not (CountryOfObligation = "WR") Then
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 636, OblLineNumber, ObligationID)
            End If

            If (Not (StrIndexOf(ActionCode, "XY") = -1)) And (CountryOfObligation = "WR") Then
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 637, OblLineNumber, ObligationID)
            End If

            ' Actions found in "XY" also may not involve a shipper or receiver RIS starting with
            ' "R" (1848).
            If Not (StrIndexOf(ActionCode, "XY") = -1) And ((String.Equals(Left(ReceiverRIS, 1), "R")) Or (String.Equals(Left(ShipperRIS, 1), "R"))) Then
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 1848, OblLineNumber, ObligationID)
            End If

        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Throw New CyviLio.CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name, "Transaction ValCountryOfObligation Error: ", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the obligation line's weights. Both weights may not be zero, the element weight must
    ''' stay within the material type's decimal places, actions in "ABEJRXY" have sign rules, and
    ''' material types 47 and 48 may carry no element weight.
    ''' </summary>
    Private Sub ValObligationElementWeight()
        Dim ElementDecimalPlaces As Integer

        Try
            ' The allowed decimal places come from the material type's XNTR_EL_DP value.
            ElementDecimalPlaces = GetMaterialTypeIntValue(OblMaterialType, "XNTR_EL_DP")
            ' 607 fires only when both weights are zero. For actions in "ABEJRXY", a zero element
            ' weight also logs 614.
            If OblElementWeight = 0 And OblIsotopeWeight = 0 Then
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 607, OblLineNumber, ObligationID)
            End If
            'Check Decimal Place
            Dim tempWeight As String = OblElementWeight.ToString.TrimEnd("0")
            ' Trailing zeros are trimmed before counting decimals. "12.3400" trims to "12.34",
            ' giving dpIndex 2 and two decimals. "120" trims to "12"; with no separator dpIndex is
            ' the last index, so the count is 0. Zero trims to an empty string, giving dpIndex -1
            ' and a count of 0. The count depends on ToString writing "." as the separator.
            Dim dpIndex As Integer = If(tempWeight.IndexOf(".") = -1, tempWeight.Length - 1, tempWeight.IndexOf("."))
            Dim tempDPLen As Integer = tempWeight.Substring(dpIndex + 1).Length
            If tempDPLen > ElementDecimalPlaces Then
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 609, OblLineNumber, ObligationID)
            End If

            ' These rules use substring search in "ABEJRXY", so each listed action letter matches.
            ' A negative element weight logs 610.
            If Not ("ABEJRXY".IndexOf(ActionCode) = -1) And OblElementWeight < 0 Then
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 610, OblLineNumber, ObligationID)
            End If

            ' 611 flags element and isotope weights of opposite signs; a zero on either side never
            ' triggers it.
            If Not ("ABEJRXY".IndexOf(ActionCode) = -1) And ((OblElementWeight < 0 And OblIsotopeWeight > 0) Or (OblElementWeight > 0 And OblIsotopeWeight < 0)) Then
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 611, OblLineNumber, ObligationID)
            End If
            ' Material types matched in "47,48" must carry no element weight (612).
            If OblElementWeight <> 0 And Not ("47,48".IndexOf(OblMaterialType) = -1) Then
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 612, OblLineNumber, ObligationID)
            End If
            If Not ("ABEJRXY".IndexOf(ActionCode) = -1) And (OblElementWeight = 0) Then
                'Missing Element Weight on Shipper Obligation
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 614, OblLineNumber, ObligationID)
            End If
        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            Throw New CyviLio.CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, MethodBase.GetCurrentMethod.DeclaringType.Name, MethodBase.GetCurrentMethod.Name, "Transaction ValObligationElementWeight Error: ", ex.Message)
        End Try
    End Sub
End Class
