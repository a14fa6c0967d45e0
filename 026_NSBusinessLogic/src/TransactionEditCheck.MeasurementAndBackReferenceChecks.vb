' Holds the transaction edit checks for the measurement basis, other key measurement point,
' measurement method, back-reference change digit, back-reference line number, destination company
' code and destination project. Each routine reads the current material line through shared fields
' of the class, such as ActionCode, NRCCode, MeasurementBasis, CorrectionNumber and the shipper
' and receiver role flags. It then records any rule breaks by calling LogDetailError with a
' numeric error code, together with trData, ProcessDetailTable, ProcessID, LineNumber and
' MaterialID. None of the routines returns a value, so errors only accumulate and a single line
' can collect several codes from one routine. Every routine rethrows a CyviLio.Obj after adding
' its routing, and wraps any other exception into a new CyviLio.Obj.
Imports CyviLio
Imports NS_Interface
Imports NS_Utility

Partial Public Class TransactionEditCheck
    Inherits TransactionRulesBase

#Region " ValMeasurementBasis "

    ''' <summary>
    ''' Checks whether a measurement basis may or must be present, depending on which side is the
    ''' IAEA-selected party, the single-letter action code, and whether the material type matches
    ''' the facility attachment for the shipper or receiver RIS.
    ''' </summary>
    Private Sub ValMeasurementBasis()
        Try

            ' A blank CompCode skips every check in this routine, including the receiver B/E check
            ' at the end.
            If CompCode = "" Then
                Exit Sub
            End If

            ' If MeasurementBasis is not supply
            If (IAEASelectedShipper AndAlso "AC".IndexOf(ActionCode) <> -1 AndAlso GenericMaterialType = GetStringValue(get_FacilityAttachment_RIS_MT(Of HeaderData)("MaterialType", ShipperRIS, GenericMaterialType), "MaterialType")) OrElse (IAEASelectedReceiver AndAlso "BDEJM".IndexOf(ActionCode) <> -1 AndAlso GenericMaterialType = GetStringValue(get_FacilityAttachment_RIS_MT(Of HeaderData)("MaterialType", ReceiverRIS, GenericMaterialType), "MaterialType")) AndAlso Not EEBlendCheck Then
                ' In the enclosing If, AndAlso binds tighter than OrElse, so Not EEBlendCheck only
                ' limits the receiver branch. When OriginSwap is set, error 154 is considered only
                ' if a basis was supplied. NRCCode <= "83" is a string comparison, so "9" counts
                ' as above "83" and "100" counts as below it.
                If (Not OriginSwap OrElse (OriginSwap AndAlso MeasurementBasis <> "")) Then
                    If (StrIndexOf(MeasurementBasis, "NLMT") = (-1) AndAlso StrIndexOf(NRCCode, "65,75,76") = (-1)) AndAlso NRCCode <= "83" Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 154, LineNumber, MaterialID)
                    End If
                End If

                ' Error 155 uses the inverse of the NRC condition for 154, so a supplied basis
                ' with NRC code 65, 75, 76 or one above "83" is rejected.
                If MeasurementBasis.Length > 0 AndAlso NRCCode.Length > 0 Then
                    If StrIndexOf(NRCCode, "65,75,76") <> (-1) OrElse NRCCode > "83" Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 155, LineNumber, MaterialID)
                    End If
                End If

                ' And evaluates every operand, which gives the same result here because all
                ' operands are plain Booleans or comparisons.
                If IAEASelectedReceiver And ActionCode = "E" And
                    MeasurementBasis <> "M" Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 156, LineNumber, MaterialID)
                End If
            Else
                ' Outside the IAEA scope, a basis is normally not allowed (error 153). The one
                ' exception is a receiver with action E, which may carry only "M".
                If MeasurementBasis.Length > 0 Then
                    If IAEASelectedReceiver And ActionCode = "E" Then
                        If MeasurementBasis <> "M" Then
                            LogDetailError(trData, ProcessDetailTable, ProcessID, 156, LineNumber, MaterialID)
                        End If
                    Else
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 153, LineNumber, MaterialID)
                    End If
                End If
            End If

            ' Runs whatever the branch above decided, so a receiver E line with basis "T" logs
            ' both 156 and 1849.
            If IAEASelectedReceiver And (ActionCode = "B" Or ActionCode = "E") Then
                If MeasurementBasis = "T" Or MeasurementBasis = "L" Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 1849, LineNumber, MaterialID)
                End If
            End If

        Catch lsEx As CyviLio.Obj
            ' Exceptions that are already CyviLio.Obj keep their identity and gain one routing
            ' entry: the assembly, the declaring type and the method. This builds a call trail as
            ' the exception rises.
            lsEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name,
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name,
            System.Reflection.MethodBase.GetCurrentMethod().Name)
            Throw lsEx
        Catch ex As Exception
            ' Any other exception is replaced, and only its Message is carried into the new
            ' CyviLio.Obj along with this method's location.
            Dim lsEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name,
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name,
            System.Reflection.MethodBase.GetCurrentMethod().Name, "Transaction ValMeasurementBasis Error: ",
            ex.Message)
            Throw lsEx
        End Try
    End Sub

#End Region

#Region " ValOtherKeyMeasurementPoint "

    ''' <summary>
    ''' Validates the secondary key measurement point: whether it is allowed with the basis, whether
    ''' it differs from the primary point, and whether it is active on ActivityDate in the facility
    ''' attachment.
    ''' </summary>
    Private Sub ValOtherKeyMeasurementPoint()
        Try

            Dim IAEAPrimaryExists As Boolean = False
            Dim FacilityPrimaryExists As Boolean = False
            ' TempRow stays Nothing unless an IAEA side is selected, so for non-IAEA lines any
            ' non-empty other point falls through to error 163.
            Dim TempRow As DataRow = Nothing

            ' Patch ALL Action Codes in ALL MSB's.
            If CompCode.Length = 0 Then
                Exit Sub
            End If
            ' A secondary measurement point is only allowed with measurement basis "M".
            If OtherKeyMeasurementPoint.Length <> 0 AndAlso MeasurementBasis <> "M" Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 160, LineNumber, MaterialID)
            End If

            ' Two empty values are equal but are not an error. Only a supplied point that repeats
            ' KeyMeasurementPoint logs 161.
            If OtherKeyMeasurementPoint = KeyMeasurementPoint Then
                If OtherKeyMeasurementPoint.Length <> 0 Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 161, LineNumber, MaterialID)
                End If
            End If

            If Not (String.Equals(String.Empty, OtherKeyMeasurementPoint)) Then
                If IAEASelectedShipper Or IAEASelectedReceiver Then
                    ' The lookup uses the first three characters of RIS, so a shorter RIS throws
                    ' and ends up wrapped by the catch below. IIf evaluates both company codes
                    ' before choosing the IAEA code for CompCodeType "I".
                    TempRow = get_FacilityAttachment_RIS_MT_KMP(Of HeaderData)(RIS.Substring(0, 3), IIf(CompCodeType = "I", IAEACompCode, FacilityCompCode), GenericMaterialType, OtherKeyMeasurementPoint)
                End If

                If TempRow IsNot Nothing Then
                    ' The validity window is inclusive, so an ActivityDate equal to the start or
                    ' end date passes. A missing row is treated the same as an expired one.
                    If ActivityDate < TempRow("KeyMeasurementPointStartDate") OrElse TempRow("KeyMeasurementPointEndDate") < ActivityDate Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 163, LineNumber, MaterialID)
                    End If
                Else
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 163, LineNumber, MaterialID)
                End If
            End If

            ' Applies the same NRC-code exclusion as error 155 in ValMeasurementBasis, here to the
            ' secondary point.
            If OtherKeyMeasurementPoint.Length <> 0 Then
                If StrIndexOf(NRCCode, "65,75,76") <> (-1) OrElse NRCCode > "83" Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 165, LineNumber, MaterialID)
                End If
            End If

        Catch lsEx As CyviLio.Obj
            lsEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name,
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name,
            System.Reflection.MethodBase.GetCurrentMethod().Name)
            Throw lsEx
        Catch ex As Exception
            Dim lsEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name,
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name,
            System.Reflection.MethodBase.GetCurrentMethod().Name, "Transaction ValOtherKeyMeasurementPoint Error: ",
            ex.Message)
            Throw lsEx
        End Try
    End Sub

#End Region

#Region " ValMeasurementMethod "

    ''' <summary>
    ''' Validates the measurement method from MatlRow. Inside the IAEA scope, it must not accompany
    ''' the excluded NRC codes and must be active on ActivityDate. Outside that scope, it must be
    ''' blank.
    ''' </summary>
    Private Sub ValMeasurementMethod()
        Try

            Dim V_MeasurementMethod As String = GetStringValue(MatlRow, "MeasurementMethod")
            ' The material-type lookup runs before the CompCode guard, so it executes even when
            ' the routine then exits early.
            Dim tMaterialtype As String = FacilityAttachment_RIS_MT("MaterialType", RIS, GenericMaterialType)

            ' Patch ALL Action Codes in ALL MSB's.
            If CompCode.Length = 0 Then
                Exit Sub
            End If

            ' Unlike ValMeasurementBasis, this condition uses RIS for both sides and tests
            ' substring containment of GenericMaterialType rather than equality.
            If (IAEASelectedShipper AndAlso "AC".IndexOf(ActionCode) <> (-1) AndAlso tMaterialtype.IndexOf(GenericMaterialType) <> (-1)) OrElse (IAEASelectedReceiver AndAlso "BDEJM".IndexOf(ActionCode) <> (-1) AndAlso tMaterialtype.IndexOf(GenericMaterialType) <> (-1)) Then
                ' Trim makes a whitespace-only method count as absent.
                If Not String.IsNullOrEmpty(Trim(V_MeasurementMethod)) Then
                    If StrIndexOf(NRCCode, "65,75,76") <> (-1) OrElse NRCCode > "83" Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 170, LineNumber, MaterialID)
                    End If
                End If

                ' Date Checks on Measurement Method
                If IAEAAttached(RIS, ActivityDate) Then
                    ' Date checks apply only when IAEAAttached reports an attachment for RIS on
                    ' ActivityDate. The lookup is keyed by the RIS prefix, CompCodeType, material
                    ' type, KeyMeasurementPoint and MeasurementBasis, so a change to any of these
                    ' can make the row disappear and log 168.
                    Dim TempRow As DataRow = get_FacilityAttachment_RIS_MT_KMP_MM(Of HeaderData)(RIS.Substring(0, 3), CompCodeType, GenericMaterialType, KeyMeasurementPoint, MeasurementBasis)

                    If TempRow IsNot Nothing Then
                        If ActivityDate < TempRow("MeasurementMethodStartDate") OrElse TempRow("MeasurementMethodEndDate") < ActivityDate Then
                            LogDetailError(trData, ProcessDetailTable, ProcessID, 168, LineNumber, MaterialID)
                        End If
                    Else
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 168, LineNumber, MaterialID)
                    End If
                End If
            Else
                ' Any non-blank method outside the IAEA scope logs 170, the same code used for
                ' excluded NRC codes above.
                If Trim(V_MeasurementMethod) <> "" Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 170, LineNumber, MaterialID)
                End If
            End If

        Catch lsEx As CyviLio.Obj
            lsEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name,
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name,
            System.Reflection.MethodBase.GetCurrentMethod().Name)
            Throw lsEx
        Catch ex As Exception
            Dim lsEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name,
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name,
            System.Reflection.MethodBase.GetCurrentMethod().Name, "Transaction ValMeasurementMethod Error: ",
            ex.Message)
            Throw lsEx
        End Try
    End Sub

#End Region

#Region " ValBackReferenceChangeDigit "

    ''' <summary>
    ''' Validates the back-reference change digit. The first block applies to NRC, IAEA or
    ''' single-side parties and checks the characters and whether the digit must be present. The
    ''' second block applies to every line and ties the digit to the action code, the correction
    ''' number and the back-reference line number.
    ''' </summary>
    Private Sub ValBackReferenceChangeDigit()
        Try

            ' Patch ALL Action Codes in ALL MSB's.

            If (NRCShipper AndAlso StrIndexOf(ActionCode, "CMIP") <> (-1)) OrElse (NRCReceiver AndAlso String.Equals(ActionCode, "D")) OrElse
                (IAEASelectedShipper OrElse IAEASelectedReceiver) OrElse (ForReceiver AndAlso Not ForShipper) OrElse (ForShipper AndAlso Not ForReceiver) Then
                If Not String.IsNullOrEmpty(BackReferenceChangeDigit.Trim()) Then
                    ' Each offending character logs its own 173, so "A-#" logs 173 twice. Inner
                    ' spaces also fail Char.IsLetterOrDigit.
                    For intStringLoop As Integer = 0 To (BackReferenceChangeDigit.Length - 1) Step 1
                        If Not Char.IsLetterOrDigit(Char.Parse(BackReferenceChangeDigit.Substring(intStringLoop, 1))) Then
                            LogDetailError(trData, ProcessDetailTable, ProcessID, 173, LineNumber, MaterialID)
                        End If
                    Next

                    ' Without a correction number, NRC parties may use only letters: each digit
                    ' logs 176, so "A1" logs it once.
                    If String.IsNullOrEmpty(CorrectionNumber.Trim()) Then
                        If (NRCShipper OrElse NRCReceiver) Then
                            For intStringLoop As Integer = 0 To (BackReferenceChangeDigit.Length - 1) Step 1
                                If (Char.IsDigit(Char.Parse(BackReferenceChangeDigit.Substring(intStringLoop, 1)))) Then
                                    LogDetailError(trData, ProcessDetailTable, ProcessID, 176, LineNumber, MaterialID)
                                End If
                            Next
                        End If
                    End If
                Else
                    ' A blank digit is required to be filled for IAEA parties on actions D and C
                    ' (error 175).
                    If ((IAEASelectedShipper OrElse IAEASelectedReceiver) AndAlso (ActionCode = "D")) OrElse ((IAEASelectedShipper OrElse IAEASelectedReceiver) AndAlso (ActionCode = "C")) Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 175, LineNumber, MaterialID)
                    End If

                    ' And / Or here evaluate every operand. The result is the same because all
                    ' operands are Booleans.
                    If (NRCReceiver AndAlso String.Equals(ActionCode, "D")) OrElse (NRCReceiver AndAlso String.Equals(ActionCode, "M") AndAlso Not String.IsNullOrEmpty(CorrectionNumber.Trim())) OrElse (NRCShipper AndAlso String.Equals(ActionCode, "C")) OrElse (((ForReceiver And Not ForShipper) OrElse (ForShipper And Not ForReceiver)) And (StrIndexOf(ActionCode, "CD") <> (-1))) Then
                        '-- NRC Redesign  identified in after rev 1.1.1.0
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 177, LineNumber, MaterialID)
                    End If

                    ' Incorrect Data Elements in Top Level
                    ' BSC Scenarios: Transaction-Invalid BSC 292
                    If Not String.IsNullOrEmpty(CorrectionNumber.Trim()) Then
                        ' Only reached when the digit is blank but a correction number exists:
                        ' special nuclear material exchanged with a DOE counterparty logs 178.
                        If IsSpecialNuclearMaterial(GenericMaterialType, IsotopeWeight, ElementWeight) And ((ForReceiver AndAlso DOEShipper) OrElse (ForShipper AndAlso DOEReceiver)) Then
                            LogDetailError(trData, ProcessDetailTable, ProcessID, 178, LineNumber, MaterialID)
                        End If
                    End If
                End If

                ' A digit without a correction number also logs 178. For an NRC party, this is in
                ' addition to any 176 from the digit loop above.
                If String.IsNullOrEmpty(CorrectionNumber.Trim()) AndAlso Not String.IsNullOrEmpty(BackReferenceChangeDigit.Trim()) Then
                    '-- Added on 1.1.1.3
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 178, LineNumber, MaterialID)
                End If
            End If

            ' Checked for every party: the digit is rejected on A, B, E, J, P and S (171), needs a
            ' correction number on M and I (172), and needs a back-reference line number (174).
            If Not String.IsNullOrEmpty(BackReferenceChangeDigit.Trim()) Then
                If (StrIndexOf(ActionCode, "ABEJPS") <> (-1)) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 171, LineNumber, MaterialID)
                End If

                If String.IsNullOrEmpty(CorrectionNumber.Trim()) Then
                    If StrIndexOf(ActionCode, "MI") <> (-1) Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 172, LineNumber, MaterialID)
                    End If
                End If

                If String.IsNullOrEmpty(BackReferenceLineNumber.Trim()) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 174, LineNumber, MaterialID)
                End If
            End If

        Catch lsEx As CyviLio.Obj
            lsEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name,
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name,
            System.Reflection.MethodBase.GetCurrentMethod().Name)
            Throw lsEx
        Catch ex As Exception
            Dim lsEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name,
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name,
            System.Reflection.MethodBase.GetCurrentMethod().Name, "Transaction ValBackReferenceChangeDigit Error: ",
            ex.Message)
            Throw lsEx
        End Try
    End Sub

#End Region

#Region " ValBackReferenceLineNumber "

    Private Sub ValBackReferenceLineNumber()
        Try
            ' Patch ALL Action Codes in ALL MSB's.
            ' Also User selects only Action Code "C" from Full Screen.
            If ((NRCShipper OrElse (ForShipper AndAlso Not ForReceiver) OrElse IAEASelectedShipper) AndAlso StrIndexOf(ActionCode, "CMIP") <> (-1)) OrElse ((NRCReceiver OrElse (ForReceiver AndAlso Not ForShipper) OrElse IAEASelectedReceiver) AndAlso String.Equals(ActionCode, "D")) Then
                If Not String.IsNullOrEmpty(BackReferenceLineNumber.Trim()) Then
                    ' StringIsBetween is given the bounds "0" and "99". A value that fails it logs
                    ' 181.
                    If Not (StringIsBetween(BackReferenceLineNumber, "", "0", "99")) Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 181, LineNumber, MaterialID)
                    End If
                Else
                    ' IAEA receivers on D and IAEA shippers on C must supply a line number (183).
                    ' NRC parties on the same actions get 184 below.
                    If (IAEASelectedReceiver AndAlso (ActionCode = "D")) OrElse (IAEASelectedShipper AndAlso (ActionCode = "C")) Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 183, LineNumber, MaterialID)
                    End If

                    If (NRCReceiver AndAlso (ActionCode = "D")) OrElse (NRCShipper AndAlso (ActionCode = "C")) Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 184, LineNumber, MaterialID)
                    End If

                    ' Incorrect Data Elements in Top Level
                    ' BSC Scenarios: Transaction-Invalid BSC 292
                    If (Not String.IsNullOrEmpty(CorrectionNumber.Trim())) AndAlso (IsSpecialNuclearMaterial(GenericMaterialType, IsotopeWeight, ElementWeight)) AndAlso ((ForReceiver AndAlso DOEShipper) OrElse (ForShipper AndAlso DOEReceiver)) Then
                        ' Same special-material and DOE-counterparty rule as error 178 in
                        ' ValBackReferenceChangeDigit, reported here as 185.
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 185, LineNumber, MaterialID)
                    End If
                End If

                '-- Added on 1.1.1.3
                If String.IsNullOrEmpty(CorrectionNumber.Trim()) AndAlso Not String.IsNullOrEmpty(BackReferenceLineNumber.Trim()) Then
                    ' The correction number and back-reference line number must be both present or
                    ' both absent. Either one alone logs 185, so a blank line number can log 185
                    ' twice when the special-material check above also fires.
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 185, LineNumber, MaterialID)
                ElseIf Not String.IsNullOrEmpty(CorrectionNumber.Trim()) AndAlso String.IsNullOrEmpty(BackReferenceLineNumber.Trim()) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 185, LineNumber, MaterialID)
                End If
            End If

            If Not String.IsNullOrEmpty(BackReferenceLineNumber.Trim()) Then
                If (StrIndexOf(ActionCode, "ABEJPS") <> (-1)) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 179, LineNumber, MaterialID)
                End If

                If String.IsNullOrEmpty(CorrectionNumber.Trim()) Then
                    If (StrIndexOf(ActionCode, "MI") <> -1) Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 180, LineNumber, MaterialID)
                    End If
                End If

                If String.IsNullOrEmpty(BackReferenceChangeDigit.Trim()) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 182, LineNumber, MaterialID)
                End If
            End If
        Catch lsEx As CyviLio.Obj
            lsEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name,
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name,
            System.Reflection.MethodBase.GetCurrentMethod().Name)
            Throw lsEx
        Catch ex As Exception
            Dim lsEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name,
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name,
            System.Reflection.MethodBase.GetCurrentMethod().Name, "Transaction ValBackReferenceLineNumber Error: ",
            ex.Message)
            Throw lsEx
        End Try
    End Sub

#End Region

#Region " ValToCompCode "

    ''' <summary>
    ''' Checks whether ToCompCode from MatlRow may or must be present, based on ActionCode and
    ''' NRCCode.
    ''' </summary>
    Private Sub ValToCompCode()
        Try
            Dim V_VToCompCode As String = GetStringValue(MatlRow, "ToCompCode")

            ' Patch ALL Action Codes in ALL MSB's.
            If V_VToCompCode.Length <> 0 Then
                ' A supplied ToCompCode is rejected for action I, and for action M with NRC code
                ' 76, 77 or 65.
                If (ActionCode = "M" AndAlso StrIndexOf(NRCCode, "76,77,65") <> (-1)) OrElse ActionCode = "I" Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 238, LineNumber, MaterialID)
                End If
            End If
            If (V_VToCompCode.Length = 0) Then
                ' A blank ToCompCode is an error except for I, and for M with an NRC code outside
                ' that list. For example, M with "10" passes, M with "76" logs 241, and A logs
                ' 241.
                If Not (ActionCode = "M" AndAlso StrIndexOf(NRCCode, "76,77,65") = (-1)) AndAlso ActionCode <> "I" Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 241, LineNumber, MaterialID)
                End If
            End If
            If (IAEASelectedShipper AndAlso (StrIndexOf(ActionCode, "AC") <> (-1))) OrElse (IAEASelectedReceiver AndAlso (StrIndexOf(ActionCode, "BDEJMP") <> (-1))) Then
                V_VToCompCode = ""
            End If

        Catch lsEx As CyviLio.Obj
            lsEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name,
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name,
            System.Reflection.MethodBase.GetCurrentMethod().Name)
            Throw lsEx
        Catch ex As Exception
            Dim lsEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name,
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name,
            System.Reflection.MethodBase.GetCurrentMethod().Name, "Transaction ValToCompCode Error: ",
            ex.Message)
            Throw lsEx
        End Try
    End Sub
    ''' <summary>
    ''' Validates ToProject against owner code, party categories, the project table and action code.
    ''' It runs only when both the shipper and receiver RIS are valid.
    ''' </summary>
    Private Sub ValToProject()
        Try
            If Not NotValidShipperRIS AndAlso Not NotValidReceiverRIS Then
                ' Substring(3, 1) reads the fourth RIS character, which is why each side first
                ' requires a length of exactly 4. Otherwise that side only needs a category
                ' outside V/W for the missing-project error to apply.
                If ToProject.Length = 0 AndAlso OwnerCode = "G" _
                        AndAlso (StrIndexOf(ReceiverCategory, "VW") = (-1) _
                      OrElse (ReceiverRIS.Length = 4 AndAlso StrIndexOf(ReceiverRIS.Substring(3, 1), "HILAGR") = (-1) _
                              AndAlso ForReceiver AndAlso StrIndexOf(ActionCode, "BDE") = (-1))) _
                     AndAlso (StrIndexOf(ShipperCategory, "VW") = (-1) OrElse (ShipperRIS.Length = 4 _
                              AndAlso StrIndexOf(ShipperRIS.Substring(3, 1), "HILAGR") = (-1) AndAlso ForShipper _
                              AndAlso StrIndexOf(ActionCode, "AC") = (-1))) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 242, LineNumber, MaterialID)
                End If
                ' A ToProject from a non-"G" owner is rejected unless the action is P or the line
                ' is a matching shipper A/C or receiver B/D/E/J.
                If ToProject.Length <> 0 AndAlso OwnerCode <> "G" AndAlso
                        ActionCode <> "P" AndAlso
                        ((Not ForShipper AndAlso StrIndexOf(ActionCode, "AC") = (-1)) OrElse (Not ForReceiver AndAlso StrIndexOf(ActionCode, "BDEJ") = (-1))) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 242, LineNumber, MaterialID)
                End If
                If ToProject.Length <> 0 Then
                    ' ValueDoesNotExistsInProjectNumber checks the value against "Project". Only a
                    ' non-empty ToProject is looked up.
                    If ValueDoesNotExistsInProjectNumber("Project", ToProject, "") Then
                        LogDetailError(trData, ProcessDetailTable, ProcessID, 243, LineNumber, MaterialID)
                    End If
                End If

                '-- Added for compliance with Standard Nuclear Material Control & Accountability
                '-- If  Material going to military placed into production switch to Muntions Claims or Sale
                If ToProject.Length <> 0 AndAlso NRCCode.Length <> 0 AndAlso StrIndexOf(ReceiverCategory, "VW") <> (-1) Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 245, LineNumber, MaterialID)
                End If

                '-- Because this to project is Receiver Designation==>>FA addendum 2.
                If (ToProject <> "R50000000G" AndAlso ForReceiver AndAlso StrIndexOf(ActionCode, "BDEJ") <> -1) OrElse
                  (ForShipper AndAlso StrIndexOf(ActionCode, "AC") <> -1) OrElse
                  (ToProject = "R50000000G" AndAlso
                        Not ForReceiver AndAlso
                        Not ForShipper AndAlso
                        OwnerCode = "G") Then
                    ' The shipper A/C clause does not depend on ToProject. An empty ToProject also
                    ' differs from "R50000000G", so a receiver on B/D/E/J logs 246 even when no
                    ' project is given.
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 246, LineNumber, MaterialID)
                End If

                ' Same to Project and Project, throw error
                If Not String.IsNullOrEmpty(ToProject.Trim()) AndAlso ToProject = Project Then
                    ' Trim guards only against blank input. The equality test itself compares the
                    ' untrimmed values.
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 247, LineNumber, MaterialID)
                End If

                '-- Added for compliance with Standard Nuclear Material Control & Accountability
                '-- If  action code = "P" to project = "R50000000G"
                If ToProject = "R50000000G" AndAlso ActionCode = "P" Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 248, LineNumber, MaterialID)
                End If
            End If

        Catch lsEx As CyviLio.Obj
            lsEx.AddRouting(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name,
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name,
            System.Reflection.MethodBase.GetCurrentMethod().Name)
            Throw lsEx
        Catch ex As Exception
            Dim lsEx As New CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name,
            System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name,
            System.Reflection.MethodBase.GetCurrentMethod().Name, "Transaction ValToProject Error: ",
            ex.Message)
            Throw lsEx
        End Try
    End Sub

#End Region

End Class
