' Checks the for-account on one transaction detail line against a long series of numbered rules
' and records each failure through LogDetailError. Each rule reads state shared across this
' partial class (ActionCode, TiCode, ShipperRIS, ReceiverRIS, the shipper, receiver and
' for-account categories, ProcessPeriod, Projects, ForAccountNotFound) and may call lookups such
' as ValuesAreNotFoundInTransactionMaterial and GetRISValue. The checks run top to bottom and keep
' going after a failure, so one line can collect many errors. Only the opening receiver guard and
' one early Exit Sub stop the run. Any exception is rethrown as CyviLio.Obj carrying this method's
' routing.
Imports LSAuthority.LSAuthority
Imports LSBase
Imports LSBase.BaseConvertString
Imports LSBase.BaseConvertType
Imports LSBase.BusinessLogicDataModel
Imports CyviLio.CyviLio
Imports LSInterface
Imports RalraLor
Imports NS_BusinessLogic.BusinessLogicBase
Imports NS_BusinessLogic.TransactionRuleBusinessService
Imports NS_DataLogic.DataLogicBase
Imports NS_Utility

Partial Public Class TransactionEditCheck
    Inherits TransactionRulesBase

    ''' <summary>
    ''' Every error it logs uses the same trData, ProcessDetailTable, ProcessID, LineNumber and
    ''' MaterialID, so the caller must set those for the current line first. The method returns
    ''' nothing and signals failures only through the logged codes.
    ''' </summary>
    Private Sub ValForAccountDetailLine()
        Try
            ' When the receiver RIS is flagged invalid, no for-account rule runs and nothing is
            ' logged for this line.
            If NotValidReceiverRIS Then Return
            ' A non-blank for-account that the lookup could not find gets 331. The
            ' non-short-circuit And still evaluates ForAccountNotFound when ForAccount is blank,
            ' but the error is only logged when both sides hold.
            If Not String.IsNullOrEmpty(ForAccount.Trim) And ForAccountNotFound Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 331, LineNumber, MaterialID)
            End If

            ' And binds tighter than OrElse, so this is four alternatives, each pairing the
            ' receiver or shipper flag with an action-code or RIS test. And does not
            ' short-circuit, so Substring(0, 1) runs on ShipperRIS or ReceiverRIS even when the
            ' flag beside it is False. Each of those strings must therefore hold at least one
            ' character once evaluation reaches its clause. Otherwise the exception surfaces
            ' through the Catch below.
            If NRCReceiver And StrIndexOf(ActionCode, "ACRXY") = -1 _
                   OrElse NRCShipper And StrIndexOf(ActionCode, "AC") <> -1 _
                   OrElse NRCReceiver And String.Equals(ShipperRIS.Substring(0, 1), "R") _
                   OrElse NRCShipper And String.Equals(ReceiverRIS.Substring(0, 1), "R") Then

                ' A given for-account with a blank TiCode, where the OwnerCode lookup returns True
                ' for the four listed values, ends the method at once. None of the later checks,
                ' 332 onward, run for this line.
                If Not String.IsNullOrEmpty(ForAccount.Trim) AndAlso
                     String.IsNullOrEmpty(TiCode.Trim) AndAlso
                     ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'S','A','B','G'", "") Then Exit Sub
            End If
            ' A negative StrIndexOf result (-1) is treated as no match throughout. Here any hit
            ' against "PNTUXYR", together with a non-blank action code and a non-blank
            ' for-account, gives 332.
            If StrIndexOf(ActionCode, "PNTUXYR") <> -1 AndAlso Not String.IsNullOrEmpty(ActionCode.Trim) AndAlso Not String.IsNullOrEmpty(ForAccount.Trim) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 332, LineNumber, MaterialID)
            End If

            ' TiCode "B" needs a for-account that is present and different from ToAccount. A blank
            ' one or one equal to ToAccount gives 333.
            If (String.Equals(TiCode, "B") AndAlso String.IsNullOrEmpty(ForAccount.Trim)) OrElse (String.Equals(TiCode, "B") AndAlso String.Equals(ForAccount, ToAccount)) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 333, LineNumber, MaterialID)
            End If

            If String.Equals(TiCode, "C") AndAlso String.IsNullOrEmpty(ForAccount.Trim) Then LogDetailError(trData, ProcessDetailTable, ProcessID, 334, LineNumber, MaterialID)

            ' Every rule in this block applies only to a blank for-account. The TiCode tests are
            ' exact comparisons, so "D", "G" and "S" map to 335, 338 and 339 respectively.
            If String.IsNullOrEmpty(ForAccount.Trim) Then
                If String.Equals(TiCode, "D") Then LogDetailError(trData, ProcessDetailTable, ProcessID, 335, LineNumber, MaterialID)

                ' 336 needs ActionCode exactly "M", plus one of two things. Either the OwnerCode
                ' lookup for 'S','A','B' returns False and StrIndexOf("1", Projects.ToString)
                ' hits, or ValuesAreNotFoundInMyProjects("GT1") returns False. Here the literal is
                ' the first argument, the reverse of the action-code tests.
                If String.Equals(ActionCode, "M") AndAlso
                                            ((Not ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'S','A','B'", "") AndAlso _
                                             StrIndexOf("1", Projects.ToString) <> -1) OrElse Not ValuesAreNotFoundInMyProjects("GT1")) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 336, LineNumber, MaterialID)
                End If

                If String.Equals(TiCode, "G") Then LogDetailError(trData, ProcessDetailTable, ProcessID, 338, LineNumber, MaterialID)
                If String.Equals(TiCode, "S") Then LogDetailError(trData, ProcessDetailTable, ProcessID, 339, LineNumber, MaterialID)
            End If

            ' A for-account that was found gets 532 when its StatusTransaction value hits "DN", or
            ' when it is exactly three characters starting with "R". For example, "R12" fails and
            ' "R123" does not. The Substring call is reached only when ForAccountNotFound is False
            ' and the status test missed.
            If Not ForAccountNotFound AndAlso (StrIndexOf(GetRISValue(ForAccount, "StatusTransaction"), "DN") <> -1 OrElse (String.Equals(ForAccount.Substring(0, 1), "R") AndAlso ForAccount.Length = 3)) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 532, LineNumber, MaterialID)
            End If

            'T3999
            If String.Equals(ShipperCategory, "D") AndAlso DOEReceiver AndAlso StrIndexOf(ActionCode, "BDE") <> -1 Then
                ' For a "D" shipper category with a DOE receiver and a "BDE" action code, the
                ' for-account must be present and, once found, in category "D" or "M". A found
                ' account in any other category, or a blank one, gives 340.
                If (Not ForAccountNotFound AndAlso StrIndexOf(ForAccountCategory, "DM") = -1) OrElse String.IsNullOrEmpty(ForAccount.Trim) Then LogDetailError(trData, ProcessDetailTable, ProcessID, 340, LineNumber, MaterialID)
            End If

            'T1116
            If StrIndexOf(ReceiverCategory, "ELWIF") <> -1 AndAlso StrIndexOf("GF1", Projects.ToString) <> -1 AndAlso String.Equals(ActionCode, "M") Then
                ' For these receiver categories with ActionCode "M" and a "GF1" project hit, only
                ' a found for-account in category "C" passes. Blank or other-category accounts get
                ' 342.
                If (Not ForAccountNotFound AndAlso Not String.Equals(ForAccountCategory, "C")) OrElse String.IsNullOrEmpty(ForAccount.Trim) Then LogDetailError(trData, ProcessDetailTable, ProcessID, 342, LineNumber, MaterialID)
            End If

            'T1318,T1319
            If StrIndexOf(TiCode, "BC") <> -1 AndAlso (Not ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'A','B'", "") OrElse StrIndexOf("GT0", Projects.ToString) = -1) AndAlso
                 ((Not ValueDoesNotExistsInRIS("RIS", ForAccount, "LWZFIR") AndAlso StrIndexOf(ForAccountCategory, "") = -1) OrElse String.IsNullOrEmpty(ForAccount.Trim)) Then
                ' 344 needs TiCode hitting "BC" and a project or owner condition. On top of that,
                ' the for-account must be either blank or one for which ValueDoesNotExistsInRIS
                ' returns False under its category condition.
                LogDetailError(trData, ProcessDetailTable, ProcessID, 344, LineNumber, MaterialID)
            End If

            'T1320
            If ProcessPeriod < 200310 Then
                ' This rule applies only while ProcessPeriod is below 200310. A blank, unfound, or
                ' found non-"FIR" for-account all fail the same way when the 'S' owner lookup
                ' returns False.
                If StrIndexOf(TiCode, "BC") <> -1 AndAlso Not ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'S'", "") AndAlso
                     ((String.IsNullOrEmpty(ForAccount.Trim) OrElse ForAccountNotFound) OrElse (Not ForAccountNotFound AndAlso StrIndexOf(ForAccountCategory, "FIR") = -1)) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 345, LineNumber, MaterialID)
                End If
            End If

            ' TiCode hitting "ER" selects between two rule sets by period. Before 200310 the two
            ' owner-code checks are independent, so a line can receive 346 twice.
            If StrIndexOf(TiCode, "ER") <> -1 Then
                If ProcessPeriod < 200310 Then
                    If Not ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'A','B'", "") AndAlso _
                         ((String.IsNullOrEmpty(ForAccount.Trim) OrElse ForAccountNotFound) OrElse (Not ForAccountNotFound AndAlso StrIndexOf(ForAccountCategory, "ELZ") = -1)) Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 346, LineNumber, MaterialID)
                    End If

                    If Not ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'S'", "") AndAlso _
                         ((String.IsNullOrEmpty(ForAccount.Trim) OrElse ForAccountNotFound) OrElse (Not ForAccountNotFound AndAlso StrIndexOf(ForAccountCategory, "FIR") = -1)) Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 346, LineNumber, MaterialID)
                    End If
                Else
                    'T1321
                    If StrIndexOf("GT0", Projects.ToString) <> -1 Then
                        ' From 200310 onward, the "ER" rule applies only when "GT0" hits the
                        ' projects. It then requires a found for-account whose category hits "LZ".
                        If (String.IsNullOrEmpty(ForAccount.Trim) OrElse ForAccountNotFound) OrElse (Not ForAccountNotFound AndAlso StrIndexOf(ForAccountCategory, "LZ") = -1) Then
                            LogDetailError(trData, ProcessDetailTable, ProcessID, 346, LineNumber, MaterialID)
                        End If
                    End If
                End If
            End If

            ' T1322
            If (NOLCase = 0 OrElse (NOLCase = 4 OrElse NOLCase = 12) AndAlso (String.Equals(ShipperRIS, "FZEH") OrElse _
                String.Equals(ReceiverRIS, "FZEH"))) AndAlso (String.IsNullOrEmpty(TiCode.Trim) AndAlso StrIndexOf(ActionCode, "ACBDEJ") <> -1 AndAlso NumberofLines <> 0) Then

                ' The empty first branch exempts GF projects with category "9" on either side. It
                ' also stops the two ElseIf branches from being tried, so such lines never get 347
                ' here.
                If (StrIndexOf("GF", Projects.ToString()) <> -1) AndAlso (ReceiverCategory = "9" OrElse ShipperCategory = "9") Then
                ElseIf StrIndexOf("GF", Projects.ToString()) <> -1 AndAlso (StrIndexOf(ReceiverCategory, "ELFI") <> -1 OrElse _
                    StrIndexOf(ShipperCategory, "ELFI") <> -1) AndAlso ((String.IsNullOrEmpty(ForAccount.Trim()) OrElse ForAccountNotFound) OrElse _
                    (Not ForAccountNotFound AndAlso StrIndexOf(ForAccountCategory, "CT") = -1)) Then
                    ' Under a GF project with an ELFI category on either side, the for-account
                    ' must be found and in a "CT" category.
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 347, LineNumber, MaterialID)
                ElseIf Not String.IsNullOrEmpty(ForAccount.Trim()) AndAlso StrIndexOf(ReceiverCategory, "DM9T") = -1 AndAlso _
                    StrIndexOf(ShipperCategory, "DM9T") = -1 AndAlso Not OriginSwap AndAlso (StrIndexOf("GF", Projects.ToString()) = -1 OrElse _
                    (StrIndexOf(ReceiverCategory, "ELFI") = -1 AndAlso StrIndexOf(ShipperCategory, "ELFI") = -1)) Then
                    ' Outside the GF/ELFI case, a non-blank for-account is itself the failure.
                    ' This applies unless either category hits "DM9T" or OriginSwap is set.
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 347, LineNumber, MaterialID)
                End If
            End If

            ' T1325, T1327
            If String.IsNullOrEmpty(TiCode.Trim) Then

                ' Check for T1325
                If ProcessPeriod < 200310 Then
                    ' Pre-200310 rule for ActionCode "M" with a "1" project hit. The 'A','B'
                    ' lookup must return False and the 'G' lookup True. The for-account must then
                    ' be found with a category hitting "LWZRIFS", or 350 is logged.
                    If ActionCode = "M" AndAlso StrIndexOf("1", Projects.ToString()) <> -1 AndAlso
                    Not ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'A','B'", "") AndAlso
                    ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'G'", "") AndAlso
                        ((String.IsNullOrEmpty(ForAccount.Trim()) OrElse ForAccountNotFound) OrElse
                          (Not ForAccountNotFound AndAlso (StrIndexOf(ForAccountCategory, "LWZRIFS") = -1))) Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 350, LineNumber, MaterialID)
                    End If

                    ' Pre-200310 companion rule, keyed on the 'S' owner lookup. It requires an
                    ' "FIR" category.
                    If ActionCode = "M" AndAlso Not ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'S'", "") AndAlso
                    StrIndexOf("1", Projects.ToString()) <> -1 AndAlso
                        ((String.IsNullOrEmpty(ForAccount.Trim()) OrElse ForAccountNotFound) OrElse
                           (Not ForAccountNotFound AndAlso (StrIndexOf(ForAccountCategory, "FIR") = -1))) Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 351, LineNumber, MaterialID)
                    End If
                Else
                    ' From 200310 onward, the period split is dropped for 351. A "GT1" project
                    ' together with ActionCode "M" alone requires a found account with an "ELFIRZ"
                    ' category.
                    If ActionCode = "M" AndAlso Not ValuesAreNotFoundInMyProjects("GT1") AndAlso
                        ((String.IsNullOrEmpty(ForAccount.Trim()) OrElse ForAccountNotFound) OrElse
                          (Not ForAccountNotFound AndAlso (StrIndexOf(ForAccountCategory, "ELFIRZ") = -1))) Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 351, LineNumber, MaterialID)
                    End If
                End If

                ' Applies in either period whenever TiCode is blank. Shippers hitting "ELWZ" under
                ' a "GF1" project with ActionCode "M" need a found for-account in category "C".
                If String.Equals(ActionCode, "M") AndAlso StrIndexOf(ShipperCategory, "ELWZ") <> -1 AndAlso StrIndexOf("GF1", Projects.ToString()) <> -1 AndAlso
                    ((String.IsNullOrEmpty(ForAccount.Trim()) OrElse ForAccountNotFound) OrElse
                     (Not ForAccountNotFound AndAlso Not (String.Equals(ForAccountCategory, "C")))) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 352, LineNumber, MaterialID)
                End If
            End If

            ' TiCode "A" with an "ELWIF" shipper category and an "ACBDE" action code requires a
            ' found category "C" for-account. This holds only when the four-value owner lookup
            ' returns False.
            If String.Equals(TiCode, "A") AndAlso StrIndexOf(ShipperCategory, "ELWIF") <> -1 AndAlso
                Not ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'A','B','G','S'", "") AndAlso
                StrIndexOf(ActionCode, "ACBDE") <> -1 AndAlso
                    ((String.IsNullOrEmpty(ForAccount.Trim()) OrElse ForAccountNotFound) OrElse
                      (Not ForAccountNotFound AndAlso (Not (String.Equals(ForAccountCategory, "C"))))) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 354, LineNumber, MaterialID)
            End If
            ' Two routes lead to 355 for "ER" TiCodes under GF projects. An ELFI shipper with a
            ' blank, unfound or non-"CT" for-account fails. So does a "CT" shipper that carries
            ' any for-account at all.
            If (StrIndexOf(TiCode, "ER") <> -1) AndAlso (StrIndexOf("GF", Projects.ToString()) <> -1) AndAlso
            (((StrIndexOf(ShipperCategory, "ELFI") <> -1) AndAlso (String.IsNullOrEmpty(ForAccount.Trim()) OrElse ForAccountNotFound OrElse (Not ForAccountNotFound And StrIndexOf(ForAccountCategory, "CT") = -1))) OrElse (StrIndexOf(ShipperCategory, "CT") <> -1 AndAlso Not String.IsNullOrEmpty(ForAccount.Trim))) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 355, LineNumber, MaterialID)
            End If

            ' TI sessions
            If Not ForAccountNotFound AndAlso Not OriginSwap AndAlso (NumberofLines <> 0) AndAlso
                (StrIndexOf(ActionCode, "AC") <> -1) AndAlso (Not (String.Equals(ShipperCategory, "T") OrElse String.Equals(ReceiverCategory, "T")) OrElse (String.Equals(ShipperCategory, "I") AndAlso String.Equals(ReceiverCategory, "T"))) Then
                ' Held at True, so every matchedTransactionMaterial = (...) comparison below
                ' reduces to the bracketed condition itself.
                Dim matchedTransactionMaterial = True

                ' Each later rule is evaluated only when every earlier one was False. The first
                ' matching rule wins, so at most one 343 is logged per line. This first rule
                ' covers pre-200310 periods with an "FIR" for-account category.
                Dim ruleMatched As Boolean = (matchedTransactionMaterial = (
                        (ProcessPeriod < 200310) _
                        AndAlso (StrIndexOf(ForAccountCategory, "FIR") <> -1) _
                        AndAlso (
                            ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'R','S'", "") _
                            OrElse ((StrIndexOf(ShipperCategory, "SI") = -1) _
                            AndAlso (Not ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'J'", ""))))
                        ))
                If ruleMatched Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 343, LineNumber, MaterialID)
                Else
                    ' Same "FIR" category test for periods from 200310 onward. It also requires
                    ' the 'J' owner lookup to return True and no "GT0" project hit.
                    ruleMatched = (matchedTransactionMaterial = (
                        (ProcessPeriod >= 200310) _
                        AndAlso (StrIndexOf(ForAccountCategory, "FIR") <> -1) _
                        AndAlso (ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'J'", "")) _
                        AndAlso (StrIndexOf("GT0", Projects.ToString()) = -1) _
                        AndAlso (
                            (StrIndexOf(ShipperCategory, "SI") <> -1) _
                            OrElse (ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'J'", "")))
                        ))
                    If ruleMatched Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 343, LineNumber, MaterialID)
                    Else
                        ' T1981
                        ruleMatched = (matchedTransactionMaterial = (
                            (ProcessPeriod < 200310) AndAlso _
                            (StrIndexOf(ForAccountCategory, "FIR") <> -1) AndAlso _
                            ((Not ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'A','B','G','H'", "")) OrElse _
                            ((StrIndexOf(ShipperCategory, "SI") = -1) AndAlso _
                            (Not ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'J'", ""))))
                            ))
                        If ruleMatched Then
                            LogDetailError(trData, ProcessDetailTable, ProcessID, 343, LineNumber, MaterialID)
                        Else
                            ' From 200310 onward, an "FIR" category matches either under any GF
                            ' project or when the shipper misses "SI" and the 'J' lookup returns
                            ' False.
                            ruleMatched = (matchedTransactionMaterial = (
                                (ProcessPeriod >= 200310) AndAlso _
                                (StrIndexOf(ForAccountCategory, "FIR") <> -1) AndAlso _
                                (Not String.Equals(ForAccountCategory, "")) AndAlso _
                                ((StrIndexOf("GF", Projects.ToString) <> -1) OrElse _
                                ((StrIndexOf(ShipperCategory, "SI") = -1) AndAlso _
                                (Not ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'J'", ""))))
                                ))
                            If ruleMatched Then
                                LogDetailError(trData, ProcessDetailTable, ProcessID, 343, LineNumber, MaterialID)
                            Else
                                ' T1983, T1985
                                ruleMatched = (matchedTransactionMaterial = (
                                    (StrIndexOf(ForAccountCategory, "ELWZ") <> -1) AndAlso
                                    ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'A','B','H','J'", "") AndAlso
                                    (StrIndexOf("GT0", Projects.ToString) = -1)))
                                If ruleMatched Then
                                    LogDetailError(trData, ProcessDetailTable, ProcessID, 343, LineNumber, MaterialID)
                                Else
                                    ' T1984
                                    ruleMatched = (matchedTransactionMaterial = (
                                        (ProcessPeriod < 200310) AndAlso
                                        (StrIndexOf(ForAccountCategory, "ELWZ") <> -1) AndAlso
                                        (Not ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'G','R','S'", ""))))
                                    If ruleMatched Then
                                        LogDetailError(trData, ProcessDetailTable, ProcessID, 343, LineNumber, MaterialID)
                                    Else
                                        ' T1986
                                        ruleMatched = (matchedTransactionMaterial = (
                                            (ProcessPeriod < 200310) AndAlso
                                            (StrIndexOf(ForAccountCategory, "CVT") <> -1) AndAlso
                                            ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'G'", "")))
                                        If ruleMatched Then
                                            LogDetailError(trData, ProcessDetailTable, ProcessID, 343, LineNumber, MaterialID)
                                        Else
                                            ' T1987
                                            ruleMatched = (matchedTransactionMaterial = ((ProcessPeriod >= 200310) _
                                                     AndAlso (
                                                              (StrIndexOf(ForAccountCategory, "CVT") <> -1) _
                                                              AndAlso (StrIndexOf("GF", Projects.ToString()) = -1))))
                                            If ruleMatched Then
                                                LogDetailError(trData, ProcessDetailTable, ProcessID, 343, LineNumber, MaterialID)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            If String.Equals(TiCode, "F") Then
                ' For TiCode "F", a shipper RIS starting with "B" outside ActionCode "M" must
                ' carry no for-account (348). ShipperRIS must hold at least one character for this
                ' test. Every other "F" line needs a found for-account (357).
                If String.Equals(ShipperRIS.Substring(0, 1), "B") AndAlso Not String.Equals(ActionCode, "M") Then
                    If Not String.IsNullOrEmpty(ForAccount.Trim()) Then LogDetailError(trData, ProcessDetailTable, ProcessID, 348, LineNumber, MaterialID)
                ElseIf String.IsNullOrEmpty(ForAccount.Trim()) OrElse ForAccountNotFound Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 357, LineNumber, MaterialID)
                End If
            End If

            If String.IsNullOrEmpty(TiCode.Trim) AndAlso Not String.IsNullOrEmpty(ForAccount.Trim()) Then
                ' With a blank TiCode and a given for-account, an "AC" action code from a DOE
                ' shipper to a "D" receiver gives 349.
                If StrIndexOf(ActionCode, "AC") <> -1 AndAlso String.Equals(ReceiverCategory, "D") AndAlso DOEShipper Then LogDetailError(trData, ProcessDetailTable, ProcessID, 349, LineNumber, MaterialID)

                ' For ActionCode "M", the for-account is allowed only if the projects text
                ' contains at least one of the eight listed codes. These are plain substring
                ' matches, so "XGF1" would also pass.
                If String.Equals(ActionCode, "M") AndAlso Not Projects.ToString.Contains("AF1") AndAlso Not Projects.ToString.Contains("AT1") AndAlso Not Projects.ToString.Contains("BF1") AndAlso Not Projects.ToString.Contains("BT1") AndAlso Not Projects.ToString.Contains("GF1") AndAlso Not Projects.ToString.Contains("GT1") AndAlso Not Projects.ToString.Contains("SF1") AndAlso Not Projects.ToString.Contains("ST1") Then LogDetailError(trData, ProcessDetailTable, ProcessID, 353, LineNumber, MaterialID)
            End If

            ' When shipper and receiver RIS match and ForAccount equals ToAccount, an "AB" action
            ' code with a blank or unfound for-account gives 565. Two blank accounts satisfy the
            ' equality.
            If String.Equals(ShipperRIS, ReceiverRIS) AndAlso String.Equals(ForAccount, ToAccount) AndAlso StrIndexOf(ActionCode, "AB") <> -1 AndAlso (String.IsNullOrEmpty(ForAccount.Trim()) OrElse ForAccountNotFound) Then LogDetailError(trData, ProcessDetailTable, ProcessID, 565, LineNumber, MaterialID)
        Catch ex As CyviLio.CyviLio.Obj
            ' An CyviLio raised further down gets this method's routing appended and is
            ' rethrown rather than wrapped again.
            ex.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodInfo.GetCurrentMethod().DeclaringType.Name, Reflection.MethodInfo.GetCurrentMethod().Name)
            Throw ex
        Catch ex As System.Exception
            ' Any other exception is wrapped once into CyviLio.Obj with this method's assembly,
            ' type and name and a fixed prefix. Only ex.Message is passed on, not the exception
            ' itself.
            Throw New CyviLio.CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name, Reflection.MethodInfo.GetCurrentMethod().DeclaringType.Name, Reflection.MethodInfo.GetCurrentMethod().Name, "Transaction ValForAccountDetailLine Error: ", ex.Message)
        End Try
    End Sub

End Class
