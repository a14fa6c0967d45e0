' Header-level edit checks for a transaction, each a private method that reads the header values
' held by this partial class and its TransactionRulesBase parent and logs failures through
' LogHeaderError under a numeric edit-check code. The code keeps going after each LogHeaderError
' call, so one method can log several codes in a single pass. Three of the methods return at once
' when NotValidShipperRIS or NotValidReceiverRIS is set, so their checks run only once both RIS
' values have passed. Lookups use DataTable.Select filters against the static data, RIS and INMTS
' tables, and string values in those filters go through FilterLiteral. Each validation method
' wraps its errors in CyviLio.CyviLio.Obj, and adds routing to errors that already have that type.
Partial Public Class TransactionEditCheck
    Inherits TransactionRulesBase

#Region "Transaction Edit Checks"

#Region "Edit checks for Header"

    ''' <summary>
    ''' Checks the declared NumberofLines against the action code and the material rows. It covers
    ''' which actions need lines (309), which forbid them (310), whether the count matches the
    ''' TRANSACTIONMATERIAL rows for this VersionID (311), the zero-line rules for each action (312
    ''' to 320), and the reversal/correction codes 628 and 639.
    ''' </summary>
    Private Sub ValNumberOfLines()
        Try
            'Do not perform 'Edit checks' , if either of shipperRIS or ReceiverRIS has Errors.
            If NotValidShipperRIS = True Then Exit Sub
            ' Both RIS guards come first, so none of the checks below run, and nothing is logged,
            ' while either RIS is already in error.
            If NotValidReceiverRIS = True Then Exit Sub

            ' 309 applies to actions matched in AEJIPS. It applies to action M only when
            ' TransactionConciseNotes has no row for this VersionID, so an M that carries a
            ' concise note may have zero lines.
            If StrIndexOf(ActionCode, "AEJIPS") <> -1 OrElse _
                ((trData.Tables("TransactionConciseNotes").Select("VersionID = " & VersionID.ToString).Length = 0) AndAlso String.Equals(ActionCode, "M")) Then

                '309	Error		Number of Lines must be entered ( for any Action).
                If NumberofLines = 0 Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 309)
                End If
            End If

            ' Actions matched in NTU are the reverse case: any non-zero line count logs 310.
            If StrIndexOf(ActionCode, "NTU") <> -1 Then
                '310	Error		Nil Transaction must not have Number of Lines
                If NumberofLines <> 0 Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 310)
                End If
            End If

            ' The count check 311 runs only when GeneratedDetailLines is blank after trimming.
            ' Example: NumberofLines 3 with two TRANSACTIONMATERIAL rows for the version logs 311.
            ' The sort order passed to Select does not change the count.
            If String.IsNullOrEmpty(GeneratedDetailLines.Trim()) Then
                Dim actualNumberOfLines As Integer = trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & VersionID.ToString(), "VersionID, LineNumber").Length()

                If Not (NumberofLines = actualNumberOfLines) Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 311)
                End If
            End If

            ' Codes 312 to 320 apply only to zero-line headers. A header with lines goes to the
            ' else branch instead, where actions matched in RXY log 628.
            If NumberofLines = 0 Then
                If String.Equals(ActionCode, "B") Then

                    '312	Error		Balances cannot be sent using DS category
                    If StrIndexOf(ShipperCategory, "9D") <> -1 Then
                        LogHeaderError(trData, ProcessDetailTable, ProcessID, 312)
                    End If

                    '313	Error		H-L Balances must be paired except from shippers 
                    If String.Equals(ActionCode, "B") Then
                        ' PadRight(4) makes sure Substring(3, 1) has a fourth character to read,
                        ' so a RIS shorter than four characters yields a space rather than an
                        ' exception. 313 needs that fourth character to match HL, the RISs to be
                        ' unpaired, the header not for the shipper, and a receiver category not
                        ' matched in VW.
                        If StrIndexOf(ShipperRIS.PadRight(4).Substring(3, 1), "HL") <> -1 _
                                AndAlso Not PairedRISs _
                                AndAlso Not ForShipper _
                                AndAlso StrIndexOf(ReceiverCategory, "VW") = -1 Then
                            LogHeaderError(trData, ProcessDetailTable, ProcessID, 313)
                        End If
                    End If

                    '314	Error		G/S cannot be used for balances
                    If StrIndexOf(TiCode, "FDGSER") <> -1 Then
                        LogHeaderError(trData, ProcessDetailTable, ProcessID, 314)
                    End If

                    '315	Error		Activity for RUK against HNF 
                    If String.Equals(ShipperRIS, ReceiverRIS) AndAlso _
                    String.Equals(ForAccount, ToAccount) AndAlso _
                    Not String.Equals(ShipperRIS, ForAccount) Then
                        LogHeaderError(trData, ProcessDetailTable, ProcessID, 315)
                    End If

                    '316	Error		OJ data cannot be for shipper only 
                    If ForShipper AndAlso Not ForReceiver Then
                        LogHeaderError(trData, ProcessDetailTable, ProcessID, 316)
                    End If

                    '317	Error		Balance cannot include an IAEA Selected Receiver 
                    If IAEASelectedReceiver Then
                        LogHeaderError(trData, ProcessDetailTable, ProcessID, 317)
                    End If

                End If

                '318	Error		CD Must be for different RIS
                If Not StrIndexOf(ActionCode, "CD") = -1 Then
                    ' 318 needs both sides on the same RIS and a letter as the correction number;
                    ' a digit correction number passes.
                    If String.Equals(ShipperRIS, ReceiverRIS) AndAlso _
                    Char.IsLetter(CorrectionNumber) Then
                        LogHeaderError(trData, ProcessDetailTable, ProcessID, 318)
                    End If
                End If

                '319	Error		Receiver Category cannot be DS for Receipt 
                If String.Equals(ActionCode, "C") Then
                    If StrIndexOf(ReceiverCategory, "D9") <> -1 Then
                        LogHeaderError(trData, ProcessDetailTable, ProcessID, 319)
                    End If
                End If

                '320	Error		Shipper Category cannot be DS 
                If String.Equals(ActionCode, "D") Then
                    If StrIndexOf(ShipperCategory, "D9") <> -1 Then
                        LogHeaderError(trData, ProcessDetailTable, ProcessID, 320)
                    End If
                End If

            Else
                ' Reached only when NumberofLines is non-zero.
                If StrIndexOf(ActionCode, "RXY") <> -1 Then
                    'Edit check 628 Error: Reversal/Correction from NonReport Date into a new period: Process Obligation Activities.
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 628)
                End If
            End If

            ' This check does not depend on the line count. An action matched in RXY with no
            ' TRANSACTIONOBLIGATIONMATERIAL rows for this VersionID logs 639. A zero-line RXY can
            ' therefore log 639 alone, while one with lines can log both 628 and 639.
            If StrIndexOf(ActionCode, "RXY") <> -1 Then
                If trData.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & VersionID.ToString(), "VersionID, LineNumber").Length = 0 Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 639)
                End If
            End If
        Catch tex As CyviLio.CyviLio.Obj
            ' An error that is already a CyviLio.CyviLio.Obj gets this assembly, class and method
            ' added as routing and is rethrown, so the chain of callers builds up on one object.
            tex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Throw tex
        Catch ex As Exception
            ' Any other exception is wrapped in a new CyviLio.CyviLio.Obj with the same routing
            ' fields, a method-specific prefix and the original message.
            Dim errObj As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "Transaction ValNumOflines Error: ", ex.Message)
            Throw errObj
        End Try
    End Sub

    ''' <summary>
    ''' Validates TiCode against static data and the action code, and pairs TI code F with owner
    ''' code J. Unlike the RIS-dependent checks, it runs whatever the RIS flags are.
    ''' </summary>
    Private Sub ValTICode()

        Try

            ' 321 fires when StaticDataTable has no 'TI CODES' row whose IDCODE equals TiCode, so
            ' a blank TI code is also rejected unless a row with a blank IDCODE exists.
            If StaticDataTable.Select("FIELDNAME = 'TI CODES' and IDCODE = '" & FilterLiteral(TiCode) & "'").Length = 0 Then
                '321	Error		Invalid TI Code
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 321)
            End If

            ' For actions matched in MIPNTURXY, any non-blank TI code logs 323. Action S gets its
            ' own code, 585, for the same condition.
            If StrIndexOf(ActionCode, "MIPNTURXY") <> -1 _
               AndAlso Not String.IsNullOrEmpty(TiCode.Trim()) Then
                '323	Error		TI Code must not be entered
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 323)
            End If

            If String.Equals(ActionCode, "S") Then
                If Not String.IsNullOrEmpty(TiCode.Trim()) Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 585)
                End If
            End If

            ' 669 ties TI code F to owner code J; F with any other owner code is logged.
            If TiCode = "F" And OwnerCode <> "J" Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 669)
            End If
        Catch tex As CyviLio.CyviLio.Obj
            tex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Throw tex
        Catch ex As Exception
            Dim errObj As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "Transaction ValTICode Error: ", ex.Message)
            Throw errObj
        End Try

    End Sub

    ''' <summary>
    ''' Checks TransferAuthority in three ways. It checks the DS prefix with TI code E (394), the
    ''' RTD prefix for a transfer between two different RISs flagged for both shipper and receiver
    ''' (396), and whether an authority known to INMTS is valid on ActivityDate (562).
    ''' </summary>
    Private Sub ValTransferAuthority()
        Try
            'Do not perform 'Edit checks' , if either of shipperRIS or ReceiverRIS has Errors.
            If NotValidShipperRIS = True Then Exit Sub
            If NotValidReceiverRIS = True Then Exit Sub

            '394	Error		DS can only be used for DS-EU Transfers
            If String.Equals(TransferAuthority.PadRight(2).Substring(0, 2), "DS") _
            AndAlso String.Equals(TiCode, "E") Then
                If StrIndexOf(TransferAuthority, "DSEUDS25,DSEUDS38,DSEUDS4,DSINDS3") = -1 Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 394)
                End If
            End If

            '396	Error		Invalid transfer authority for this RIS 
            If ForReceiver AndAlso _
               ForShipper AndAlso _
               Not String.Equals(ShipperRIS, ReceiverRIS) Then
                ' A non-RTD authority always logs 396. An RTD one logs it only when
                ' ValueDoesNotExistsInINMTS reports it absent with no date given and samsdb is
                ' off.
                If Not String.Equals(TransferAuthority.PadRight(3).Substring(0, 3), "RTD") Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 396)
                Else
                    If ValueDoesNotExistsInINMTS(TransferAuthority, Nothing) AndAlso Not samsdb Then
                        LogHeaderError(trData, ProcessDetailTable, ProcessID, 396)
                    End If
                End If
            End If

            '562	Error: Invalid Other Reference Number for Activity Date 
            If Not String.IsNullOrEmpty(TransferAuthority.Trim()) Then
                If Not samsdb Then ' Skip this edit during SAMS conversion
                    If Not (ValueDoesNotExistsInINMTS(TransferAuthority, Nothing)) Then
                        If ValueDoesNotExistsInINMTS(TransferAuthority, ActivityDate) Then
                            LogHeaderError(trData, ProcessDetailTable, ProcessID, 562)
                        End If
                    End If
                End If
            End If

        Catch tex As CyviLio.CyviLio.Obj
            tex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Throw tex
        Catch ex As Exception
            Dim errObj As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "Transaction ValTransferAuthority Error: ", ex.Message)
            Throw errObj
        End Try
    End Sub

    ''' <summary>
    ''' To validate SpecialIAEA Code.
    ''' </summary>
    Private Sub ValSpecialIAEACode()

        Try

            'Do not perform 'Edit checks' , if either of shipperRIS or ReceiverRIS has Errors.
            If NotValidShipperRIS = True Then Exit Sub
            If NotValidReceiverRIS = True Then Exit Sub

            ' The special IAEA code is read from HeaderRow rather than from a property. Each short
            ' name comes from the first RISTable row that matches its RIS.
            Dim strSpecialIAEACode As String = GetStringValue(HeaderRow, "SpecialIAEACode")
            Dim strShipperShortName As String = RISTable.Select("RIS = '" & FilterLiteral(ShipperRIS) & "'")(0)("ShortName").ToString()
            Dim strReceiverShortName As String = RISTable.Select("RIS = '" & FilterLiteral(ReceiverRIS) & "'")(0)("ShortName").ToString()
            If (strReceiverShortName.Substring(0, 3) = "RUK" OrElse strShipperShortName.Substring(0, 3) = "RUK") _
                AndAlso (ProcessPeriod > 199103 OrElse (ProcessPeriod > 199102 AndAlso (("ELW".IndexOf(ShipperCategory) <> -1 AndAlso ReceiverCategory = "I") OrElse (ShipperCategory = "I" AndAlso "ELW".IndexOf(ReceiverCategory) <> -1)))) Then

                '412	Error		SPECIAL IAEA CODE must be entered for reports with period code 9103 and later
                Dim foundRows() As DataRow
                foundRows = StaticDataTable.Select("FIELDNAME ='SPECIAL IAEA CODE' and IDCODE ='" & FilterLiteral(ProcessCode) & "'")
                ' 412 is skipped when StaticDataTable lists ProcessCode under 'SPECIAL IAEA CODE',
                ' or when both RISs start with R. The plain Or evaluates both Substring calls.
                If String.IsNullOrEmpty(strSpecialIAEACode.Trim()) _
                    AndAlso (foundRows Is Nothing OrElse foundRows.Length = 0) _
                    AndAlso (Not ShipperRIS.Substring(0, 1) = "R" Or Not ReceiverRIS.Substring(0, 1) = "R") Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 412)
                End If

                '414	Error		SPECIAL IAEA CODE NR must be used, if receiving/Shipping category is IR.
                If StrIndexOf(strSpecialIAEACode, "NR") = -1 Then
                    ' 414: when NR is not in the special code, a category that StrIndexOf matches
                    ' in IR on either side logs an error.
                    If StrIndexOf(ReceiverCategory, "IR") <> -1 OrElse StrIndexOf(ShipperCategory, "IR") <> -1 Then
                        LogHeaderError(trData, ProcessDetailTable, ProcessID, 414)
                    End If

                End If

                '415	Error		SPECIAL IAEA CODE NR must not be used, if receiving/shipping = IR
                If Not String.IsNullOrEmpty(strSpecialIAEACode.Trim()) Then

                    ' 415 uses String.IndexOf on IR, so each side counts when its category is I, R
                    ' or IR. Both sides must match, unlike 414, where either side is enough.
                    If "IR".IndexOf(ReceiverCategory) <> -1 AndAlso Not "IR".IndexOf(ShipperCategory) = -1 Then
                        'Instead of index "ELW" index "IR" is checked.
                        LogHeaderError(trData, ProcessDetailTable, ProcessID, 415)
                    End If

                End If

                '416	Error		SPECIAL IAEA CODE must not be R on an RUS-IAEA or RUK-IAEA transfer 
                If strSpecialIAEACode = "R" Then
                    ' 416 applies only to a special code of exactly R, and fires when either side
                    ' is an IAEA selected RIS.
                    If IAEASelectedReceiver OrElse IAEASelectedShipper Then
                        'Instead of RUS and RUK checl both the Receiver and Shipper is IAEA
                        LogHeaderError(trData, ProcessDetailTable, ProcessID, 416)
                    End If
                End If

            Else
                '413	Error		SPECIAL IAEA CODE must not be entered, if reporting period is less than 9103
                If Not String.IsNullOrEmpty(strSpecialIAEACode.Trim()) Then
                    ' Outside the qualifying periods and RUK short names, any non-blank special
                    ' code is rejected.
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 413)
                End If

            End If

        Catch tex As CyviLio.CyviLio.Obj
            tex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Throw tex
        Catch ex As Exception
            Dim errObj As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "Transaction ValSpecialIAEACode Error: ", ex.Message)
            Throw errObj
        End Try

    End Sub

    ''' <summary>
    ''' Edit check 417
    ''' </summary>
    Private Sub ValActivityDate()
        ' Comparing ActivityDate with Nothing compares it with the default Date value. So 417
        ' fires only when the date was never set and the header has no concise note flag; with a
        ' flag, an unset date passes.
        Try
            Dim conciseNoteFlag As String = GetStringValue(HeaderRow, "ConciseNoteFlag")
            '417	Error		ACTIVITY DATE must be entered  
            If ActivityDate = Nothing AndAlso conciseNoteFlag.Length = 0 Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 417)
            End If

            '420	Error		Activity Date must not be after Workdate
            If ActivityDate > WorkDate Then
                ' An unset date is earlier than any WorkDate, so 417 and 420 never fire together.
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 420)
            End If

        Catch tex As CyviLio.CyviLio.Obj
            tex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Throw tex
        Catch ex As Exception
            Dim errObj As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "Transaction ValActivityDate Error: ", ex.Message)
            Throw errObj
        End Try
    End Sub

    ''' <summary>
    ''' Validates LicenseNumber only for one-sided transactions with action A, or action C carrying
    ''' lines. It updates IsValidOtherReferenceDate and IsValidLicenseNumberDate as it goes. The 600
    ''' check at the end covers headers that are for neither side.
    ''' </summary>
    Private Sub ValLicenseNumber()
        Dim rowINMTS As DataRow
        Dim rowOM As DataRow

        Try
            ' The two Or'd clauses amount to an exclusive or, so a header for both sides or for
            ' neither skips straight to the 600 check.
            If (ForShipper And Not ForReceiver) Or (ForReceiver And Not ForShipper) Then
                If String.Equals(ActionCode, "A") OrElse _
                    (String.Equals(ActionCode, "C") AndAlso NumberofLines <> 0) Then

                    ' Edit Check 385 & 386 are no longer performed for the shipper because the shipper is never in INMTS file. 
                    If (Not IsValidLicenseNumberDate OrElse String.IsNullOrEmpty(LicenseNumber.Trim())) OrElse samsdb Then
                        ' Outside SAMS conversion, 425 covers an invalid or blank license and 535
                        ' covers a valid license whose date failed. During conversion, only a
                        ' blank license logs 425.
                        If Not samsdb Then ' Skip this edit during SAMS conversion
                            If Not IsValidLicenseNumber OrElse String.IsNullOrEmpty(LicenseNumber.Trim()) Then
                                LogHeaderError(trData, ProcessDetailTable, ProcessID, 425)
                            Else
                                LogHeaderError(trData, ProcessDetailTable, ProcessID, 535)
                            End If
                        ElseIf String.IsNullOrEmpty(LicenseNumber.Trim()) Then
                            LogHeaderError(trData, ProcessDetailTable, ProcessID, 425)
                        End If
                    Else
                        'Edit check 1851 Error        If From Russia Category G/D/S the license number must not be 'GEN-LIC'.
                        If Left(ShipperRIS, 1) = "R" And Left(ReceiverRIS, 1) <> "R" _
                            And LicenseNumber = "GEN-LIC" _
                            And (MaterialType = "20" Or MaterialType = "70") _
                            And ElementWeight >= 100000 Then
                            If CompCode = "375" _
                                Or CompCode = "380" _
                                Or CompCode = "385" _
                                Or CompCode = "386" _
                                Or CompCode = "387" _
                                Or CompCode = "388" _
                                Or CompCode = "389" _
                                Or CompCode = "390" _
                                Or CompCode = "391" _
                                Or CompCode = "392" Then
                                LogHeaderError(trData, ProcessDetailTable, ProcessID, 1851)
                            End If
                        End If

                        'Edit check 1852 Error		If from Russia Category Impterm L G/D/S From Russia the license number must not be 'GEN-LIC'
                        If Left(ShipperRIS, 1) = "R" And Left(ReceiverRIS, 1) <> "R" _
                            And LicenseNumber = "GEN-LIC" Then
                            If CompCode = "694" _
                            Or CompCode = "697" _
                            Or CompCode = "721" _
                            Or CompCode = "722" _
                            Or CompCode = "723" _
                            Or CompCode = "724" _
                            Or CompCode = "725" _
                            Or CompCode = "726" _
                            Or CompCode = "727" _
                            Or CompCode = "728" _
                            Or CompCode = "729" _
                            Or CompCode = "776" _
                            Or CompCode = "777" _
                            Or CompCode = "791" Then
                                LogHeaderError(trData, ProcessDetailTable, ProcessID, 1852)
                            End If
                        End If

                        'Edit check 1853 Error		If to Russia Category G/D/S with the comment LIC-EXEMPT, then only enter quantities blow IAEA activity limits for each of the Compcat/Material types....	
                        If Left(ShipperRIS, 1) <> "R" And Left(ReceiverRIS, 1) = "R" _
                          And LicenseNumber = "LIC-EXEMPT" _
                          And (MaterialType = "20" Or MaterialType = "50" Or MaterialType = "70") _
                          And ElementWeight > 100 Then
                            LogHeaderError(trData, ProcessDetailTable, ProcessID, 1853)
                        End If
                        If Left(ShipperRIS, 1) <> "R" And Left(ReceiverRIS, 1) = "R" _
                          And LicenseNumber = "LIC-EXEMPT" _
                          And (MaterialType = "10" Or MaterialType = "81" Or MaterialType = "88") _
                          And ElementWeight > 5 Then
                            LogHeaderError(trData, ProcessDetailTable, ProcessID, 1853)
                        End If

                        'Edit check 1854 Error		If to Russia Category L G/D/S with the comment GEN-LIC, then only enter quantities blow IAEA activity limits for each of the Compcat/Material types....	
                        If Left(ShipperRIS, 1) <> "R" And Left(ReceiverRIS, 1) = "R" _
                            And LicenseNumber = "GEN-LIC" _
                            And MaterialType = "20" Then
                            If CompCode = "222" _
                                Or CompCode = "223" _
                                Or CompCode = "224" _
                                Or CompCode = "225" _
                                Or CompCode = "272" _
                                Or CompCode = "274" _
                                Or CompCode = "285" _
                                Or CompCode = "286" _
                                Or CompCode = "287" _
                                Or CompCode = "288" _
                                Or CompCode = "289" _
                                Or CompCode = "290" _
                                Or CompCode = "291" _
                                Or CompCode = "307" _
                                Or CompCode = "309" Then
                                LogHeaderError(trData, ProcessDetailTable, ProcessID, 1854)
                            End If
                        End If
                        If Left(ShipperRIS, 1) <> "R" And Left(ReceiverRIS, 1) = "R" _
                            And LicenseNumber = "GEN-LIC" _
                            And (MaterialType = "10" Or MaterialType = "81" Or MaterialType = "88") _
                            And ElementWeight > 10 Then
                            LogHeaderError(trData, ProcessDetailTable, ProcessID, 1854)
                        End If

                        'Edit check 1855 Error		If to Russia Category G/D/S with a valid license not GL / LEX15 / LICEXEMPT then only enter quantities blow IAEA activity limits for each of the Compcat/Material types....	
                        If Left(ShipperRIS, 1) <> "R" And Left(ReceiverRIS, 1) = "R" _
                          And LicenseNumber = "GEN-LIC" _
                          And (MaterialType = "20" Or MaterialType = "50" Or MaterialType = "70") _
                          And ElementWeight > 1 Then
                            LogHeaderError(trData, ProcessDetailTable, ProcessID, 1855)
                        End If

                        ' 427 applies to a non-blank authority with a license other than GEN-LIC
                        ' or LIC-EXEMPT. The flag starts False and becomes True on the first INMTS
                        ' row whose OtherReferenceNumber is the authority and whose Startdate to
                        ' EndDate range includes ActivityDate. An invalid license leaves the flag
                        ' False, so 427 is logged.
                        If Not String.IsNullOrEmpty(TransferAuthority.Trim()) AndAlso _
                          LicenseNumber <> "GEN-LIC" AndAlso _
                          LicenseNumber <> "LIC-EXEMPT" AndAlso Not samsdb Then
                            IsValidOtherReferenceDate = False
                            If IsValidLicenseNumber Then
                                For Each rowINMTS In InternationalNuclearMaterialTrackingTable.Select("OtherReferenceNumber = '" & FilterLiteral(TransferAuthority) & "' and Startdate <= '" & ActivityDate.ToShortDateString() & "' and EndDate >= '" & ActivityDate.ToShortDateString() & "'")
                                    IsValidOtherReferenceDate = True
                                    Exit For
                                Next
                            End If
                            If Not IsValidOtherReferenceDate Then
                                'Edit check 427
                                LogHeaderError(trData, ProcessDetailTable, ProcessID, 427)
                            End If
                        End If
                        ' 429 uses the same reset-then-search pattern on IsValidLicenseNumberDate,
                        ' and runs only outside SAMS conversion and for a valid license.
                        If Not String.Equals(LicenseNumber, "GEN-LIC") AndAlso _
                            Not String.Equals(LicenseNumber, "LIC-EXEMPT") Then
                            If Not samsdb Then
                                If IsValidLicenseNumber Then ' Skip this edit during SAMS conversion
                                    IsValidLicenseNumberDate = False
                                    ' For a receiver, the license needs an INMTS row active on
                                    ' ActivityDate and an origination/intermediate row whose RIS
                                    ' has the receiver's short name. The first Exit For leaves the
                                    ' RIS loop and the second leaves the origination loop. The
                                    ' outer loop keeps running, but the flag stays True.
                                    If ForReceiver Then
                                        For Each rowINMTS In InternationalNuclearMaterialTrackingTable.Select("AuthorityIdentity = '" & FilterLiteral(LicenseNumber) & "'" _
                                                                                            & " and Startdate <= '" & ActivityDate.ToShortDateString() & "'" _
                                                                                            & " and EndDate >= '" & ActivityDate.ToShortDateString() & "'")
                                            For Each rowOM In INMTSOriginationIntermediateRisTable.Select("AuthorityIdentity = '" & FilterLiteral(LicenseNumber) & "'")
                                                For Each rowRIS As DataRow In RISTable.Select("RIS = '" & FilterLiteral(rowOM("RIS").ToString()) & "'")
                                                    If rowRIS("ShortName").ToString() = ReceiverShortName Then
                                                        IsValidLicenseNumberDate = True
                                                        Exit For
                                                    End If
                                                Next
                                                If IsValidLicenseNumberDate Then
                                                    Exit For
                                                End If
                                            Next
                                        Next
                                    ElseIf Not ForReceiver Then
                                        ' For a non-receiver, one active INMTS row with receiving
                                        ' country USA is enough.
                                        For Each rowINMTS In InternationalNuclearMaterialTrackingTable.Select("AuthorityIdentity = '" & FilterLiteral(LicenseNumber) & "'" _
                                                                                            & " and Startdate <= '" & ActivityDate.ToShortDateString() & "'" _
                                                                                            & " and EndDate >= '" & ActivityDate.ToShortDateString() & "'" _
                                                                                            & " and ReceivingCountry = 'USA'")
                                            IsValidLicenseNumberDate = True
                                            Exit For
                                        Next
                                    End If
                                    If (Not ForShipper And ForReceiver) Then
                                        ' For a receiver, an active row with receiving country RAA
                                        ' or REU also marks the license valid. Either this match
                                        ' or the short-name match above avoids 429, because
                                        ' neither step sets the flag back to False.
                                        For Each rowINMTS In InternationalNuclearMaterialTrackingTable.Select("AuthorityIdentity = '" & FilterLiteral(LicenseNumber) & "'" _
                                                                                            & " and Startdate <= '" & ActivityDate.ToShortDateString() & "'" _
                                                                                            & " and EndDate >= '" & ActivityDate.ToShortDateString() & "'" _
                                                                                            & " and (ReceivingCountry = 'RAA' or ReceivingCountry = 'REU')")
                                            IsValidLicenseNumberDate = True
                                            Exit For
                                        Next
                                    ElseIf Not ForShipper Then
                                        For Each rowINMTS In InternationalNuclearMaterialTrackingTable.Select("AuthorityIdentity = '" & FilterLiteral(LicenseNumber) & "'" _
                                                                                            & " and Startdate <= '" & ActivityDate.ToShortDateString() & "'" _
                                                                                            & " and EndDate >= '" & ActivityDate.ToShortDateString() & "'")
                                            IsValidLicenseNumberDate = True
                                            Exit For
                                        Next

                                        If IsValidLicenseNumberDate Then
                                            IsValidLicenseNumberDate = False
                                            For Each rowOM In INMTSOriginationIntermediateRisTable.Select("AuthorityIdentity = '" & FilterLiteral(LicenseNumber) & "' and RIS = '" & FilterLiteral(ReceiverRIS) & "'")
                                                IsValidLicenseNumberDate = True
                                                Exit For
                                            Next
                                        End If

                                    End If
                                    If Not IsValidLicenseNumberDate Then
                                        'Edit check 429
                                        LogHeaderError(trData, ProcessDetailTable, ProcessID, 429)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            'Edit check 600  Applicable to header
            If Not ForReceiver And Not ForShipper And Not String.IsNullOrEmpty(LicenseNumber.Trim()) Then
                ' 600 rejects any non-blank license on a header that is for neither shipper nor
                ' receiver.
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 600)
            End If

        Catch tex As CyviLio.CyviLio.Obj
            tex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Throw tex
        Catch ex As Exception
            Dim errObj As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "Transaction ValLicenseNumber Error: ", ex.Message)
            Throw errObj
        End Try

    End Sub

    ''' <summary>
    ''' Quotes a value for use inside a single-quoted DataTable filter literal.
    ''' </summary>
    Private Shared Function FilterLiteral(ByVal value As String) As String
        ' Nothing becomes an empty string, so the filter compares with empty text instead of
        ' failing on a null reference.
        If value Is Nothing Then Return String.Empty
        ' Doubling each quote keeps the value inside the filter's quoted literal; A'B becomes
        ' A''B.
        Return value.Replace("'", "''")
    End Function

#End Region

#End Region

End Class
