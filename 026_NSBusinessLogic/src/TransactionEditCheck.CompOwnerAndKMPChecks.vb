' Three private checks apply edit rules to the current transaction line: the component code, the
' owner code and the key measurement point. They read the line's fields held on the class (action
' code, shipper and receiver RIS codes and categories, TI code, NRC code, project). Each failed
' rule is recorded by calling LogDetailError with an error number for ProcessID, LineNumber and
' MaterialID, and checking continues, so one line can collect several errors, or the same number
' twice. ValCompCode may first fill a blank component code and write it into MatlRow. It also sets
' CompCodeType, which ValKeyMeasurementPoint passes to its facility lookups, so ValCompCode should
' run first. Any exception leaves each routine as a CyviLio.CyviLio.Obj.
Option Explicit On

Partial Public Class TransactionEditCheck
    Inherits TransactionRulesBase

#Region "Validate Rules"
    '<FileType FileType_GENERICID="0" FileType_DESCRIPTION="FILE TYPE" LastModified="10/20/2006 6:34:13 AM" />
    Private Sub ValCompCode()
        ' Checks the component code in stages. An optional conversion may fill CompCode. For
        ' IAEA-selected parties it then sets CompCodeType. It checks that the code exists, is
        ' applicable and is not restricted, then runs the "00" pattern check and the NRC
        ' action-code rules, and finally requires a code unless the action or NRC code exempts the
        ' line.
        Try
            Dim blnNotValidCompCode As Boolean
            Dim blnNotValidIAEACompCode As Boolean
            Dim strCompCodeType As String

            '<CheckForEE />
            If Not My.Application.Info.StackTrace.Contains("btnProcess_Click") Then
                Dim strIAEACompCodeType As String = ""
                Dim strCompCodeRIS As String = ""
                ' Turns a YYYYMM period into a month/1/year string and parses it: Mod 100 gives
                ' MM, and CInt(YYYYMM / 100) gives YYYY. CInt rounds rather than truncates, but
                ' the fraction is at most .12, so it never rounds up a year.
                Dim dtmConversion As Date = Convert.ToDateTime(CStr(CurrentProcessPeriod Mod 100) & "/1/" & CStr(CInt(CurrentProcessPeriod / 100)))
                ' Action codes A, C and M take the shipper's RIS and all others take the
                ' receiver's. An empty ActionCode also picks the shipper, because IndexOf of an
                ' empty string returns 0.
                strCompCodeRIS = CStr(IIf("ACM".IndexOf(ActionCode) <> -1, ShipperRIS, ReceiverRIS))
                strIAEACompCodeType = LookUp.IAEACompCodeType(strCompCodeRIS, ActivityDate)
                ' PadRight(1) turns an empty type into a single space. Without it,
                ' "FI".IndexOf("") would return 0 and a blank type would count as F or I.
                If "FI".IndexOf(strIAEACompCodeType.PadRight(1)) <> -1 Then
                    ' Conversion happens only when CompCode is blank and both the IAEA and the
                    ' facility codes are filled; if either one is blank, nothing is converted.
                    If String.IsNullOrEmpty(CompCode.Trim) And Not (String.IsNullOrEmpty(IAEACompCode.Trim) Or String.IsNullOrEmpty(FacilityCompCode.Trim)) Then
                        LookUp.ConvertCompCode(strCompCodeRIS, strIAEACompCodeType, KeyMeasurementPoint, CompCode, IAEACompCode, FacilityCompCode, GenericMaterialType, dtmConversion)
                        ' The three code values are copied back into MatlRow so that the material
                        ' row holds them after the call.
                        MatlRow("CompCode") = CompCode
                        MatlRow("IAEACompCode") = IAEACompCode
                        MatlRow("FacilityCompCode") = FacilityCompCode
                    End If
                End If
            End If


            blnNotValidCompCode = False
            blnNotValidIAEACompCode = False

            '<CompCodeEmpty />
            If Not String.IsNullOrEmpty(CompCode.Trim) Then

                '<CheckForCompCodeType />
                '<ShipperCompType>
                If (IAEASelectedShipper AndAlso StrIndexOf(ActionCode, "AC") <> -1) OrElse (IAEASelectedReceiver AndAlso StrIndexOf(ActionCode, "BDEJMP") <> -1) Then
                    '</ShipperCompType>

                    '<EE_Blend value="No">If No
                    If Not EEBlendCheck Then
                        '<ShipperCompCodeType>
                        '<ReceiverCompCodeType value="F">Receiver then F
                        If IAEASelectedShipper AndAlso StrIndexOf(ActionCode, "AC") <> -1 Then
                            ' Shipper-side actions A and C with an IAEA-selected shipper take the
                            ' shipper's code type; otherwise the receiver's type is used.
                            ' CompCodeType stays on the instance for the key measurement point
                            ' check.
                            CompCodeType = ShipperCompCodeType
                        Else
                            CompCodeType = ReceiverCompCodeType
                        End If
                        '</ReceiverCompCodeType>
                        '</ShipperCompCodeType>

                        '<CompCodeType value="I">Compcode type is I
                        If CompCodeType = "I" OrElse (String.Equals(ShipperRIS, "YUD") AndAlso String.Equals(ActionCode, "P")) Then
                            ' Shipper RIS YUD with action P is sent to the IAEA branch whatever
                            ' CompCodeType holds.
                            strCompCodeType = "IAEACompCode"
                        End If
                        '</CompCodeType>

                        '<CompCodeType value="F">Compcode type is F 
                        If CompCodeType = "F" Then
                            strCompCodeType = "FacilityCompCode"
                        End If
                        '</CompCodeType>
                    End If
                    '</EE_Blend>

                End If
                '</CheckForCompCodeType>


                '<CompCodeAlphabet>
                If Char.IsLetter(CompCode.Substring(0, 1)) AndAlso ProcessPeriod >= 200701 Then
                    ' A code that starts with a letter and is missing from the component code list
                    ' gets error 666 from period 200701 on. The existence check below can then add
                    ' error 106 for the same code.
                    If ValueDoesNotExistsInCompCode(CompCode, "") Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 666, LineNumber, MaterialID)
                    End If
                End If
                '</CompCodeAlphabet>

                '<CompCodeExists>
                If ValueDoesNotExistsInCompCode(CompCode, "") Then
                    '<NotValidScrapCode>
                    If ValueDoesNotExistsInScrapCode(CompCode, "") Then
                        ' A code missing from the component code list is still accepted if it is a
                        ' scrap code; only a code missing from both lists gets 106.
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 106, LineNumber, MaterialID)
                    End If
                    '</NotValidScrapCode>
                Else
                    '<CompCodeNonApplicable>
                    If Not (DOEReceiver Or DOEShipper) AndAlso String.Equals(GetCompCodeMaterialValue("TransactionApplicability", CompCode, GenericMaterialType).ToString, "C") Then
                        ' The TransactionApplicability value picks one branch in order: C, then L,
                        ' then X, then the XCCODE_APP and restrict-code tests. A DOE party skips
                        ' the C error but can still fail the later branches.
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 106, LineNumber, MaterialID)
                        '</CompCodeNonApplicable>

                        '<LimitedCompCode>
                    ElseIf Not (NRCReceiver Or NRCShipper) AndAlso String.Equals(GetCompCodeMaterialValue("TransactionApplicability", CompCode, GenericMaterialType).ToString, "L") Then

                        ' For applicability L without an NRC party, the code fails only if it has
                        ' no letter at all. For example, "123" reaches its last index with no
                        ' letter and logs 106, while "12A" exits the loop at the letter.
                        For intX As Integer = 0 To CompCode.Length - 1
                            If Char.IsLetter(CompCode.Substring(intX, 1)) Then
                                Exit For
                            Else
                                If intX = CompCode.Length - 1 Then
                                    LogDetailError(trData, ProcessDetailTable, ProcessID, 106, LineNumber, MaterialID)
                                End If
                            End If
                        Next
                        '</LimitedCompCode>

                        '<NonApplicableCompCode>
                    ElseIf String.Equals(GetCompCodeMaterialValue("TransactionApplicability", CompCode, GenericMaterialType).ToString, "X") Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 106, LineNumber, MaterialID)
                        '</NonApplicableCompCode>

                    ElseIf String.IsNullOrEmpty(GetCompCodeValue("XCCODE_APP", CompCode).Trim) OrElse
                    (String.Equals(GetCompCodeValue("TransactionRestrictCode", CompCode), "J") AndAlso ActivityDate < New Date(1976, 7, 1)) OrElse
                    (String.IsNullOrEmpty(GetCompCodeValue("TransactionRestrictCode", CompCode).Trim) AndAlso ActivityDate >= New Date(1976, 7, 10)) Then
                        ' A blank XCCODE_APP always fails. Restrict code J fails before
                        ' 07/01/1976, and a blank restrict code fails from 07/10/1976.
                        ' Activity dates from 07/01 to 07/09/1976 pass both date tests, whatever
                        ' the current culture.
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 106, LineNumber, MaterialID)
                    End If


                End If
                '</CompCodeExists>

            End If
            '</CompCodeEmpty>

            '<CompCodeEndsWith00>
            If Char.IsLetter(CompCode.PadRight(1).Substring(0, 1)) AndAlso CompCode.PadRight(3).Substring(1, 2) = "00" AndAlso _
            Not NRCReceiver AndAlso Not NRCShipper AndAlso ReceiverCategory <> "W" AndAlso ShipperCategory <> "W" AndAlso _
            StrIndexOf(GenericMaterialType, "40,50,83") = -1 AndAlso trData.Tables("TransactionProcessDetail").Select("ProcessID = " & ProcessID.ToString & _
            " And LineNumber = " & LineNumber.ToString & " And ErrorID = 108").Length = 0 Then

                ' Error 108 applies when the first character is a letter and the next two are
                ' "00", as in "A00". Neither party may be NRC or in category W, and the material
                ' type must not be 40, 50 or 83. The code is padded so short values cannot throw:
                ' "A" becomes "A  " and fails the test. The Select finds any 108 already recorded
                ' in TransactionProcessDetail for this process and line, so the error is not added
                ' twice.
                LogDetailError(trData, ProcessDetailTable, ProcessID, 108, LineNumber, MaterialID)
            End If
            '</CompCodeEndsWith00>

            '<ShipperRISType value="NRC">Material Type restriction
            If ShipperRISType = "NRC" Then
                '<CompCodeNotEmpty>
                If Not String.IsNullOrEmpty(CompCode.Trim) Then
                    ' An NRC shipper forbids a component code on action I, and on action M only
                    ' with NRC code 76.
                    If (String.Equals(ActionCode, "M") AndAlso StrIndexOf(NRCCode, "76") <> -1) OrElse (String.Equals(ActionCode, "I")) Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 109, LineNumber, MaterialID)
                    End If
                End If
                '</CompCodeNotEmpty>
            Else
                '<CompCodeNotEmpty>
                If Not String.IsNullOrEmpty(CompCode.Trim) Then
                    ' Other shippers also forbid a code on action M when the NRC code is 77 or 65.
                    If (String.Equals(ActionCode, "M") AndAlso StrIndexOf(NRCCode, "76,77,65") <> -1) OrElse (String.Equals(ActionCode, "I")) Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 109, LineNumber, MaterialID)
                    End If
                End If
                '</CompCodeNotEmpty>
            End If
            '</Material Type>

            '<CompCodeEmpty>
            If String.IsNullOrEmpty(CompCode.Trim) Then
                ' A blank code gets 112 unless the line is exempt, and the exemption always uses
                ' the wider 76, 77, 65 list. So an NRC shipper on action M with NRC code 77 passes
                ' both when it has a code and when it has none.
                If Not ((String.Equals(ActionCode, "M") AndAlso StrIndexOf(NRCCode, "76,77,65") <> -1) OrElse (String.Equals(ActionCode, "I"))) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 112, LineNumber, MaterialID)
                End If
            End If
            '</CompCodeEmpty>

            '<EndModule />
        Catch eLS_Err As CyviLio.CyviLio.Obj
            ' A CyviLio error that is already routed gets this assembly, class and method added to
            ' its routing, and the same object is rethrown.
            eLS_Err.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name,
                               System.Reflection.MethodBase.GetCurrentMethod.Name)
            Throw eLS_Err
        Catch ex As Exception
            ' Any other exception is wrapped in a new CyviLio object that records where it
            ' happened and keeps the original message after a prefix naming the check.
            Dim eLS_Err As CyviLio.CyviLio.Obj = New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name,
                               System.Reflection.MethodBase.GetCurrentMethod.Name, "Transaction ValCompCode Error: ", ex.Message)
            Throw eLS_Err
        End Try
    End Sub

    '<FileType FileType_GENERICID="0" FileType_DESCRIPTION="FILE TYPE" LastModified="10/20/2006 6:34:13 AM" />
    Private Sub ValOwnerCode()
        ' Checks the owner code against the static owner code list, the period rules and the RIS
        ' prefix rules. It then applies category rules and then TI-code rules. Throughout, the
        ' project QGD04LEASE is treated like a disallowed owner.
        Try
            ' Nothing is checked when either RIS code has already failed validation. The rules
            ' below read the first and fourth characters of both RIS codes.
            If NotValidShipperRIS OrElse NotValidReceiverRIS Then Exit Sub
            '<FileType value="TR">An intended contruct.
            Dim blnError As Boolean

            '<OwnerCodeCheck />
            If ValueDoesNotExistsInStaticData("OWNER CODES", OwnerCode, "") Then
                ' The owner code must appear under OWNER CODES in static data. A blank owner code
                ' can get 113 here and again from the RIS-prefix rule below.
                LogDetailError(trData, ProcessDetailTable, ProcessID, 113, LineNumber, MaterialID)
            End If
            '</OwnerCodeCheck>

            '<OwnerCodeCheck period="200310">
            If (ProcessPeriod >= 200310 OrElse ProcessPeriod = 0) Then
                If StrIndexOf(OwnerCode, "GJ") = -1 Then
                    ' From period 200310, and also when ProcessPeriod is 0, the owner code must
                    ' pass the G/J test, or the line gets error 586.
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 586, LineNumber, MaterialID)
                End If
            End If
            '</OwnerCodeCheck>

            blnError = OwnerCode.Length = 0 AndAlso _
                ((ShipperRIS.Substring(0, 1) <> "V" AndAlso "AC".IndexOf(ActionCode) <> -1) OrElse _
                (ReceiverRIS.Substring(0, 1) = "V" AndAlso "AC".IndexOf(ActionCode) = -1) OrElse _
                (ShipperRIS.Substring(0, 1) <> "R" AndAlso ShipperRIS.Length = 4 AndAlso "AGHRIL".IndexOf(ShipperRIS.Substring(3, 1)) <> -1 AndAlso "AC".IndexOf(ActionCode) <> -1) OrElse _
                (ReceiverRIS.Length = 4 AndAlso ReceiverRIS.Substring(0, 1) <> "R" AndAlso "AGHRIL".IndexOf(ReceiverRIS.Substring(3, 1)) <> -1 AndAlso "AC".IndexOf(ActionCode) = -1))

            ' A blank owner code gets 113 in four cases. The first two are a shipper RIS not
            ' starting with V on actions A and C, and a receiver RIS starting with V on other
            ' actions. The others are a 4-character RIS not starting with R whose fourth character
            ' is one of A, G, H, R, I, L, on the matching side. An empty ActionCode counts as A or
            ' C, because "AC".IndexOf("") returns 0.
            If blnError Then LogDetailError(trData, ProcessDetailTable, ProcessID, 113, LineNumber, MaterialID)

            '<OwnerCodeCheck period="200309">
            If ProcessPeriod < 200310 Then 'value="H"
                ' When shipper and receiver share one RIS and either side is category D, the owner
                ' code must be H before period 200310 (error 115) and J from then on (error 641).
                If OwnerCode <> "H" AndAlso (ShipperRIS = ReceiverRIS) AndAlso (ReceiverCategory = "D" OrElse
                    ShipperCategory = "D") Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 115, LineNumber, MaterialID)
                End If
            Else
                If OwnerCode <> "J" AndAlso (ShipperRIS = ReceiverRIS) AndAlso (ReceiverCategory = "D" OrElse
                    ShipperCategory = "D") Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 641, LineNumber, MaterialID)
                End If
            End If
            '</OwnerCodeCheck>

            '<ProcessPeriod value="200309">
            If ProcessPeriod < 200310 Then
                '<ReceiverCategory value="9">
                If ReceiverCategory = "9" OrElse ShipperCategory = "9" Then
                    '<OwnerCodeCheck value="JGR">
                    If StrIndexOf(OwnerCode, "GR") = -1 Then 'change in 82
                        ' Before period 200310, category 9 on either side needs a G or R owner.
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 116, LineNumber, MaterialID)
                    End If
                    '</OwnerCodeCheck>
                End If
                '</ReceiverCategory>
            End If
            '</ProcessPeriod>


            '<ReceiverCategory value="NUC" OwnerCodeCheck="V">
            If (ReceiverCategory = "V" OrElse ShipperCategory = "V") AndAlso (StrIndexOf(OwnerCode, "GJRHU") = -1 OrElse Project = "QGD04LEASE") Then
                ' Category V on either side needs an owner among G, J, R, H, U, and the QGD04LEASE
                ' project always fails.
                LogDetailError(trData, ProcessDetailTable, ProcessID, 116, LineNumber, MaterialID)
            End If
            '</ReceiverCategory>

            '<ReceiverCategory value="SSN">
            If (ReceiverCategory = "S" AndAlso "BEDJNMTU".IndexOf(ActionCode) <> -1 OrElse ShipperCategory = "S" AndAlso "AC".IndexOf(ActionCode) <> -1) AndAlso
                StrIndexOf(OwnerCode, "JRU") = -1 Then
                ' AndAlso binds tighter than OrElse. The rule applies to a receiver in category S
                ' on receipt actions, or a shipper in category S on A or C, and then the owner
                ' must be J, R or U.
                LogDetailError(trData, ProcessDetailTable, ProcessID, 118, LineNumber, MaterialID)
            End If
            '</ReceiverCategory>

            '<TICodeEmptyOwnerCodeCheck value="HJGRU">
            If TiCode.Length = 0 AndAlso "ABCDEJ".IndexOf(ActionCode) <> -1 AndAlso (StrIndexOf(OwnerCode, "GJHRU") = -1 OrElse Project = "QGD04LEASE") AndAlso NOLCase <= 0 Then
                ' With no TI code on actions A, B, C, D, E, J, the owner must be G, J, H, R or U
                ' and the project must not be the lease one. Lines whose NOLCase is above 0 are
                ' skipped.
                LogDetailError(trData, ProcessDetailTable, ProcessID, 126, LineNumber, MaterialID)
            End If
            '</TICodeEmptyOwnerCodeCheck>

            '<TICodeCheck value="ER">
            If TiCode.Length <> 0 AndAlso StrIndexOf(TiCode, "ER") <> -1 Then
                ' For an ER TI code on action A, error 119 is logged when the OwnerCode lookup for
                ' 'A','B','G','S' on this series and version returns True. It is also logged when
                ' the owner is H, J, R or U and the component code is not 773.
                If ActionCode = "A" AndAlso (ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'A','B','G','S'") OrElse
                    CompCode <> "773" AndAlso StrIndexOf(OwnerCode, "HJRU") <> -1) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 119, LineNumber, MaterialID)
                End If

                ' For ER on actions B and E, the reverse applies: the owner must be H, J, R or U.
                If StrIndexOf(ActionCode, "BE") <> -1 AndAlso StrIndexOf(OwnerCode, "HJRU") = -1 Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 119, LineNumber, MaterialID)
                End If
            End If

            If TiCode.Length <> 0 AndAlso StrIndexOf(TiCode, "GS") <> -1 Then
                ' For a GS TI code, actions A and C need an H, J, R or U owner.
                If StrIndexOf(ActionCode, "AC") <> -1 AndAlso StrIndexOf(OwnerCode, "HJRU") = -1 Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 120, LineNumber, MaterialID)
                End If

                ' Grouping is BDEJ AndAlso ((owner not G or lease project) AndAlso not the
                ' 773/HJRU/GF exemption) OrElse GF not matched. So when Projects does not match
                ' GF, every B, D, E or J action gets 120.
                If StrIndexOf(ActionCode, "BDEJ") <> -1 AndAlso ((OwnerCode <> "G" OrElse Project = "QGD04LEASE") AndAlso
                    Not (CompCode = "773" AndAlso StrIndexOf(OwnerCode, "HJRU") <> -1 AndAlso StrIndexOf("GF", Projects.ToString) <> -1) OrElse (StrIndexOf("GF", Projects.ToString) = -1)) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 120, LineNumber, MaterialID)
                End If
            End If
            '</TICodeCheck>

            '<TICodeEquals value="A">
            If TiCode = "A" Then
                '<OwnerCodeCheck value="HJ">
                If StrIndexOf(ActionCode, "BEJD") <> -1 AndAlso Not ("ABSG".Contains(OwnerCode)) AndAlso Not String.Equals(Project, "QGD04LEASE") Then
                    ' Contains tests for a substring, so an empty owner code also passes the
                    ' A/B/S/G test.
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 121, LineNumber, MaterialID)
                End If
                '</OwnerCodeCheck>

                '<ActionCode value="AC" OwnerCode="G">
                If StrIndexOf(ActionCode, "AC") <> -1 AndAlso (OwnerCode <> "G" OrElse Project = "QGD04LEASE") AndAlso ActionCode.Length <> 0 Then
                    ' For TI code A, actions A and C need owner G and a project other than the
                    ' lease one.
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 122, LineNumber, MaterialID)
                End If
                '</ActionCode>
            End If

            If TiCode = "D" AndAlso StrIndexOf(ActionCode, "ABCDEJ") <> -1 AndAlso ActionCode.Length <> 0 Then
                ' Action A or C fails in two cases. One is when the lookup for 'A' returns False,
                ' the lookup for 'B','S' returns True, and Projects does not match GT0. The other
                ' is a J, H or R owner with a component code other than 773. Either failure also
                ' needs a filled owner code and project; blank ones skip error 123.
                If (String.Equals(ActionCode, "A") OrElse String.Equals(ActionCode, "C")) AndAlso
                    (Not ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'A'") AndAlso
                    ValuesAreNotFoundInTransactionMaterial(SeriesID, VersionID, "OwnerCode", "'B','S'") AndAlso StrIndexOf("GT0", Projects.ToString) = -1 OrElse
                    StrIndexOf(OwnerCode, "JHR") <> -1 AndAlso CompCode <> "773") AndAlso OwnerCode.Length <> 0 AndAlso Project.Length <> 0 Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 123, LineNumber, MaterialID)
                End If

                ' Actions B, D, E and J fail when the owner is not G or the project is the lease
                ' one, unless the code is 773 with a J, H or R owner. They also fail whenever
                ' Projects does not match GF. A filled owner code and project are required here
                ' too.
                If StrIndexOf(ActionCode, "BDEJ") <> -1 AndAlso ((OwnerCode <> "G" OrElse Project = "QGD04LEASE") AndAlso (CompCode <> "773" OrElse
                    StrIndexOf(OwnerCode, "JHR") = -1) OrElse StrIndexOf("GF", Projects.ToString) = -1) AndAlso OwnerCode.Length <> 0 _
                    AndAlso Project.Length <> 0 Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 123, LineNumber, MaterialID)
                End If
            End If


            ' The outer test uses a substring match on the action code and the inner one uses
            ' StrIndexOf. Both must pass before the BC owner rules apply.
            If TiCode.Length <> 0 AndAlso StrIndexOf(TiCode, "BC") <> -1 AndAlso "ACBEJSD".Contains(ActionCode) Then
                ' Component code 773 is left out here and handled by the next rule instead.
                If StrIndexOf(ActionCode, "ACBEJSD") <> -1 AndAlso StrIndexOf(OwnerCode, "ABS") = -1 AndAlso (OwnerCode <> "G" OrElse Project <> "QGD04LEASE") AndAlso CompCode <> "773" Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 124, LineNumber, MaterialID)
                End If

                ' With a BC TI code, component code 773 always needs a J, H or R owner.
                If (CompCode = "773" AndAlso StrIndexOf(OwnerCode, "JHR") = -1) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 124, LineNumber, MaterialID)
                End If
            End If
            '</TICodeCheck>


            '<TICodeEqualsF>
            If TiCode = "F" Then
                If ((ActionCode = "A" AndAlso ShipperCategory = "T") OrElse (StrIndexOf(ActionCode, "BE") <> -1 AndAlso ReceiverCategory = "T")) AndAlso (StrIndexOf(OwnerCode, "GUJR") = -1) AndAlso (OwnerCode <> "G" OrElse
                     Project = "QGD04LEASE") AndAlso (Not (StrIndexOf(OwnerCode, "JRU") <> -1 AndAlso CompCode = "773") OrElse StrIndexOf("GF", Projects.ToString) = -1) Then
                    ' For TI code F, when the counterpart category is T (shipper on action A,
                    ' receiver on B or E), an owner outside G, U, J, R gets 534. The J, R, U owner
                    ' with code 773 is exempt only when Projects matches GF.
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 534, LineNumber, MaterialID)
                End If

                If ((ActionCode = "A" AndAlso Not (ShipperCategory = "T")) OrElse (StrIndexOf(ActionCode, "BE") <> -1 AndAlso Not (ReceiverCategory = "T"))) AndAlso (StrIndexOf(OwnerCode, "JRU") = -1) AndAlso ((OwnerCode <> "G" OrElse
                     Project = "QGD04LEASE" OrElse CompCode <> "773") OrElse (StrIndexOf(OwnerCode, "JRU") = -1)) Then
                    ' When that category is not T, the owner must be J, R or U or error 534 is
                    ' logged.
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 534, LineNumber, MaterialID)
                End If
            End If
            '</TICodeEqualsF>

            '<ActionCodeCheck value="S" OwnerCode="HJUR">
            If ActionCode = "S" AndAlso (StrIndexOf(OwnerCode, "ABSHJRU") <> -1 OrElse Project = "QGD04LEASE") Then
                ' Action S is refused for owners A, B, S, H, J, R, U and for the lease project.
                LogDetailError(trData, ProcessDetailTable, ProcessID, 578, LineNumber, MaterialID)
            End If
            '</ActionCodeCheck>

            '<EndModule />
        Catch eLS_Err As CyviLio.CyviLio.Obj
            eLS_Err.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name,
                               System.Reflection.MethodBase.GetCurrentMethod.Name)
            Throw eLS_Err
        Catch ex As Exception
            Dim eLS_Err As CyviLio.CyviLio.Obj = New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name,
                               System.Reflection.MethodBase.GetCurrentMethod.Name, "Transaction ValOwnerCode Error: ", ex.Message)
            Throw eLS_Err
        End Try
    End Sub

    '<FileType FileType_GENERICID="0" FileType_DESCRIPTION="FILE TYPE" LastModified="10/20/2006 6:34:13 AM" />
    Private Sub ValKeyMeasurementPoint()
        ' Validates the key measurement point, only for lines with a component code. When the
        ' selected IAEA party has a facility attachment for this material and date and a RIS
        ' shorter than 4 characters, a point is required and must match that facility's
        ' attachment. Otherwise a point is flagged as not expected.
        Try
            ' True here means the point needs the detailed facility check below, not that it has
            ' already failed.
            Dim blnNotValidKeyMeasurementPoint As Boolean = False


            '<EEBlendCompCodeBlank>
            If Not String.IsNullOrEmpty(CompCode.Trim) Then

                '<CheckForKeyMeasurement />
                '<ShipperCompType>
                If (IAEASelectedShipper AndAlso StrIndexOf(ActionCode, "AC") <> -1 AndAlso
                    Me.FacilityAttachment_RIS_MT_Date(ShipperRIS, GenericMaterialType, ActivityDate) AndAlso ShipperRIS.Length < 4) OrElse
                    (IAEASelectedReceiver AndAlso StrIndexOf(ActionCode, "BDEJM") <> -1 AndAlso
                    Me.FacilityAttachment_RIS_MT_Date(ReceiverRIS, GenericMaterialType, ActivityDate) AndAlso ReceiverRIS.Length < 4) Then

                    '</ShipperCompType>
                    '<EE_Blend value="No">If No
                    If Not EEBlendCheck Then

                        '<KeyMeasurementPointEmpty>
                        If String.IsNullOrEmpty(KeyMeasurementPoint.Trim) AndAlso StrIndexOf(NRCCode, "65,75,76") = -1 AndAlso NRCCode <= "83" AndAlso NOLCase = 0 AndAlso OriginSwap = False Then
                            ' The point is required only when the NRC code is not 65, 75 or 76 and
                            ' compares at or below "83". That comparison is a string comparison:
                            ' "84" and "9" are above "83", while "100" is below it. NOLCase must
                            ' be 0 and OriginSwap off.
                            LogDetailError(trData, ProcessDetailTable, ProcessID, 147, LineNumber, MaterialID)

                            '</KeyMeasurementPointEmpty>
                            'Change for DE3716 to bring these errors in |si 200|   
                            '</EE_Blend>

                            '<KeyMeasurementPointNotBlank>
                        ElseIf Not String.IsNullOrEmpty(KeyMeasurementPoint.Trim) Then

                            '<ReceiverKMP>
                            If IAEASelectedReceiver AndAlso StrIndexOf(ActionCode, "BDEMJP") <> -1 Then


                                '<ReceiverCat>
                                If (Me.FacilityAttachment_RIS_MT_KMP(ReceiverRIS, CompCodeType, GenericMaterialType, KeyMeasurementPoint) Is Nothing OrElse
                                    Me.FacilityAttachment_RIS_MT_KMP(ReceiverRIS, CompCodeType, GenericMaterialType, KeyMeasurementPoint).Table.Rows.Count = 0) AndAlso
                                    StrIndexOf(NRCCode, "65,75,76") = -1 AndAlso NRCCode <= "83" Then

                                    ' An exact match for this RIS, CompCodeType and material type
                                    ' was not found. The wildcard "*" entry is tried next: with
                                    ' none the line gets 149, with one the detailed check below
                                    ' decides.
                                    blnNotValidKeyMeasurementPoint = False
                                    ' Each lookup is called twice; OrElse stops at Nothing, so
                                    ' Table is never read on a null result.
                                    If Me.FacilityAttachment_RIS_MT_KMP(ReceiverRIS, CompCodeType, GenericMaterialType, "*") Is Nothing OrElse
                                    Me.FacilityAttachment_RIS_MT_KMP(ReceiverRIS, CompCodeType, GenericMaterialType, "*").Table.Rows.Count = 0 Then
                                        LogDetailError(trData, ProcessDetailTable, ProcessID, 149, LineNumber, MaterialID)
                                        blnNotValidKeyMeasurementPoint = False
                                    Else : blnNotValidKeyMeasurementPoint = True
                                    End If
                                Else : blnNotValidKeyMeasurementPoint = True
                                End If
                                '</ReceiverCat>

                                '</ReceiverKMP>
                            End If

                            '<ShipperKMP>
                            If IAEASelectedShipper AndAlso StrIndexOf(ActionCode, "AC") <> -1 Then

                                '<ReceiverCat>
                                If (Me.FacilityAttachment_RIS_MT_KMP(ShipperRIS, CompCodeType, GenericMaterialType, KeyMeasurementPoint) Is Nothing OrElse
                                    Me.FacilityAttachment_RIS_MT_KMP(ShipperRIS, CompCodeType, GenericMaterialType, KeyMeasurementPoint).Table.Rows.Count = 0) AndAlso
                                    StrIndexOf(NRCCode, "65,75,76") = -1 AndAlso NRCCode <= "83" Then

                                    ' Same steps for the shipper side on actions A and C, using
                                    ' the shipper's RIS.
                                    blnNotValidKeyMeasurementPoint = False
                                    If Me.FacilityAttachment_RIS_MT_KMP(ShipperRIS, CompCodeType, GenericMaterialType, "*") Is Nothing OrElse
                                    Me.FacilityAttachment_RIS_MT_KMP(ShipperRIS, CompCodeType, GenericMaterialType, "*").Table.Rows.Count = 0 Then
                                        LogDetailError(trData, ProcessDetailTable, ProcessID, 149, LineNumber, MaterialID)
                                        blnNotValidKeyMeasurementPoint = False
                                    Else : blnNotValidKeyMeasurementPoint = True
                                    End If

                                Else : blnNotValidKeyMeasurementPoint = True
                                End If
                                '</ReceiverCat>

                                '</ShipperKMP>
                            End If


                            'FileType value="FA">An intended construct. If '<StrIndexOf value="65,75,76">No Then (ErrNum="149")
                            If blnNotValidKeyMeasurementPoint AndAlso StrIndexOf(NRCCode, "65,75,76") = -1 AndAlso NRCCode <= "83" Then
                                ' The detailed check uses the shipper RIS on actions A and C and
                                ' the receiver RIS on others. It is given the component code,
                                ' point, activity date and CompCodeType set by ValCompCode, and a
                                ' False result logs 149.
                                If Not Me.FacilityAttachment_RIS_MT_CC_KMP_Date_NoScrapCodes(IIf(StrIndexOf(ActionCode, "AC") <> -1, ShipperRIS, ReceiverRIS), GenericMaterialType, CompCode, KeyMeasurementPoint, ActivityDate, CompCodeType) Then
                                    LogDetailError(trData, ProcessDetailTable, ProcessID, 149, LineNumber, MaterialID)
                                End If
                            End If
                        End If



                        '<KeyMeasurementPointNotBlank StrIndexOf="65,75,76">
                        If Not String.IsNullOrEmpty(KeyMeasurementPoint.Trim) AndAlso (StrIndexOf(NRCCode, "65,75,76") <> -1 OrElse NRCCode > "83") Then
                            ' A point given while the NRC code is 65, 75 or 76, or above "83" as a
                            ' string, gets 152.
                            LogDetailError(trData, ProcessDetailTable, ProcessID, 152, LineNumber, MaterialID)
                        End If
                        '</KeyMeasurementPointNotBlank>
                    End If
                Else

                    '<KeyMeasurementPointCheck>
                    If Not String.IsNullOrEmpty(KeyMeasurementPoint.Trim) AndAlso
                    (Not (IAEASelectedReceiver) OrElse Not (StrIndexOf(ActionCode, "BDEJ") <> -1)) AndAlso
                    (Not (IAEASelectedShipper) OrElse Not (StrIndexOf(ActionCode, "AC") <> -1)) AndAlso Not EEBlendCheck Then
                        ' A point given when the line did not qualify for the IAEA path gets 147,
                        ' but only if no qualifying party matches the action. For example, a
                        ' selected receiver on action B whose RIS has 4 characters misses the IAEA
                        ' path, yet its point passes here.
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 147, LineNumber, MaterialID)
                    End If
                    '</KeyMeasurementPointCheck>

                End If


                '</EE_Blanded>


            End If
            '</EEBlendCompCodeBlank>

            '<EndModule />
        Catch eLS_Err As CyviLio.CyviLio.Obj
            ' Routing and wrapping work as in ValCompCode, with this method's name and message
            ' prefix.
            eLS_Err.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name,
                               System.Reflection.MethodBase.GetCurrentMethod.Name)
            Throw eLS_Err
        Catch ex As Exception
            Dim eLS_Err As CyviLio.CyviLio.Obj = New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name,
                               System.Reflection.MethodBase.GetCurrentMethod.Name, "Transaction ValKeyMeasurementPoint Error: ", ex.Message)
            Throw eLS_Err
        End Try
    End Sub
#End Region
End Class
