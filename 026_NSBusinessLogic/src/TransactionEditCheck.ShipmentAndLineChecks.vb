' Applies header and line edit checks to one transaction and records each failed rule as a
' numbered error in trData through LogHeaderError or LogDetailError. All input comes from state
' held in the base class: action code, shipper and receiver RIS and categories, the ForShipper and
' ForReceiver flags, dates, HeaderRow and the current line's fields. Header checks read HeaderRow,
' while line checks tag each error with the current LineNumber and MaterialID. A check keeps going
' after a failure, so one call can log several errors. Results come only from rows added to the
' process detail table, never from return values.
Partial Public Class TransactionEditCheck : Inherits TransactionRulesBase

    Private Sub ValPortOfEntry()
        Try
            Dim PortOfEntry As String = GetStringValue(HeaderRow, "PortOfEntry")

            ' The rules apply only to activity dated before October 2003. For example, 2003-09-15
            ' gives year 2003 and month 9, so it is checked, while 2003-10-01 skips the whole
            ' block.
            If Year(ActivityDate) < 2003 OrElse (Year(ActivityDate) = 2003 And Month(ActivityDate) < 10) Then
                ' Error 432 needs a blank port on an A action where exactly one of ForReceiver and
                ' ForShipper is set. DateTime.MinValue has year 1 and would pass the date test
                ' above, so the last term keeps an unset activity date from raising 432.
                If PortOfEntry.Length = 0 AndAlso ActionCode = "A" AndAlso (ForReceiver AndAlso Not (ForShipper) OrElse ForShipper AndAlso Not (ForReceiver)) AndAlso Not ActivityDate.Equals(DateTime.MinValue) Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 432)
                End If
                ' A port of entry may only accompany an A action; any other action with a port
                ' gives 433.
                If PortOfEntry.Length <> 0 AndAlso ActionCode <> "A" Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 433)
                End If
                ' 435 is independent of the action code and fires when a port is present and
                ' exactly one direction flag is set, so a non-A line of that kind logs both 433
                ' and 435.
                If PortOfEntry.Length <> 0 AndAlso (Not (ForReceiver) AndAlso ForShipper OrElse Not (ForShipper) AndAlso ForReceiver) Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 435)
                End If
            End If

        Catch ex As CyviLio.CyviLio.Obj
            ' An error that is already wrapped gets this method appended to its routing and is
            ' rethrown as is. Any other exception is wrapped once, so callers only ever see
            ' CyviLio.Obj.
            ex.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception
            Dim objError As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, "Transaction ValPortOfEntry Error: ", ex.Message)
            Throw objError
        End Try
    End Sub ' method ValPortOfEntry

    Private Sub ValGrossWeight()
        Try
            ' With an invalid RIS on either side, or a blank action code, no weight rule runs and
            ' nothing is logged.
            If NotValidShipperRIS Then Exit Sub
            If NotValidReceiverRIS Then Exit Sub
            If ActionCode.Length = 0 Then Exit Sub

            Dim GrossWeight As Decimal
            ' The value is read as a Decimal, so a fractional weight such as 0.5 counts as
            ' positive in the tests below.
            GrossWeight = GetNumericValue(HeaderRow, "GrossWeight")

            ' Transactions matching any of these pairings are excluded from the main weight rules:
            ' D9 shipper with ACRX, D9 receiver with BDEY, paired RISs, origin swap, V receiver
            ' with CT shipper, matching first three RIS characters, or NRC shipper on a non-A
            ' action. A RIS shorter than three characters is padded with spaces for the comparison.
            If ((StrIndexOf(ShipperCategory, "D9") = -1) OrElse (StrIndexOf(ActionCode, "ACRX") = -1)) AndAlso
                ((StrIndexOf(ReceiverCategory, "D9") = -1) OrElse (StrIndexOf(ActionCode, "BDEY") = -1)) AndAlso
                (Not PairedRISs AndAlso Not OriginSwap) AndAlso (ReceiverCategory <> "V" OrElse StrIndexOf(ShipperCategory, "CT") = -1) AndAlso
                (ShipperRIS.PadRight(3).Substring(0, 3) <> ReceiverRIS.PadRight(3).Substring(0, 3)) AndAlso Not (NRCShipper And ActionCode <> "A") Then
                ' Zero or negative weight is only an error on an A action, or on a B or E action
                ' from a D9 shipper, and P actions are never checked for it.
                If (GrossWeight <= 0) AndAlso (ActionCode <> "P") Then
                    If ((ActionCode = "A") OrElse ((StrIndexOf(ActionCode, "BE") <> -1) AndAlso (StrIndexOf(ShipperCategory, "D9") <> -1))) Then
                        If (ForReceiver AndAlso Not ForShipper) OrElse (ForShipper AndAlso Not ForReceiver) OrElse (Not ForReceiver OrElse ForShipper) Then
                            LogHeaderError(trData, ProcessDetailTable, ProcessID, 439)
                        End If
                    End If
                End If
                ' Inside the included branch, a positive weight on any non-A action gives 521
                ' unless one of the three category and action pairings below holds.
                If GrossWeight > 0 AndAlso ActionCode <> "A" Then
                    If ReceiverCategory <> "V" OrElse StrIndexOf(ShipperCategory, "CT") = -1 Then
                        If (StrIndexOf(ShipperCategory, "D9") = -1) OrElse (StrIndexOf(ActionCode, "BDEY") = -1) Then
                            If (StrIndexOf(ReceiverCategory, "D9") = -1) OrElse (StrIndexOf(ActionCode, "ACRX") = -1) Then
                                LogHeaderError(trData, ProcessDetailTable, ProcessID, 521)
                            End If
                        End If
                    End If
                End If
            Else
                ' Excluded transactions still get 521 for a positive weight on a non-A, non-P
                ' action. The only exception is a V receiver with a CT shipper, so a D9 or
                ' paired-RIS transaction is judged here by this narrower rule.
                If ActionCode <> "A" Then
                    If (GrossWeight > 0 AndAlso ActionCode <> "P") Then
                        If Not (ReceiverCategory = "V" And (StrIndexOf(ShipperCategory, "CT") <> -1)) Then
                            LogHeaderError(trData, ProcessDetailTable, ProcessID, 521)
                        End If
                    End If
                End If
            End If
        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception
            Dim objError As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, "Transaction ValGrossWeight Error: ", ex.Message)
            Throw objError
        End Try
    End Sub ' method ValGrossWeight

    Private Sub ValTotalVolume()
        Try
            ' With an invalid RIS on either side, no volume rule runs.
            If NotValidShipperRIS Then Exit Sub
            If NotValidReceiverRIS Then Exit Sub

            ' The volume is read as an Integer, and the rules below treat zero as absent.
            Dim TotalVolume As Integer = GetIntValue(HeaderRow, "TotalVolume")
            ' A missing or non-positive volume on an A action is only an error when the receiver
            ' category is W or V and the RISs are not paired.
            If (ActionCode = "A") AndAlso (TotalVolume <= 0) Then
                If PairedRISs = False Then
                    If (ReceiverCategory = "W") OrElse (ReceiverCategory = "V") Then
                        LogHeaderError(trData, ProcessDetailTable, ProcessID, 445)
                    End If
                End If
            End If
            If (TotalVolume <> 0) Then
                If ActionCode <> "A" Then
                    '  Header Total Volume shall not be present if the transaction type is other than A.
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 446)
                End If
            End If

            ' The checks after this point are independent, so a non-zero volume can log several
            ' errors at once. For example, volume 10 on a B action with paired RISs logs both 446
            ' and 449.
            If TotalVolume <> 0 Then
                If ForReceiver AndAlso ForShipper Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 448)
                End If
            End If
            '--- Total Volume - Paired RISs
            If TotalVolume <> 0 AndAlso PairedRISs Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 449)
            End If
            '--- Total Volume - Origin Swap
            If TotalVolume <> 0 AndAlso OriginSwap Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 450)
            End If
        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception
            Dim objError As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, "Transaction ValTotalValue Error: ", ex.Message)
            Throw objError
        End Try
    End Sub ' method ValTotalVolume

    ''' <summary>
    ''' There is no handler here, so exceptions leave this method unwrapped. PadRight(4) lets a
    ''' short RIS yield a space as its fourth character instead of throwing, and PadRight(3) does
    ''' the same for Substring(0, 3) below.
    ''' </summary>
    Private Sub ValShipperRIS_DetailEdits()
        ' The outer test skips the check only when the shipper RIS's fourth character is in HL and
        ' the receiver category is in EL.
        If StrIndexOf(ShipperRIS.PadRight(4).Substring(3, 1), "HL") = -1 OrElse (StrIndexOf(ReceiverCategory, "EL") = -1) Then
            ' The test fires when a side whose direction flag is off has a qualifying fourth RIS
            ' character: GHIL for the shipper, AGHILR for the receiver.
            If ((ForShipper = False) AndAlso (StrIndexOf(ShipperRIS.PadRight(4).Substring(3, 1), "GHIL") <> -1)) OrElse ((ForReceiver = False) AndAlso (StrIndexOf(ReceiverRIS.PadRight(4).Substring(3, 1), "AGHILR") <> -1)) Then
                ' Error 277 also needs unpaired RISs, NOLCase 0, neither category in VW, and first
                ' three RIS characters that differ. For example, "ABC1" and "ABC2" match on "ABC",
                ' so nothing is logged.
                If (PairedRISs = False) AndAlso (NOLCase = 0) AndAlso (StrIndexOf(ReceiverCategory, "VW") = -1) AndAlso (StrIndexOf(ShipperCategory, "VW") = -1) AndAlso ((ShipperRIS.PadRight(3).Substring(0, 3) <> ReceiverRIS.PadRight(3).Substring(0, 3))) Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 277)
                End If
            End If
        End If
    End Sub ' method ValShipperRIS_DetailEdits

    Private Sub ValidateLineNumber(ByRef SeqLineNumber As Integer)
        Try
            If LineNumber = 0 Then
                If (trData.Tables.Item("TransactionProcessDetail").Select("ProcessID = " + ProcessID.ToString() +
                    " And LineNumber = " + LineNumber.ToString() + " And ErrorID = 59").Length = 0) Then
                    '  Source Data Error: the required Inventory Flag on the cover record does not correspond to the presence of a Line 00 on the detail transaction
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 59, LineNumber, MaterialID)
                End If
            End If
            '  Line numbers must be presented in ascending order
            If StrIndexOf(ActionCode, "CDM") = -1 AndAlso String.IsNullOrEmpty(CorrectionNumber.Trim) Then
                ' The expected value comes from LineNumberSequence. As with 59, the lookup for an
                ' existing ErrorID 60 row stops the error from being logged twice for the same
                ' line.
                If LineNumberSequence <> LineNumber Then
                    If (trData.Tables.Item("TransactionProcessDetail").Select("ProcessID = " + ProcessID.ToString() +
                        " And LineNumber = " + LineNumber.ToString() + " And ErrorID = 60").Length = 0) Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 60, LineNumber, MaterialID)
                    End If
                End If
            End If

        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception
            Dim objError As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, "Transaction ValidateLineNumber Error: ", ex.Message)
            Throw objError
        End Try
    End Sub ' method ValidateLineNumber

    Private Sub ValidateUseCode()
        Try
            ' A non-blank NRC code is not allowed on a P action.
            If String.IsNullOrEmpty(NRCCode.Trim) = False Then
                If String.Equals(ActionCode, "P") = True Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 61, LineNumber, MaterialID)
                End If
            End If

            ' This block is an If/ElseIf chain, so at most one 62 comes from it even when several
            ' branches would match. This first branch covers a use code on NOLCase 0 with an
            ' action in ABCDEJS and no D category on either side.
            If String.IsNullOrEmpty(UseCode.Trim) = False AndAlso NOLCase = 0 AndAlso StrIndexOf(ActionCode, "ABCDEJS") <> -1 AndAlso Not (String.Equals(ShipperCategory, "D") _
                OrElse String.Equals(ReceiverCategory, "D")) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 62, LineNumber, MaterialID)
            ElseIf (String.IsNullOrEmpty(UseCode.Trim) = False AndAlso Not String.Equals(ShipperCategory, "D") AndAlso Not String.Equals(ReceiverCategory, "D")) AndAlso
                ((NOLCase = 0 AndAlso StrIndexOf(ActionCode, "ABCDEJ") <> -1) OrElse
                 ((StrIndexOf(ReceiverCategory, "VW") <> -1 OrElse (StrIndexOf(ReceiverRIS.PadRight(4).Substring(3, 1), "HILAGR") <> -1 AndAlso ForReceiver = False)) AndAlso (StrIndexOf(ActionCode, "BDE") <> -1)) OrElse
                 ((StrIndexOf(ShipperCategory, "VW") <> -1 OrElse (StrIndexOf(ShipperRIS.PadRight(4).Substring(3, 1), "HILAGR") <> -1 AndAlso ForShipper = False)) AndAlso (StrIndexOf(ActionCode, "AC") <> -1)) OrElse
                 (((StrIndexOf(ShipperRIS.PadRight(4).Substring(3, 1), "HIL") <> -1) AndAlso (ForShipper = False)) And (StrIndexOf(ActionCode, "ACBE") <> -1))) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 62, LineNumber, MaterialID)
            ElseIf NOLCase <> 0 Then
                ' The cases below can only set FURTHER_CHECK to True, never back to False. NOLCase
                ' values with no case here, such as 2 or 6, leave it False and log nothing.
                Dim FURTHER_CHECK As Boolean = False
                Select Case NOLCase
                    Case 1
                        If StrIndexOf(NRCCode, "65,72,76,77") = -1 Then
                            FURTHER_CHECK = True
                        End If

                    Case 3
                        If StrIndexOf(NRCCode, "74,75,48") = -1 Then FURTHER_CHECK = True
                    Case 4
                        If StrIndexOf(NRCCode, "74,75") = -1 Then
                            ' In case 4 an NRC code outside 74 and 75 counts only when the
                            ' receiver and shipper RIS are identical strings.
                            If String.Equals(ReceiverRIS, ShipperRIS) Then
                                FURTHER_CHECK = True
                            End If
                        End If
                    Case 5
                        If Not (StrIndexOf(NRCCode, "74,75,48") <> -1 OrElse StrIndexOf(ActionCode, "AC") = -1 OrElse
                            (StrIndexOf(ReceiverCategory, "EL") = -1 AndAlso StrIndexOf(ShipperCategory, "EL") = -1)) OrElse
                            (String.IsNullOrEmpty(NRCCode.Trim) = False AndAlso StrIndexOf(NRCCode, "74,75,48") = -1 AndAlso StrIndexOf(ActionCode, "AC") <> -1 AndAlso (StrIndexOf(ReceiverCategory, "EL") = -1 OrElse StrIndexOf(ShipperCategory, "EL") = -1)) Then
                            FURTHER_CHECK = True
                        End If
                        ' In case 5 a non-blank NRC code on a B, D or E action is enough by
                        ' itself, whatever the test above found.
                        If String.IsNullOrEmpty(NRCCode.Trim) = False And (Not (StrIndexOf(ActionCode, "BDE") = -1)) Then
                            FURTHER_CHECK = True
                        End If

                    Case 7, 8, 9, 10, 12
                        If String.IsNullOrEmpty(NRCCode.Trim) = False Then
                            FURTHER_CHECK = True
                        End If
                    Case 11
                        ' In case 11, either a non-blank NRC code on an A or C action or a code
                        ' outside 74, 75 and 48 on a B, D or E action sets the flag.
                        If (String.IsNullOrEmpty(NRCCode.Trim) = False) AndAlso ((StrIndexOf(ActionCode, "AC") <> -1)) Then
                            FURTHER_CHECK = True
                        End If

                        If StrIndexOf(NRCCode, "74,75,48") = -1 AndAlso Not (StrIndexOf(ActionCode, "BDE") = -1) Then
                            FURTHER_CHECK = True
                        End If
                End Select
                If FURTHER_CHECK Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 62, LineNumber, MaterialID)
                End If
            End If
            If String.Equals(ActionCode, "M") Then
                If NRCReceiver = True Then
                    ' NRCCode is left-padded with "#" to two characters, so a single character
                    ' such as "5" becomes "#5" before it is looked up in the list of allowed
                    ' codes.
                    If StrIndexOf(NRCCode.PadLeft(2, "#"c), "13,21,22,23,34,54,58,65,71,72,73,74,75,76,77,11,38,39,43,58,59") = -1 Then _
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 63, LineNumber, MaterialID)
                Else
                    ' For a non-NRC receiver on an M action, 63 is logged when the use code is
                    ' blank, is not in the "USE CODES" static data, is in the excluded list, or
                    ' falls in the string range "84" to "99". For example, "85" fails and "12"
                    ' passes.
                    If Not (Not ValueDoesNotExistsInStaticData("USE CODES", UseCode, "") AndAlso (StrIndexOf(UseCode, "14,15,16,35,44,45,46,55") = -1) AndAlso (UseCode < "84" OrElse UseCode > "99")) OrElse (String.IsNullOrEmpty(UseCode.Trim) = True) Then _
                           LogDetailError(trData, ProcessDetailTable, ProcessID, 63, LineNumber, MaterialID)
                End If
            End If
            If String.Equals(ActionCode, "I") AndAlso (UseCode < "84" OrElse UseCode > "99") Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 64, LineNumber, MaterialID)
            End If
            '
            If String.Equals(GenericMaterialType, "89") AndAlso (StrIndexOf(ActionCode, "IRXY") = -1) AndAlso (StrIndexOf(NRCCode, "22,65,71,74,75,76,77") = -1) AndAlso (StrIndexOf(ReceiverRIS.PadRight(4).Substring(3, 1), "AGRHIL") = -1 OrElse StrIndexOf(ActionCode, "BDE") = -1) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 65, LineNumber, MaterialID)
            End If
            '--
            If (StrIndexOf("22", NRCCodes.ToString) <> -1 OrElse StrIndexOf("71", NRCCodes.ToString) <> -1) _
            AndAlso String.IsNullOrEmpty(CorrectionNumber.Trim) = True AndAlso LineNumber <> 0 Then
                If lBlendError(MaterialIndex) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 67, LineNumber, MaterialID)
                End If
            End If
            ' AndAlso binds tighter than OrElse, so this reads as an NRC receiver on an action
            ' outside A and C, or an NRC shipper on an A or C action.
            If (NRCReceiver AndAlso StrIndexOf(ActionCode, "AC") = -1 OrElse NRCShipper AndAlso Not (StrIndexOf(ActionCode, "AC") = -1)) Then
                If (DODShipper = False AndAlso DODReceiver = False) Then
                    If StrIndexOf(UseCode, "LD,TW,SN,LA") <> -1 Then
                        If (String.Equals(ActionCode, "M") AndAlso String.IsNullOrEmpty(CorrectionNumber.Trim)) Then
                            LogDetailError(trData, ProcessDetailTable, ProcessID, 68, LineNumber, MaterialID)
                        End If
                    End If

                    If (IAEASelectedReceiver = False AndAlso IAEASelectedShipper = False) AndAlso String.Equals(UseCode, "GA") AndAlso String.Equals(ActionCode, "M") Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 71, LineNumber, MaterialID)
                    End If

                    ' PadRight(2) lets a batch number shorter than two characters be compared
                    ' against "EE" without Substring throwing.
                    If (EEBlendCheck OrElse String.Equals(BatchNumber.PadRight(2).Substring(0, 2), "EE")) AndAlso String.Equals(ActionCode, "M") Then
                        If (StrIndexOf(UseCode, "22,71") = -1) Then
                            LogDetailError(trData, ProcessDetailTable, ProcessID, 75, LineNumber, MaterialID)
                        End If
                    End If
                End If
            End If

            If EEBlendCheck Then
                If LineNumber <> 0 AndAlso lBlendMatched(LineNumber - 1) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 569, LineNumber, MaterialID)
                End If
                If lBlendEnrichError Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 570, LineNumber, MaterialID)
                End If
                If lBlendInvalid1 Then LogDetailError(trData, ProcessDetailTable, ProcessID, 573, LineNumber, MaterialID) 'EE Blend pairing
            End If

            ' NRCCode is compared as a string against "40": "35" fails on an A or C action, "41"
            ' fails on an action in BEDJNUS, and exactly "40" passes both tests.
            If (Not String.IsNullOrEmpty(NRCCode) AndAlso NRCCode < "40" AndAlso StrIndexOf(ActionCode, "AC") <> -1) OrElse (NRCCode > "40" AndAlso StrIndexOf(ActionCode, "BEDJNUS") <> -1) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 603, LineNumber, MaterialID)
            End If
        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception
            Dim objError As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, "Transaction ValidateUseCode Error: ", ex.Message)
            Throw objError
        End Try
    End Sub

    Private Sub ValNumberOfItems()
        Try
            ' Errors 79 and 80 cover where an item count must be absent, and 84 below covers where
            ' it is required. The conditions on 84 are the complement of the first two, so a line
            ' can never log 84 together with 79 or 80.
            If NumberofItems <> 0 AndAlso StrIndexOf(ActionCode, "IP") <> -1 Then
                '  Number of Items must be blank for action code <IP> transactions.
                LogDetailError(trData, ProcessDetailTable, ProcessID, 79, LineNumber, MaterialID)
            End If

            If String.Equals(ActionCode, "M") AndAlso StrIndexOf(NRCCode, "34,54") = -1 Then
                If (NumberofItems <> 0) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 80, LineNumber, MaterialID)
                End If
            End If

            If StrIndexOf(ActionCode, "IP") = -1 AndAlso (Not String.Equals(ActionCode, "M") OrElse (StrIndexOf(NRCCode, "34,54") <> -1)) Then
                ' A missing count is allowed for paired RISs, for lines flagged both ForReceiver
                ' and ForShipper, and where shipper and receiver RIS are identical.
                If ((NumberofItems = 0) AndAlso (PairedRISs = False)) AndAlso Not (ForReceiver AndAlso ForShipper) AndAlso Not String.Equals(ShipperRIS, ReceiverRIS) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 84, LineNumber, MaterialID)
                End If
            End If
            ' Outside C and D actions, a negative count is an error only when there is no
            ' correction number.
            If (StrIndexOf(ActionCode, "CD") = -1 AndAlso NumberofItems < 0) AndAlso String.IsNullOrEmpty(CorrectionNumber.Trim) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 86, LineNumber, MaterialID)
            End If
            '--- The Number of Items and Element Weight/Isotope Weights must be reported in negative/positive fashion on correction records
            If StrIndexOf(ActionCode, "CD") <> -1 AndAlso (Not (NumberofItems >= 0 OrElse (ElementWeight <= 0 AndAlso IsotopeWeight <= 0)) OrElse ((NumberofItems > 0) AndAlso (ElementWeight < 0 OrElse IsotopeWeight < 0))) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 86, LineNumber, MaterialID)
            End If

        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception
            Dim objError As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, "Transaction ValNumberOfItems Error: ", ex.Message)
            Throw objError
        End Try
    End Sub

    Private Sub ValProject()
        Try
            ' A P action that carries a transfer authority skips every project rule in this
            ' method.
            If (String.Equals(ActionCode, "P")) AndAlso Not (String.IsNullOrEmpty(TransferAuthorityTo.Trim)) Then Exit Sub
            '--- Project is required
            If (String.IsNullOrEmpty(Project.Trim) AndAlso String.Equals(OwnerCode, "G") AndAlso Not (String.Equals(ActionCode, "I"))) AndAlso
                ((StrIndexOf(ReceiverCategory, "VW") = -1 AndAlso Not ((StrIndexOf(ReceiverRIS.PadRight(4).Substring(3, 1), "HILAGR") <> -1) And (ForReceiver = False)) AndAlso (ForReceiver = False)) OrElse (StrIndexOf(ActionCode, "BDEM") = -1)) AndAlso
                ((StrIndexOf(ShipperCategory, "VW") = -1) AndAlso (((StrIndexOf(ShipperRIS.PadRight(4).Substring(3, 1), "HILAGR") = -1) OrElse (ForShipper = True)) AndAlso (ForShipper = False)) OrElse (StrIndexOf(ActionCode, "AC") = -1)) AndAlso
                ((Not ((StrIndexOf(ReceiverCategory, "VW") <> -1) AndAlso (StrIndexOf(ActionCode, "AC") <> -1))) OrElse (String.IsNullOrEmpty(UseCode.Trim) = False)) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 87, LineNumber, MaterialID)
            End If

            If String.IsNullOrEmpty(Project.Trim) = False Then
                ' The three branches are an ElseIf chain, so a present project logs 87 at most
                ' once here. The final branch catches any non-G owner that the first two let
                ' through.
                If Not (String.Equals(OwnerCode, "G")) AndAlso Not (String.Equals(ActionCode, "P")) AndAlso ((ForShipper = False OrElse StrIndexOf(ActionCode, "AC") = -1) AndAlso (ForReceiver = False OrElse StrIndexOf(ActionCode, "BDEJ") = -1)) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 87, LineNumber, MaterialID)
                ElseIf (Not ((StrIndexOf(ShipperCategory, "VW") = -1) AndAlso (StrIndexOf(ShipperRIS.PadRight(4).Substring(3, 1), "HILAGR") = -1 OrElse ForReceiver)) AndAlso (StrIndexOf(ActionCode, "AC") <> -1)) OrElse (((StrIndexOf(ReceiverCategory, "VW") <> -1) OrElse (StrIndexOf(ReceiverRIS.PadRight(4).Substring(3, 1), "HILAGR") <> -1 AndAlso (ForReceiver = False))) AndAlso StrIndexOf(ActionCode, "BDEJ") <> -1) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 87, LineNumber, MaterialID)
                ElseIf (Not (String.Equals(OwnerCode, "G"))) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 87, LineNumber, MaterialID)
                End If
            End If

            '--- The Project Number must contain only a single letter (R ,B ,A ,1 thru 7 or 9) 
            '    in the first position and the remainder of the data must be numeric. 
            If String.IsNullOrEmpty(Project.Trim) = False Then
                ' The second overload also validates against ActivityDate. The ElseIf logs 88 only
                ' once when both tests fail.
                If Not (IsProjectNumberValid(Project)) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 88, LineNumber, MaterialID)
                ElseIf Not (IsProjectNumberValid(Project, ActivityDate)) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 88, LineNumber, MaterialID)
                End If

                ' ProcessPeriod is read as yyyymm. For 200310, Mod 100 gives 10, which is above 9,
                ' so the result is DaysInMonth(2003 + 1, 10) = 31. For 200305 the result is
                ' DaysInMonth(2003, 5) = 31.
                Dim LastDayofReportingPeriod As Integer = IIf(ProcessPeriod Mod 100 > 9, DateTime.DaysInMonth(CInt(ProcessPeriod / 100) + 1, ProcessPeriod Mod 100), DateTime.DaysInMonth(CInt(ProcessPeriod / 100), ProcessPeriod Mod 100))
                ' Activity in October to December is moved forward one year before comparing with
                ' FiscalYear. For example, 2003-11-05 is compared as year 2004.
                Dim ActivityDt As DateTime = CDate(IIf(ActivityDate.Month > 9, ActivityDate.AddYears(1), ActivityDate))
                ' For 200310 the text becomes "10/31/2004". For 200305 it becomes "5/01/2003", the
                ' first day of the period month.
                Dim ActivityDt2 As DateTime = CDate(IIf(ProcessPeriod Mod 100 > 9, CStr(ProcessPeriod Mod 100) & "/" & LastDayofReportingPeriod.ToString & "/" & CStr(Math.Round(ProcessPeriod / 100 + 1)), CStr(ProcessPeriod Mod 100) & "/01/" & CStr(Math.Round(ProcessPeriod / 100))))
                ' Error 89 needs a project valid in general, at ActivityDate and at ActivityDt2,
                ' while the shifted activity year falls below the FiscalYear value in TsRow.
                If IsProjectNumberValid(Project) AndAlso ActivityDt.Year < CInt(TsRow.Item("FiscalYear")) AndAlso IsProjectNumberValid(Project, ActivityDate) AndAlso IsProjectNumberValid(Project, ActivityDt2) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 89, LineNumber, MaterialID)
                End If

                If Not String.IsNullOrEmpty(Project.Trim) AndAlso String.IsNullOrEmpty(UseCode.Trim) AndAlso Not (StrIndexOf(ReceiverCategory, "VW") = -1) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 90, LineNumber, MaterialID)
                End If
            End If

            '--- Project is only reported for inventory in a VWO
            If ((String.Equals(Project, "R50000000G") = False AndAlso ForReceiver AndAlso (StrIndexOf(ActionCode, "BDEJ") <> -1)) OrElse (String.Equals(Project, "R50000000G") = False AndAlso ForShipper AndAlso (StrIndexOf(ActionCode, "AC") <> -1)) OrElse (String.Equals(Project, "R50000000G") AndAlso ForReceiver = False AndAlso ForShipper = False)) AndAlso (String.Equals(OwnerCode, "G") AndAlso ProcessPeriod < 200310) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 91, LineNumber, MaterialID)
            End If
            '--- The Project Code must be reported for action code P
            If String.IsNullOrEmpty(Project.Trim) AndAlso String.Equals(ActionCode, "P") Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 92, LineNumber, MaterialID)
            ElseIf String.Equals(Project, "R50000000G") AndAlso String.Equals(ActionCode, "P") Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 93, LineNumber, MaterialID)
            End If
            ' Error 95 needs a project plus either an off-side shipper RIS with fourth character
            ' in AGHILR on an A or C action, or an off-side receiver RIS with the same test on an
            ' action in BDEJINTUMP.
            If (String.IsNullOrEmpty(Project.Trim) = False) AndAlso (Not (StrIndexOf(ShipperRIS.PadRight(4).Substring(3, 1), "AGHILR") = -1 OrElse ForShipper OrElse (StrIndexOf(ActionCode, "AC") = -1)) OrElse ((StrIndexOf(ReceiverRIS.PadRight(4).Substring(3, 1), "AGHILR") <> -1 And ForReceiver = False) AndAlso Not (StrIndexOf(ActionCode, "BDEJINTUMP") = -1))) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 95, LineNumber, MaterialID)
            End If
        Catch ex As CyviLio.CyviLio.Obj
            ex.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name)
            Throw ex
        Catch ex As Exception
            Dim objError As New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, "Transaction ValProject Error: ", ex.Message)
            Throw objError
        End Try
    End Sub
End Class
