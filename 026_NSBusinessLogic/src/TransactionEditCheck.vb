' Runs the transaction edit checks over a DataSet of transfer series, headers, process rows,
' material, element and isotope lines, and obligation lines. Shown checks pass a numbered error
' code, with the current ProcessID, to LogHeaderError. ValidateTransactionMaterial walks the
' tables from the top down, and each row's Set...Values call comes before that row's checks. The
' Val... checks take no arguments; they work on class-level fields and tables instead. Header
' checks run once per header, line checks once per material line and most obligation checks once
' per obligation isotope. When the call stack contains "ValidateClick", unchanged headers and
' headers not newer than the previous run are skipped.
Imports LSBase
Imports CyviLio.CyviLio
Imports NS_DataLogic
Imports System.Reflection.MethodBase

Partial Public Class TransactionEditCheck
    Inherits TransactionRulesBase

#Region "Edit Checks Routine"

    ''' <summary>
    ''' ValidateTransactionMaterial
    ''' generated: 11/29/2016 9:24:59 AM
    ''' </summary>
    ''' <param name="lDataset"></param>
    ''' <remarks></remarks>
    Public Sub ValidateTransactionMaterial(ByRef lDataset As DataSet, ByVal RunNumber As Integer, ByVal WorkDate As Date)
        ' The run number and work date are kept in fields so the skip test in the header loop can
        ' compare them with the previous run's values.
        MyRunNumber = RunNumber
        MyWorkDate = WorkDate

        ' True when the current stack trace text contains "ValidateClick". In that mode unchanged
        ' headers are skipped, the lowest ProcessID is used instead of the highest, and headers
        ' not newer than the previous run are skipped.
        Dim IsDuplicate As Boolean = My.Application.Info.StackTrace.Contains("ValidateClick")
        Try
            ' These setup calls run once per validation, before any row is read. The header loop
            ' compares against PreviousRunNumber and PreviousWorkDate, so
            ' SetPreviousRunNumberWorkDate must stay ahead of it.
            ClearmINMTSTable()

            'get database name 
            getDBName()

            'get current process period and current process period year 
            GetCurrentProcessPeriod()

            'Set variable Previous WorkDate and RunNumber
            'If Is verification 
            SetPreviousRunNumberWorkDate()

            'Local Variable For accumulating error information
            'when parsing to disk is part of the rule element
            'After all verifications have been performed the
            'presence of errors should terminate parsing
            Dim PlaceHolder As String = ""
            ' Counter handed to ValidateLineNumber on the first isotope of each material line; it
            ' starts at zero once per call of this routine, not once per header.
            Dim MatlLineNumCnt As Integer = 0

            'Set DataSet variable to work with
            trData = New DataSet
            ' trData is the caller's own DataSet, so changes made through it, such as the
            ' ErrorCode rewrite below, land in the caller's data.
            trData = lDataset

            crData = New DataSet
            ' crData points to the same DataSet object as trData, not a copy, so anything read or
            ' written through either sees the same rows.
            crData = lDataset
            'Series row process
            For Each TsRow In trData.Tables("TransferSeries").Rows
                Dim DoThisCode As Boolean = True

                ' Series rows that RowDeleted reports as deleted are skipped before any of their
                ' values are loaded.
                If RowDeleted(TsRow) Then
                    Continue For
                End If

                ' set entire transfer's values       
                SetTransferValues()
                ' ==============================================================
                '  Process Headers within transfer
                ' ==============================================================
                For Each HeaderRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & " and Historical = 'F' And GeneratedData in ('', ' ') And GeneratedDetailLines in ('', ' ')", "SeriesID, VersionID")
                    ' Only non-historical headers whose GeneratedData and GeneratedDetailLines are
                    ' blank or a single space reach here, in SeriesID then VersionID order. The
                    ' duplicate flag and the material line counter restart for each header.
                    HasDuplicateTransactionError = False
                    CurrentMaterialLineNumber = 0
                    ' Declared inside the header loop, so it is True again for every header and
                    ' the header-level block below runs once per header before being switched off.
                    Dim DoThisCodeF1Cmdb As Boolean = True

                    ' set header values
                    SetheaderValues()

                    ' In ValidateClick mode, a header with no pending changes is not checked
                    ' again.
                    If IsDuplicate AndAlso HeaderRow.RowState = DataRowState.Unchanged Then
                        Continue For
                    End If
                    'Code For IAEA imports
                    If GetStringValue(HeaderRow, "ErrorCode") = "I" OrElse GetStringValue(HeaderRow, "ErrorCode") = "W" Then
                        HeaderRow("ErrorCode") = "C"
                    End If

                    'during processing and header totalling
                    'validation rules will be processed
                    Dim HeaderTotalLine As Integer = 0

                    'initialize dynamic detail process QTY arrays 
                    FillProjects(VersionID, NumberofLines)

                    ' Only the first row of each sorted selection is loaded. Ascending order gives
                    ' the lowest ProcessID in ValidateClick mode; descending order gives the
                    ' highest otherwise.
                    If IsDuplicate Then
                        ' ==============================================================
                        '  Process Process within transfer - In ascending PROCESS CODE
                        ' ==============================================================

                        For Each ProRow In trData.Tables("TRANSACTIONPROCESS").Select("VersionID = " & VersionID.ToString(),
                                                                           "VersionID, ProcessID ASC")
                            SetProcessValues()
                            ' Leaving after the first row means one process row per header is
                            ' passed to SetProcessValues.
                            Exit For
                        Next
                    Else
                        For Each ProRow In trData.Tables("TRANSACTIONPROCESS").Select("VersionID = " & VersionID.ToString(),
                                                                           "VersionID, ProcessID DESC")
                            SetProcessValues()
                            Exit For
                        Next
                    End If

                    ' In ValidateClick mode a header is skipped unless this run is at least the
                    ' previous run on the same short date, or the work date is later. Example:
                    ' previous run 4 on a given date and current run 3 on that date gives a skip.
                    ' Run 5 on that date is checked, and run 1 on the following day is checked
                    ' through the date test.
                    If IsDuplicate AndAlso Not (((MyRunNumber >= PreviousRunNumber) AndAlso (MyWorkDate.ToShortDateString = PreviousWorkDate.ToShortDateString)) Or MyWorkDate.ToBinary > PreviousWorkDate.ToBinary) Then
                        Continue For
                    End If

                    'if the header does not contain a duplicate error
                    'process row check otherwise skip the entire transfer
                    'series
                    If Not HasDuplicateTransactionError Then

                        ' Always True at this point because the flag is reset per header; clearing
                        ' it after the block keeps the header checks from repeating for the same
                        ' header.
                        If DoThisCodeF1Cmdb Then
                            ' validations at the Transaction Header level

                            ' error code 263 at header level
                            ValShipperRIS()

                            ' error code 279,280 at header level
                            ValReceiverRIS()

                            ' error code 294,295,296 at header level
                            ValTransferNumber()

                            ' error code 297,299,300 at header level
                            ValCorrectionNumber()

                            ' error code 302 at header level
                            ValProcessCode()

                            ' error code 303,304,576 at header level
                            ValActionCode()

                            ' error code 307,641,662 at header level
                            ValNumberOfLines()

                            ' error code 301,308,435,436 at header level
                            'only if transactionMaterial level is empty
                            If trData.Tables("TRANSACTIONMATERIAL").
                               Select("VersionID = " & VersionID.ToString(),
                                      "VersionID, LineNumber").Length = 0 Then

                                ' With no material lines for this version, the account checks run
                                ' once at header level; when lines exist they run instead on each
                                ' line's first isotope further down.
                                ValForAccountDetailLine()
                                ValToAccountDetailLine()
                            End If

                            ' error code 802,803,804,805 at header level
                            ValTransferAuthority()

                            ' error code 1758 at header level
                            ValSpecialIAEACode()

                            ' error code 309 at header level
                            ValActivityDate()

                            ' error code 811(or 1841) & 1848 at header level
                            ValPortOfEntry()

                            ' error code 313,315,532 at header level
                            ValGrossWeight()

                            ' error code 545,589 at header level
                            ValTotalVolume()

                            DoThisCodeF1Cmdb = False
                        End If

                        ' Line sequencing and the blending flag restart for each header's material
                        ' lines.
                        LineNumberSequence = 1
                        ProcessedBlendingFunction = False

                        ' Material lines are read in LineNumber order, which is the order
                        ' CurrentMaterialLineNumber and LineNumberSequence count up in.
                        For Each MatlRow In trData.Tables("TRANSACTIONMATERIAL").
                                             Select("VersionID = " & VersionID.ToString(),
                                                    "LineNumber")

                            ' set detail's values
                            SetMatlValues()

                            'error code 268 at detail level
                            ValShipperRIS_DetailEdits()

                            ' added during processing error code 284,530,744 at header level
                            HeaderTotalLine = CurrentMaterialLineNumber

                            ' error code 805,814,815 at header level
                            ValTICode()

                            ' The element and isotope filters use the MaterialID and ElementID
                            ' fields as they stand when each Select is built, so the setter calls
                            ' before them must stay in this order.
                            For Each ElemRow In trData.Tables("TRANSACTIONELEMENT").Select("MaterialID = " & MaterialID.ToString,
                                                                                 "MaterialID, ElementID")
                                SetElemValues()

                                For Each IsoRow In trData.Tables("TRANSACTIONISOTOPE").Select("ElementID = " & ElementID.ToString,
                                                                                   "ElementID, IsotopeID")
                                    SetIsoValues()

                                    ' HeaderTotalLine is set to CurrentMaterialLineNumber before
                                    ' the element loop and goes up by one after every isotope, so
                                    ' this test holds only for the first isotope of the material
                                    ' line, across all its elements. Example: a line with two
                                    ' elements of two isotopes each starts at 5; only the first
                                    ' isotope sees 5, and the others see 6, 7 and 8. A line with
                                    ' no isotopes gets none of these checks.
                                    If HeaderTotalLine = CurrentMaterialLineNumber Then
                                        ValidateLineNumber(MatlLineNumCnt)
                                    End If

                                    ' error code 310 Or 311 at header level
                                    ValLicenseNumber()

                                    ' error code 825,829,2760 at header level
                                    ValElementWeight()

                                    ' error code 835,844 at header level
                                    ValElementLOE()

                                    ' error code 863 at header level
                                    ValMaterialType()

                                    ' error code 830,833,835,840,845 at header level
                                    ValIsotopeWeight()

                                    ' error code 835,843 at header level
                                    ValIsotopeLOE()

                                    ' error code 826 at header level
                                    ValIsotopeWeightPercent()

                                    ' Unlike the weight and LOE checks above, which run for every
                                    ' isotope, the checks in this block run once per material
                                    ' line.
                                    If HeaderTotalLine = CurrentMaterialLineNumber Then
                                        ' error code 327 at header level
                                        ValIsotopeCompCode()


                                        ' error code 531,860,918 at header level
                                        ValidateUseCode()

                                        ' error code 787,837,894,935,2730,4160,4170 is not related to
                                        ValBatchNumber()

                                        ' error code 873,997 At header level
                                        ValCompCode()

                                        ' error code 881,882,883 at header level
                                        ValKeyMeasurementPoint()

                                        ' error code 884 at header level
                                        ValMeasurementBasis()

                                        ' error code 890 at header level
                                        ValOtherKeyMeasurementPoint()

                                        ' error code 895 at header level
                                        ValMeasurementMethod()

                                        ' error code 881 is not related to this level
                                        If ActionCode = "P" Then
                                            'error code 317,349 at header level
                                            ValToCompCode()

                                            ' error code 321 at header level
                                            If TransferAuthorityTo.Length = 0 Then
                                                ' The project check runs only for action P, and only
                                                ' when no receiving transfer authority was entered.
                                                ValToProject()
                                            End If
                                        End If

                                        ' error code 2268,2841 at header level
                                        ValBackReferenceChangeDigit()

                                        ' error code 2269 at header level
                                        ValBackReferenceLineNumber()

                                    End If

                                    ' Same once-per-line condition; item count, project and owner
                                    ' code are checked only on the line's first isotope.
                                    If HeaderTotalLine = CurrentMaterialLineNumber Then


                                        'error code 350 at header level
                                        ValNumberOfItems()

                                        ' error code 803 is not related to this level
                                        ' error code 807 at header level
                                        ValProject()

                                        ' error code 812 is not related to this level
                                        ValOwnerCode()


                                    End If

                                    If HeaderTotalLine = CurrentMaterialLineNumber Then
                                        ' Error codes under this jurisdiction occur when the User-entered
                                        ' or Computer-calculated Element and Isotope data for a 
                                        ' transaction fails to balance against the User-entered
                                        ' or Computer-calculated transaction total. Hence the 
                                        ' validation only occurs when the Header Level detail
                                        ' lines are created from the MAterial lines and Element
                                        ' and Isotope weights as entered are rolled into the 
                                        ' associated line.

                                        ' It does in any way Relate to system verification of 804,884,954,955
                                        'Error code 304,576, 578, 579 ,580 at header level
                                        ValForAccountDetailLine()
                                        ValToAccountDetailLine()
                                        ValTransferAuthorityDetailLine()

                                    End If
                                    ' Advancing after every isotope is what keeps the per-line
                                    ' tests above from repeating within one material line.
                                    HeaderTotalLine += 1

                                Next IsoRow 'Next Isotope
                            Next ElemRow 'Next Element

                            ' Increment the Line Number for line sequencing
                            Me.CurrentMaterialLineNumber += 1

                            ' Increment line sequencing for validation rules
                            LineNumberSequence += 1

                        Next MatlRow 'Next Material

                        ' ==============================================================
                        ' Non-Detail Validations
                        ' ==============================================================
                        ValidateRelationalRules()


                        ' Obligation lines for the same version are checked after all material
                        ' lines and the relational rules, in LineNumber order.
                        For Each oblMatlRow In trData.Tables("TRANSACTIONOBLIGATIONMATERIAL").Select("VersionID = " & VersionID.ToString(),
                                                                           "VersionID, LineNumber")
                            SetOblMatlValues()

                            For Each oblElemRow In trData.Tables("TRANSACTIONOBLIGATIONELEMENT").Select("ObligationID = " & ObligationID.ToString(),
                                                                                                    "ObligationID, ElementID")

                                ' Runs once per obligation element, and before SetOblElemValues,
                                ' so it works with the fields as they stand before this element's
                                ' values are loaded.
                                ValShipperForObligatedMaterial()

                                SetOblElemValues()

                                For Each oblIsoRow In trData.Tables("TRANSACTIONOBLIGATIONISOTOPE").Select("ElementID = " & ElementID.ToString(),
                                        "ElementID, IsotopeID")

                                    SetOblIsoValues()

                                    ' These checks run once per obligation isotope row; an
                                    ' obligation element with no isotope rows gets only the
                                    ' shipper check above.
                                    ValObligationLineNumber()

                                    ValCountryOfObligation()

                                    ValObligationElementWeight()

                                    ValObligationIsotopeWeight()

                                    ValObligationMaterialType()

                                Next oblIsoRow
                            Next oblElemRow
                        Next oblMatlRow

                    End If
                    ' Runs for every header that got past the two Continue For tests, including
                    ' headers that carry a duplicate-transaction error.
                    ExcludeErrorCode()
                Next

            Next 'Transfer Number Loop

        Catch LS As Obj
            ' An Obj raised below already carries routing. This adds the assembly, class and
            ' method names and rethrows it, so the caller receives the chain of locations.
            LS.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                          GetCurrentMethod.DeclaringType.Name,
                          GetCurrentMethod.Name)
            Throw LS

        Catch ex As Exception
            ' Any other exception is wrapped in a new Obj with the same location names; only the
            ' original message is passed on.
            Dim LS As New Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                           GetCurrentMethod.DeclaringType.Name,
                           GetCurrentMethod.Name,
                           "Transaction Edit Error: ",
                           ex.Message)
            Throw LS

        End Try

    End Sub

    ''' <summary>
    ''' Header checks on the shipping RIS. Every failing rule logs its own code, and all rules run
    ''' except when the RIS is invalid under a status other than D.
    ''' </summary>
    Private Sub ValShipperRIS()

        Try
            ' An invalid RIS with a status other than D logs 263 and ends the method, so none of
            ' the shipper rules below are applied. Status D logs 264 and goes on.
            If Not String.Equals(ShipperStatusTransaction, "D") Then
                If NotValidShipperRIS Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 263)
                    Exit Sub
                End If
            Else
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 264)
            End If


            ' This and every later StrIndexOf test treat a result of -1 as no match.
            If StrIndexOf(ShipperStatusTransaction, "AD") = -1 Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 265)
            End If

            If DODReceiver AndAlso Not DODShipper AndAlso
               Not DOEShipper AndAlso Not StrIndexOf(ActionCode, "ACX") = -1 Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 267)
            End If

            '  error code 858 agreed to remove
            If Not StrIndexOf(ShipperCategory, "D9") = -1 Then
                If Not StrIndexOf(ActionCode, "ACPRX") = -1 Then
                    If String.IsNullOrEmpty(GeneratedData.Trim) Then
                        ' Only activity after the cutoff date in the code is held to 269. The
                        ' comparison includes the time of day, so a value on the cutoff day with
                        ' no time part is not after it.
                        If ActivityDate > New Date(1988, 3, 28) Then
                            LogHeaderError(trData, ProcessDetailTable, ProcessID, 269)
                        End If
                    End If
                End If
            End If

            If Not StrIndexOf(ShipperCategory, "9Z") = -1 Then
                If Not StrIndexOf(ActionCode, "MI") = -1 Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 270)
                End If
            End If

            'Shipping RIS should be same as Receiver RIS if Pair RIS code flag is set to false
            If Not StrIndexOf(ActionCode, "IPR") = -1 Then
                ' For actions matched by "IPR", differing RISs are allowed only when PairedRISs is
                ' set. The "MR" test below requires equal RISs regardless, so an action matched by
                ' both strings can log 271 twice.
                If Not PairedRISs Then
                    If Not ShipperRIS = ReceiverRIS Then
                        LogHeaderError(trData, ProcessDetailTable, ProcessID, 271)
                    End If
                End If
            End If

            If Not StrIndexOf(ActionCode, "MR") = -1 Then
                If Not ShipperRIS = ReceiverRIS Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 271)
                End If
            End If

            If Not StrIndexOf(ActionCode, "JNTUBEXYS") = -1 Then
                If ShipperRIS = ReceiverRIS Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 272)
                End If
            End If

            If String.Equals(ActionCode, "P") AndAlso String.Equals(ShipperCategory, "S") Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 273)
            End If

            If Not StrIndexOf(ShipperCategory, "ZR") = -1 Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 275)
            End If

            '  error code 858 agreed to remove
            If Not ForShipper AndAlso Not StrIndexOf(ShipperRIS.PadRight(4).Substring(3, 1), "AR") = -1 Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 276)
            End If

            ' Category F with a RIS other than QTB is an error only for activity after the cutoff
            ' date in the code.
            If String.Equals(ShipperCategory, "F") AndAlso Not String.Equals(ShipperRIS, "QTB") Then
                If ActivityDate > New Date(1978, 9, 30) Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 278)
                End If
            End If

            'To force CorB 
            If String.Equals(ActionCode, "S") Then
                ' For action S the shipper category must be exactly C. Separately, a category
                ' matched by "CV" with a four-character RIS or one starting with V logs 579.
                If Not String.Equals(ShipperCategory, "C") Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 576)
                End If

                If Not StrIndexOf(ShipperCategory, "CV") = -1 Then
                    If ShipperRIS.Length = 4 OrElse String.Equals(ShipperRIS.Substring(0, 1), "V") Then
                        LogHeaderError(trData, ProcessDetailTable, ProcessID, 579)
                    End If
                End If

                If IAEASelectedShipper Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 580)
                End If
            End If

            ' The licence lookup is skipped for GEN-LIC, LIC-EXEMPT and blank numbers. Because And
            ' does not short-circuit, all three tests are evaluated, and Len(Trim()) gives 0 for
            ' Nothing.
            If Not LicenseNumber = "GEN-LIC" And Not LicenseNumber = "LIC-EXEMPT" And Len(Trim(LicenseNumber)) <> 0 Then
                Dim foundRow As Boolean = False
                Dim drArray As DataRow() = Nothing
                foundRow = False
                ' A shipper licence must be recorded for this RIS with type O or I; the licence
                ' and RIS values go into the filter text as they are.
                drArray = INMTSOriginationIntermediateRisTable.Select("AuthorityIdentity = '" & LicenseNumber & "'" + " and RIS = '" & ShipperRIS & "' and Type IN('O','I')")

                ' The loop only records whether any row came back, so 1856 is logged exactly when
                ' the Select returns no rows.
                For Each dr As DataRow In drArray
                    foundRow = True
                Next

                If foundRow = False Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 1856)
                End If
            End If
        Catch LS As Obj
            ' Same handling as the main routine, labelled for this method, so a failure in one
            ' check stops the whole validation.
            LS.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                          GetCurrentMethod.DeclaringType.Name,
                          GetCurrentMethod.Name)
            Throw LS

        Catch ex As Exception
            Dim LS As New Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                           GetCurrentMethod.DeclaringType.Name,
                           GetCurrentMethod.Name,
                           "Transaction upShip_ris Error: ",
                           ex.Message)
            Throw LS

        End Try

    End Sub

    ''' <summary>
    ''' Receiver-side counterpart of the shipper checks, with its own codes. An invalid receiver RIS
    ''' logs 279, but unlike 263 this does not stop the later rules.
    ''' </summary>
    Private Sub ValReceiverRIS()

        Try
            If Not String.Equals(ReceiverStatusTransaction, "D") Then
                If NotValidReceiverRIS Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 279)
                End If
            Else
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 280)
            End If

            If StrIndexOf(ReceiverStatusTransaction, "AD") = -1 Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 281)
            End If

            ' 283 applies when a DOD shipper sends to a receiver that is neither DOD nor DOE, for
            ' actions matched by "BDEJMY".
            If DODShipper AndAlso Not DODReceiver AndAlso
                Not DOEReceiver AndAlso Not StrIndexOf(ActionCode, "BDEJMY") = -1 Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 283)
            End If

            '   error code 857 agreed to remove
            If Not StrIndexOf(ActionCode, "BEDJPNTUY") = -1 AndAlso Not StrIndexOf(ReceiverCategory, "D9") = -1 AndAlso
               ActivityDate > New Date(1988, 3, 28) Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 285)
            End If

            If Not StrIndexOf(ReceiverCategory, "9Z") = -1 Then
                If Not StrIndexOf(ActionCode, "MI") = -1 Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 286)
                End If
            End If

            If Not StrIndexOf(ActionCode, "MIPR") = -1 Then
                If Not String.Equals(ShipperRIS, ReceiverRIS) Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 287)
                End If
            End If

            If Not StrIndexOf(ActionCode, "JNTU") = -1 Then
                If String.Equals(ShipperRIS, ReceiverRIS) Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 288)
                End If
            End If

            If String.Equals(ActionCode, "P") AndAlso String.Equals(ReceiverCategory, "S") Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 289)
            End If

            If Not StrIndexOf(ReceiverCategory, "ZR") = -1 Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 291)
            End If

            '  error code 857 agreed to remove
            If String.Equals(ReceiverCategory, "F") Then
                If ActivityDate > New Date(1978, 9, 30) Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 292)
                End If
            End If

            'To force CorB
            If String.Equals(ActionCode, "S") Then
                If Not ReceiverCategory = "C" Then
                    ' The empty Then branch exempts a project owner code containing G with a
                    ' receiver RIS type of NRC. Any other receiver category than C logs 581.
                    ' Example: category B, owner code "G1" and type NRC give no error; the same
                    ' with any other type logs 581.
                    If InStr(ProjectOwnerCode.ToString, "G") > 0 And ReceiverRISType = "NRC" Then
                    Else
                        LogHeaderError(trData, ProcessDetailTable, ProcessID, 581)
                    End If
                End If

                If Not StrIndexOf(ReceiverCategory, "CV") = -1 Then
                    ' A non-blank fourth character means the RIS has at least four characters.
                    ' Left(ReceiverRIS, 1) is reached only when it does not, and returns "" for
                    ' an empty RIS.
                    If (Not String.IsNullOrEmpty(ReceiverRIS.PadRight(4).Substring(3, 1).Trim)) OrElse String.Equals(Left(ReceiverRIS, 1), "V") Then
                        LogHeaderError(trData, ProcessDetailTable, ProcessID, 582)
                    End If
                End If

                If IAEASelectedReceiver Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 583)
                End If
            End If

            If Not LicenseNumber = "GEN-LIC" And Not LicenseNumber = "LIC-EXEMPT" And Len(Trim(LicenseNumber)) <> 0 Then
                Dim foundRow As Boolean = False
                Dim drArray As DataRow() = Nothing
                foundRow = False
                drArray = INMTSOriginationIntermediateRisTable.Select("AuthorityIdentity = '" & LicenseNumber & "' and RiS = '" & ReceiverRIS & "' and Type IN('E','I')")

                For Each dr As DataRow In drArray
                    foundRow = True
                Next

                If foundRow = False Then
                    ' Logged exactly when the lookup returns no rows.
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 1857)
                End If
            End If

        Catch LS As Obj
            LS.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                          GetCurrentMethod.DeclaringType.Name,
                          GetCurrentMethod.Name)
            Throw LS

        Catch ex As Exception
            Dim LS As New Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                           GetCurrentMethod.DeclaringType.Name,
                           GetCurrentMethod.Name,
                           "Transaction upRecv_ris Error: ",
                           ex.Message)
            Throw LS

        End Try

    End Sub

    ''' <summary>
    ''' TransferNumber should contain uppercase alphabetic characters and/or numberic characters.
    ''' </summary>
    ''' <remarks>LS 0008_001 with modifications of 020_0004 </remarks>
    Private Sub ValTransferNumber()
        ' The transfer number comes from the series row, so every header of a series is checked
        ' against the same number. Eight zeros count as blank and therefore fall through to 296
        ' instead of 596.
        Try
            Dim xferNum As String
            xferNum = GetStringValue(TsRow, "TransferNumber")
            If String.Equals(xferNum, "00000000") Then
                xferNum = ""
            End If

            ' The length test matters because "MIP".IndexOf("") returns 0, which would treat a
            ' blank action as matching.
            If ActionCode.Length <> 0 Then
                'for error 294
                'IF ACTION IN (M, I, P) AND a character is not a letter or digit
                Dim i, j As Integer
                If "MIP".IndexOf(ActionCode) <> -1 Then

                    For i = 0 To xferNum.Length - 1
                        If Not Char.IsLetterOrDigit(Char.Parse(xferNum.Substring(i, 1))) AndAlso
                           Not String.IsNullOrEmpty(xferNum.Substring(i, 1)) Then
                            LogHeaderError(trData, ProcessDetailTable, ProcessID, 294)
                            Exit Sub
                        End If
                    Next
                End If

                ' Other actions require digits only, again stopping at the first bad character:
                ' "12A4" logs 295 at the A. A blank number skips this loop and reaches 296.
                If Not ("MIP".IndexOf(ActionCode) <> -1) AndAlso xferNum.Length <> 0 Then

                    For j = 0 To Len(xferNum) - 1
                        If (Not Char.IsDigit(Char.Parse(xferNum.Substring(j, 1)))) AndAlso xferNum.Substring(j, 1).Length <> 0 Then
                            LogHeaderError(trData, ProcessDetailTable, ProcessID, 295)
                            Exit Sub
                        End If
                    Next
                End If
            End If


            If xferNum.Length = 0 Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 296)
            End If

            ' Six zeros pass both character loops and are caught here as 596; eight zeros were
            ' already blanked above.
            If xferNum = "000000" Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 596)
            End If


        Catch LS As Obj
            LS.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                          GetCurrentMethod.DeclaringType.Name,
                          GetCurrentMethod.Name)
            Throw LS

        Catch ex As Exception
            Dim LS As New Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                           GetCurrentMethod.DeclaringType.Name,
                           GetCurrentMethod.Name,
                           "Transaction ValTransferNumber Error: ",
                           ex.Message)
            Throw LS

        End Try

    End Sub

    ''' <summary>
    ''' Correction Number can not have no value when Action is either (C or D) 
    ''' Correction Number must be blank if Action is either (A, B, E, J, N, R, S, T, U, X, Y)
    ''' </summary>
    ''' <remarks>LS 0020_0005 </remarks>
    Private Sub ValCorrectionNumber()
        Try
            ' A blank action skips every rule, since IndexOf("") on each code string would return
            ' 0. IndexOf matches substrings, so a multi-character action such as "CD" would also
            ' match.
            If ActionCode.Length <> 0 Then

                'error code 297 
                If "CD".IndexOf(ActionCode) <> -1 AndAlso CorrectionNumber.Trim.Length = 0 Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 297)
                End If

                'error code 299 
                If "ABEJNTUSXYR".IndexOf(ActionCode) <> -1 AndAlso CorrectionNumber.Trim.Length <> 0 Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 299)
                End If

                'error code 300 
                If "CDMIP".IndexOf(ActionCode) <> -1 AndAlso CorrectionNumber = "0" Then
                    ' 300 needs CorrectionNumber to equal "0" exactly; " 0" or "00" do not match,
                    ' unlike the trimmed tests above.
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 300)
                End If

            End If

        Catch LS As Obj
            LS.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                          GetCurrentMethod.DeclaringType.Name,
                          GetCurrentMethod.Name)
            Throw LS

        Catch ex As Exception
            Dim LS As New Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                           GetCurrentMethod.DeclaringType.Name,
                           GetCurrentMethod.Name,
                           "Transaction ValCorrectionNumber Error: ",
                           ex.Message)
            Throw LS

        End Try

    End Sub

    ''' <summary>
    ''' ProcessCode must exist within the static look up table
    ''' </summary>
    ''' <remarks>LS 0009_0014 </remarks>
    Private Sub ValProcessCode()
        Try
            Dim drStatic As DataRow()

            ' The process code is looked up in StaticDataTable under FIELDNAME PROCESS CODES, with
            ' the value placed straight into the filter text.
            drStatic = StaticDataTable.Select("FIELDNAME ='PROCESS CODES' and IDCODE ='" & ProcessCode & "'")

            ' Z logs 1859 even when it is in the lookup table; a code missing from the table also
            ' logs 302, so both can be logged for one header.
            If (ProcessCode = "Z") Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 1859)
            End If
            ' Select returns an empty array when nothing matches, so the Length test is what
            ' detects a missing code.
            If drStatic Is Nothing OrElse drStatic.Length = 0 Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 302)
            End If


        Catch LS As Obj
            LS.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                          GetCurrentMethod.DeclaringType.Name,
                          GetCurrentMethod.Name)
            Throw LS

        Catch ex As Exception
            Dim LS As New Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                           GetCurrentMethod.DeclaringType.Name,
                           GetCurrentMethod.Name,
                           "Transaction ValProcessCode Error: ",
                           ex.Message)
            Throw LS

        End Try

    End Sub


    ''' <summary>
    ''' Header checks on the action code, against the static ACTION CODES list and against shipper
    ''' and receiver data. All rules run, so one action can log several codes, including 304 from
    ''' two separate rules.
    ''' </summary>
    Private Sub ValActionCode()
        Try
            Dim drStatic As DataRow()

            drStatic = StaticDataTable.Select("FIELDNAME ='ACTION CODES' and IDCODE ='" & ActionCode & "'")

            If drStatic Is Nothing OrElse drStatic.Length = 0 Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 303)
            End If

            ' For N, S, T, U, X and Y, 304 is logged when the shipper is DOD, when shipper and
            ' receiver RIS are equal, or when ("9").IndexOf(ShipperCategory) matches, which
            ' happens for category 9 and also for an empty category. Example: non-DOD shipper, RIS
            ' ABC to XYZ and category C give no error; the same with category 9 logs 304.
            If Not "NSTUXY".IndexOf(ActionCode) = -1 AndAlso
               Not String.Equals(ActionCode, "") AndAlso (
                  Not ((Not DODShipper) AndAlso
                      ShipperRIS <> ReceiverRIS) OrElse Not (("9").IndexOf(ShipperCategory) = -1)) Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 304)
            End If

            ' For actions A through E on or after the cutoff date in the code, equal shipper and
            ' receiver RIS logs 304.
            If Not "ABCDE".IndexOf(ActionCode) = -1 AndAlso
                ActivityDate >= New Date(2003, 10, 1) AndAlso ShipperRIS = ReceiverRIS Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 304)
            End If


            If Not "MIR".IndexOf(ActionCode) = -1 Then
                If Not "ZR9".IndexOf(ShipperCategory) = -1 Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 306)
                End If
            End If

            If ActionCode = "S" Then
                If ShipperRIS = ReceiverRIS Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 577)
                End If
            End If


            ' A missing operation type becomes "" so StrIndexOf below always receives a string.
            Dim ShipperOperationType As String = GetRISValue(ShipperRIS, "OperationType")
            If String.IsNullOrEmpty(ShipperOperationType) Then
                ShipperOperationType = ""
            End If
            If ActionCode = "R" Then
                ' R needs the category to match "EL" and the operation type to match "PND";
                ' failing either one logs 635.
                If StrIndexOf(ShipperCategory, "EL") = -1 OrElse StrIndexOf(ShipperOperationType, "PND") = -1 Then
                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 635)
                End If
            End If

            If ActionCode = "I" Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 662)
            End If

            ' Left returns "" for an empty RIS, so a blank receiver raises no 1860; And evaluates
            ' both sides.
            If ActionCode = "C" And Left(ReceiverRIS, 1) = "R" Then
                LogHeaderError(trData, ProcessDetailTable, ProcessID, 1860)
            End If

        Catch LS As Obj
            LS.AddRouting(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                          GetCurrentMethod.DeclaringType.Name,
                          GetCurrentMethod.Name)
            Throw LS

        Catch ex As Exception
            Dim LS As New Obj(Reflection.Assembly.GetExecutingAssembly.GetName.Name,
                           GetCurrentMethod.DeclaringType.Name,
                           GetCurrentMethod.Name,
                           "Transaction ValActionCode Error: ",
                           ex.Message)
            Throw LS

        End Try

    End Sub


#End Region

End Class
