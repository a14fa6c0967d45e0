' Builds generated back-reference lines and use codes for ICRDataGeneration, working on the
' in-memory tables in trData (TransactionHeader, TransactionMaterial, IAEAMaterial,
' IAEAReportNumber) through string-filtered Select calls. The creation routines set shared class
' fields such as sElementWeight, sBackReferenceLineNumber, scB_Ref_Rpt and sEntryStatus before
' calling InsertDetailRow, so the order of those assignments decides what the inserted row
' carries. Entry status comes from walking a back-reference chain. FindPriorActionCode picks the
' action code to search for, SeekBackreferenceDetailLines leaves the matched line in the shared
' HeaderRow and MatlRow, and FindOriginalDocument recurses on those rows and counts the hops.
' InsertRefLine follows report and line pointers to stamp Cb_ref_rpt on the referenced rows, and
' SetUseCodes maps codes and shipper or receiver roles to a two-letter use code.
#Region "Imports"
Imports NS_Interface
Imports NS_DataLogic
Imports CyviLio.CyviLio
Imports System.Data.SqlClient
Imports LSInterface
Imports NS_Utility

#End Region

Partial Public Class ICRDataGeneration
    Inherits TransactionSetupParameters.Obj

    ''' <summary>
    ''' Inserts a generated line that points back at an earlier material line, with zero quantities,
    ''' while leaving the caller's quantity fields unchanged afterwards. lcFromActionCodeList is
    ''' searched with String.Contains, so an empty IAEAActionCode counts as present in any list.
    ''' </summary>
    Private Sub Was_Create0(ByVal lcActionCode As String, ByVal lcFromActionCodeList As String)
        Dim lcMaterialsReportNo As Integer
        Dim lcMaterialsLineNo As String = "01"
        Dim lcMaterialsElementWeight As Double = 0.0
        Dim lcMaterialsIsotopeWeight As Double = 0.0
        Dim lcMaterialsNumberOfItems As Integer = 0
        Dim lcLineNumberString As String
        Dim rowC As DataRow
        Dim RptIAEAMaterialRow() As DataRow
        Dim rows() As DataRow
        Dim RowT As Integer

        ' When several header rows match, the last one's ReportNumber is kept; the loop does not
        ' stop early.
        Rows = trData.Tables(IAEAHeader).Select("SeriesID = " & SeriesID.ToString() & " And IAEACorrectionNumber = '' And IAEAActionCode = '" & sIAEAActionCode & "'")
        For RowT = 0 To Rows.Length - 1
            lcMaterialsReportNo = Rows(RowT)("ReportNumber")
        Next

        ' Rows are sorted by LineNumber, and the first row that qualifies supplies the report
        ' number and the line that is referenced back.
        RptIAEAMaterialRow = trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString() & " and IAEACorrectionNumber = '' and IAEAActionCode = '" & lcActionCode & "' and GeneratedData = 'G' and LineNumber = " & LineNumber.ToString(), "LineNumber")
        For RowT = 0 To RptIAEAMaterialRow.Length - 1
            rowC = RptIAEAMaterialRow(RowT)
            If lcFromActionCodeList.Contains(GetStringValue(rowC, "IAEAActionCode")) OrElse GetStringValue(rowC, "cB_Was_Ln") = "X" Then
                lcMaterialsReportNo = GetIntValue(rowC, "IAEAReportNumber")
                lcLineNumberString = GetIntValue(rowC, "LineNumber").ToString()
                lcMaterialsLineNo = lcLineNumberString.PadLeft(2, "0")
                Exit For
            End If
        Next

        ' Copies measurement point, basis and component codes from the material line with the same
        ' LineNumber under each matching 'D' header; when there are several, the last one visited
        ' wins.
        Rows = trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString() & " And CorrectionNumber = '" & CorrectionNumber & "' And ActionCode = 'D' And GeneratedData = '" & GeneratedData & "'")
        For RowT = 0 To Rows.Length - 1
            RowC = Rows(RowT)
            Dim RowC1() As DataRow = trData.Tables("TransactionMaterial").Select("VersionID = " & RowC("VersionID").ToString() & " And LineNumber = " & LineNumber.ToString())
            For n As Integer = 0 To RowC1.Length - 1
                Dim row As DataRow = RowC1(n)
                sKeyMeasurementPoint = row("KeyMeasurementPoint").ToString()
                sMeasurementBasis = row("MeasurementBasis").ToString()
                sIAEACompCode = row("IAEACompCode").ToString()
                sFacilityCompCode = row("FacilityCompCode").ToString()
            Next
        Next

        ' The current quantities are saved here so they can be restored at the end, after the
        ' detail row has been inserted with zeros.
        lcMaterialsElementWeight = sElementWeight
        lcMaterialsIsotopeWeight = sIsotopeWeight
        lcMaterialsNumberOfItems = sNumberofItems

        sIsotopeWeight = 0.0
        sElementWeight = 0.0
        sNumberofItems = 0
        ' A line on a different report takes the next line slot there. For example, TotalLines 7
        ' on report 12 gives scNewRptLn "    712", and TotalLines then becomes 8.
        If lcMaterialsReportNo <> IAEAReportNumber Then

            rows = trData.Tables("IAEAReportNumber").Select("RIS = '" & IAEARIS & "' " & _
                                                            "and ReportNumber = " & lcMaterialsReportNo)

            For RowT = 0 To Rows.Length - 1
                RowC = Rows(RowT)
                scNewRptLn = GetIntValue(RowC, "TotalLines").ToString().PadLeft(5, " ") & lcMaterialsReportNo.ToString()
                RowC("TotalLines") = GetIntValue(RowC, "TotalLines") + 1
            Next

        End If

        ' The key is the correction number padded to one character plus the line number padded to
        ' two. For example, "" and 5 give "  5", and "1" and 12 give "112".
        sco_cor_ln = sCorrectionNumber.PadLeft(1, " ") & LineNumber.ToString().PadLeft(2, " ")

        sBackReferenceChangeDigit = "X"
        ' The reference points to the line after the one found, padded to three zeros; "01"
        ' becomes "002".
        sBackReferenceLineNumber = (CInt(lcMaterialsLineNo) + 1).ToString().PadLeft(3, "0")

        scb_was_ln = "X"
        sEntryStatus = "W"
        sNumberofItems = 0

        ' InsertDetailRow runs only when both the material-type check and the blend check pass;
        ' otherwise nothing is inserted, but the quantities are still restored below.
        If CheckMaterialType(sGenericMaterialType) Then
            scB_Ref_Rpt = ""
            If CheckBlend() Then
                InsertDetailRow(-1)
            End If
        End If

        sIsotopeWeight = lcMaterialsIsotopeWeight
        sElementWeight = lcMaterialsElementWeight
        sNumberofItems = lcMaterialsNumberOfItems

    End Sub

    ''' <summary>
    ''' Looks among generated 'Z' rows in IAEAMaterial for a C or D line that this batch reverses.
    ''' When it finds one, it inserts a line carrying the negated quantities; when it does not, it
    ''' inserts an "X"-flagged line that points at the last B or E line seen.
    ''' </summary>
    Private Sub WasZ_Create0(ByVal lActionCode As String)
        Dim lcMaterialsLineNo As String = "01"
        Dim lcPreviousReportNumber As Integer = 1
        Dim lcPrinBackRefLineNo As String = lActionCode

        Dim lcBR_EntryStatus As String = ""
        Dim lcBR_ActionCode As String = ""
        Dim rowC As DataRow = Nothing
        Dim row As DataRow
        Dim rows() As DataRow
        Dim RowT As Integer
        Dim lcPrinBackRefFound As Boolean = False


        '  Search and find if a record with this LotNumber exist  
        ' sorted by the LineNumber
        RowS = trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString() & " and ActionCode = 'Z'  and GeneratedData = 'G' ", "LineNumber")

        For RowT = 0 To RowS.Length - 1
            row = RowS(RowT)
            lcBR_EntryStatus = GetStringValue(row, "EntryStatus")
            lcBR_ActionCode = GetStringValue(row, "IAEAActionCode")

            ' The action code is looked up in the list, and padding turns an empty code into a
            ' space so it matches nothing. Qualifying rows are B, E, C or D lines with status N, or
            ' C or D lines with status X.
            If ("BECD".IndexOf(lcBR_ActionCode.PadRight(1)) >= 0 AndAlso lcBR_EntryStatus = "N" OrElse "CD".IndexOf(lcBR_ActionCode.PadRight(1)) >= 0 AndAlso lcBR_EntryStatus = "X") Then
                ' B and E lines only record their line number; the scan continues, so the last
                ' such line before a match, or before the end, is kept.
                If "BE".IndexOf(GetStringValue(row, "IAEAActionCode").PadRight(1)) >= 0 Then
                    Dim lcLineNumberString As String = GetIntValue(row, "LineNumber").ToString()
                    lcMaterialsLineNo = lcLineNumberString.PadLeft(2, "0")
                End If

                If "CD".IndexOf(GetStringValue(row, "IAEAActionCode").PadRight(1)) >= 0 Then
                    If sBatchNumber = GetStringValue(row, "BatchNumber") OrElse _
                        (lcPreviousReportNumber = GetIntValue(row, "LineNumber") AndAlso lcPrinBackRefLineNo = GetStringValue(row, "ActionCode")) Then
                        lcMaterialsLineNo = GetStringValue(row, "cB_Ref_Ln")
                        rowC = row
                        lcPrinBackRefFound = True
                        Exit For
                    End If
                End If

            End If


        Next


        ' lcBR_ActionCode still holds the code of the row where the loop stopped, so after Exit
        ' For this is the matched C or D row.
        If "CD".IndexOf(lcBR_ActionCode.PadRight(1)) >= 0 And lcPrinBackRefFound Then
            ' The quantities are negated so that the new line offsets the referenced one; for
            ' example, ElementWeight 4.5 becomes -4.5.
            sElementWeight = Convert.ToDouble(-GetNumericValue(rowC, "ElementWeight"))
            sIsotopeWeight = Convert.ToDouble(-GetNumericValue(rowC, "IsotopeWeight"))
            sNumberofItems = -GetIntValue(rowC, "NumberofItems")

            sMeasurementBasis = GetStringValue(rowC, "MeasurementBasis")
            sIAEACompCode = GetStringValue(rowC, "IAEACompCode")
            sFacilityCompCode = GetStringValue(rowC, "FacilityCompCode")
            sBatchNumber = GetStringValue(rowC, "BatchNumber")
            ' A blank correction number on the referenced row is written as change digit "0"; any
            ' other value is copied as it is.
            sBackReferenceChangeDigit = IIf(GetStringValue(rowC, "CorrectionNumber") = " ", "0", GetStringValue(rowC, "CorrectionNumber")).ToString()
            sBackReferenceLineNumber = GetIntValue(rowC, "LineNumber").ToString().PadLeft(2, "0")
            sEntryStatus = "W"
            scB_Ref_Rpt = ""

            If CheckMaterialType(GetStringValue(rowC, "MaterialType")) Then
                GetLineNumber()
                ' The reference is stamped on the referenced rows before the detail row is
                ' inserted, using the line number that GetLineNumber produced.
                InsertRefLine(SeriesID, CorrectionNumber, LineNumber, "Z", "G", False)
                InsertDetailRow(-1)
            End If

        Else
            ' In the not-found path, rowC is the row found by the earlier lookup, or Nothing when
            ' there was none, and its report number is compared with the current one.
            scB_Ref_Rpt = "X"
            sBackReferenceLineNumber = lcMaterialsLineNo
            scb_was_ln = "X"

            ' A line on another report gets zero quantities, status "W" and a new line slot in
            ' that report's TotalLines, in the same way as in Was_Create0.
            If GetIntValue(rowC, "IAEAReportNumber") <> IAEAReportNumber Then
                sEntryStatus = "W"
                sElementWeight = 0.0
                sIsotopeWeight = 0.0
                sNumberofItems = 0
                rows = trData.Tables("IAEAReportNumber").Select("RIS = '" & IAEARIS & "' " & _
                                                                "and IAEAReportNumber = " & IAEAReportNumber)

                For RowT = 0 To Rows.Length - 1
                    RowC = Rows(RowT)
                    scNewRptLn = GetIntValue(RowC, "TotalLines").ToString().PadLeft(5, " ") & IAEAReportNumber.ToString()
                    RowC("TotalLines") = GetIntValue(RowC, "TotalLines") + 1
                Next

            End If

            If CheckMaterialType(sMaterialType) Then
                scB_Ref_Rpt = ""
                InsertDetailRow(-1)
            End If
        End If

    End Sub

    Private Sub upFix_yud()
    End Sub

    ''' <summary>
    ''' Returns True when a material line numbered lc_B_Ln exists under a header of this series with
    ''' the given action code and correction number, where "0" means the empty correction. Entered
    ''' headers (GeneratedData '') are searched first and generated ones second, each ordered by
    ''' VersionID. On success, HeaderRow and MatlRow hold the match for the caller; HeaderRow may
    ''' also be changed on failure. lc_B_Ln is placed unquoted in the filter, so it must be numeric
    ''' text.
    ''' </summary>
    Private Function SeekBackreferenceDetailLines(ByVal lActionCode As String, ByVal lc_B_CD As String, ByVal lc_B_Ln As String) As Boolean

        Dim lcBR_FlagFound As Boolean = False
        Dim rows() As DataRow
        Dim rowb() As DataRow
        Dim RowT As Integer

        rowb = trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString() & " and CorrectionNumber = '" & CStr(IIf(lc_B_CD = "0", "", lc_B_CD)) & "' and ActionCode = '" & lActionCode & "' and GeneratedData = ''", "VersionID")

        For RowT = 0 To rowb.Length - 1
            HeaderRow = rowb(RowT)
            RowS = trData.Tables("TransactionMaterial").Select("VersionID = " & GetIntValue(HeaderRow, "VersionID").ToString() & _
                     " and LineNumber = " & lc_B_Ln, "LineNumber")

            For n As Integer = 0 To RowS.Length - 1
                MatlRow = RowS(n)
                Return True
            Next
        Next

        ' Reached only when no entered header had the line, because every success above returns at
        ' once.
        If Not (lcBR_FlagFound) Then
            rowb = trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString() & " and CorrectionNumber = '" & CStr(IIf(lc_B_CD = "0", "", lc_B_CD)) & "' and ActionCode = '" & lActionCode & "' and GeneratedData = 'G'", "VersionID")
            For RowT = 0 To rowb.Length - 1
                HeaderRow = rowb(RowT)
                RowS = trData.Tables("TransactionMaterial").Select("VersionID = " & GetIntValue(HeaderRow, "VersionID").ToString() & _
                         " and LineNumber = " & lc_B_Ln, "LineNumber")

                For n As Integer = 0 To RowS.Length - 1
                    MatlRow = RowS(n)
                    Return True
                Next
            Next
        End If


        Return False
    End Function

    ''' <summary>
    ''' Classifies the current line as "N", "V" or "W" from the shared BackReferenceChangeDigit,
    ''' BackReferenceLineNumber, ActionCode and CorrectionNumber fields. It calls
    ''' FindOriginalDocument, which can repoint HeaderRow and MatlRow.
    ''' </summary>
    Private Function DetermineEntryStatusofLine() As String
        Dim lcEntryStatus As String
        Dim lcLookingLineNumber As String
        Dim back_ref_change_digit As String = IIf(BackReferenceChangeDigit = "0", " ", BackReferenceChangeDigit).ToString()
        Dim back_ref_line_number As String = ""
        Dim back_ref_action_code As String = ""
        If BackReferenceLineNumber.Length() = 0 Then
            back_ref_action_code = ""
            back_ref_line_number = ""
        Else
            If BackReferenceLineNumber.Substring(0, 1) = " " Then
                lcLookingLineNumber = "0" & BackReferenceLineNumber.Substring(1, 2)

            Else
                lcLookingLineNumber = BackReferenceLineNumber
            End If
        End If


        Dim iOriginalSeries As Integer = 0

        Dim lcWorkingactionCode As String = ""
        lcWorkingactionCode = FindPriorActionCode(BackReferenceChangeDigit, ActionCode)

        iOriginalSeries = FindOriginalDocument(SeriesID, BackReferenceChangeDigit, BackReferenceLineNumber, lcWorkingactionCode, CorrectionNumber, 0)

        ' "0" with "00" concatenates to "000", meaning the line has no back reference.
        If BackReferenceChangeDigit & BackReferenceLineNumber = "000" Then
            lcEntryStatus = "N"
        ElseIf iOriginalSeries Mod 2 = 0 Then
            lcEntryStatus = "V"
        ElseIf iOriginalSeries Mod 2 <> 0 Then
            lcEntryStatus = "W"
        Else
            lcEntryStatus = ""
        End If

        Return lcEntryStatus

    End Function

    ''' <summary>
    ''' Counts how many back-reference hops lead from a corrected line to the original one. Each
    ''' call with a non-empty correction number adds one; the walk stops at an empty correction
    ''' number or when SeekBackreferenceDetailLines finds nothing. Each step reads HeaderRow and
    ''' MatlRow straight after the lookup, so nothing may run between those two calls.
    ''' </summary>
    Private Function FindOriginalDocument(ByVal Series As Integer, ByVal ChangeDigit As String, ByVal CDLineNumber As String, ByVal CDPairCode As String, ByVal CDCorrectionNumber As String, ByVal Count As Integer) As Integer
        Dim lcValidated As Boolean

        If CDCorrectionNumber = "" Then
            Return Count
        End If

        Count = Count + 1
        lcValidated = SeekBackreferenceDetailLines(CDPairCode, ChangeDigit, CDLineNumber)
        If lcValidated Then
            ' The raw change digit is passed here, so an empty digit is not equal to "0" and the
            ' header's action code is returned unchanged; the recursive call below receives "0"
            ' instead.
            CDPairCode = FindPriorActionCode(MatlRow("BackReferenceChangeDigit").ToString(), _
                          HeaderRow("ActionCode").ToString())
            Return FindOriginalDocument(Series, _
                CStr(IIf(MatlRow("BackReferenceChangeDigit").ToString() = "", "0", MatlRow("BackReferenceChangeDigit").ToString())), _
                MatlRow("BackReferenceLineNumber").ToString(), _
                CDPairCode, _
                HeaderRow("CorrectionNumber").ToString(), _
                Count)
        Else
            Return Count
        End If

    End Function

    ''' <summary>
    ''' Gives the action code the referenced line was filed under. When the change digit is not "0",
    ''' AC is returned unchanged. For digit "0", C maps to A and any code other than C or D maps to
    ''' "M".
    ''' </summary>
    Private Function FindPriorActionCode(ByVal CD As String, ByVal AC As String) As String
        If CD = "0" Then
            If AC = "C" Then
                Return "A"

            ElseIf AC = "D" Then
                ' For D, the result is the action code of the first uncorrected header of the
                ' series that is none of A, C, M, D, R or X. Entered headers are preferred over
                ' generated ones, and D is kept when neither exists. The Length of each Select
                ' result is used as the condition, so any count above zero counts as True.
                If trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString() & _
                                        " And CorrectionNumber = ''" & _
                                          " And ActionCode not in ('A','C','M','D','R','X') and GeneratedData = ''").Length Then
                    Return trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString() & _
                                          " And CorrectionNumber = ''" & _
                                          " And ActionCode not in ('A','C','M','D','R','X') and GeneratedData = ''")(0)("ActionCode").ToString()
                ElseIf trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString() & _
                                          " And CorrectionNumber = ''" & _
                                            " And ActionCode not in ('A','C','M','D','R','X') and GeneratedData = 'G'").Length Then
                    Return trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString() & _
                                     " And CorrectionNumber = ''" & _
                                       " And ActionCode not in ('A','C','M','D','R','X') and GeneratedData = 'G'")(0)("ActionCode").ToString()
                End If
                Return AC
            Else
                Return "M"
            End If
        Else
            Return AC
        End If
    End Function

    Private Sub ICR207InsertRefLine(ByVal VerisonID As Integer, ByVal CorrectionLineNumber As Integer, ByVal lIaeaActionCode As String, ByVal ActionCode As String, ByVal IsItaNewLine As Boolean)
    End Sub

    ''' <summary>
    ''' Finds the IAEAMaterial line referenced by this correction and line key, then writes the
    ''' current IAEALineNumber and IAEAReportNumber into its Cb_ref_rpt and into any added rows with
    ''' the same key. The SeriesID, CorrectionNumber and LineNumber parameters hide the class
    ''' members of the same names, while ActionCode here is the class member.
    ''' </summary>
    Private Sub InsertRefLine(ByVal SeriesID As Integer, ByVal CorrectionNumber As String, ByVal LineNumber As Integer, ByVal lIaeaActionCode As String, ByVal GeneratedData As String, ByVal IsItaNewLine As Boolean)

        Dim ref_LineNumber As Integer
        Dim ReportNo As Integer
        Dim Mat_Id As Integer
        Dim rows() As DataRow

        ref_LineNumber = 0
        ReportNo = 0
        Mat_Id = 0


        ' Or and And both evaluate every operand, and And binds tighter, so the block runs when a
        ' row matches the IAEA action code and generated flag, or when a row matches ActionCode
        ' and IsItaNewLine is True.
        If trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString() & _
                                   " And co_cor_ln = '" & CorrectionNumber.PadLeft(1, " ") & LineNumber.ToString().PadLeft(2, " ") & "'" & _
                                      " And IAEAActionCode = '" & lIaeaActionCode & "'" & " And GeneratedData = '" & _
                                      GeneratedData & "'").Length > 0 Or trData.Tables(IAEAMaterial).Select( _
                                      "SeriesID = " & SeriesID.ToString() & _
                                      " And co_cor_ln = '" & CorrectionNumber.PadLeft(1, " ") & LineNumber.ToString().PadLeft(2, " ") & "'" & _
                                      " And ActionCode = '" & ActionCode & "'").Length > 0 And IsItaNewLine Then


            If IsItaNewLine Then
                ' For a new line, the report and line come from the last row matching ActionCode,
                ' and the IAEA-code lookup below is skipped.
                RowS = trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString() & _
                                  " And co_cor_ln = '" & CorrectionNumber.PadLeft(1, " ") & LineNumber.ToString().PadLeft(2, " ") & "'" & _
                                  " And ActionCode = '" & ActionCode & "'")

                For n As Integer = 0 To RowS.Length - 1
                    Dim row As DataRow = RowS(n)
                    ref_LineNumber = IIf(row("IAEALineNumber") Is System.DBNull.Value, 0, row("IAEALineNumber"))
                    ReportNo = IIf(row("IAEAReportNumber") Is System.DBNull.Value, 0, row("IAEAReportNumber"))
                Next

            End If

            If IsItaNewLine Then
                GoTo one
            End If


            RowS = trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString() & _
                               " And co_cor_ln = '" & CorrectionNumber.PadLeft(1, " ") & LineNumber.ToString().PadLeft(2, " ") & "'" & _
                                  " And IAEAActionCode = '" & lIaeaActionCode & "'" & " And GeneratedData = '" & _
                                  GeneratedData & "'")

            For n As Integer = 0 To RowS.Length - 1
                Dim row As DataRow = RowS(n)
                ref_LineNumber = IIf(row("IAEALineNumber") Is System.DBNull.Value, 0, row("IAEALineNumber"))
                ReportNo = IIf(row("IAEAReportNumber") Is System.DBNull.Value, 0, row("IAEAReportNumber"))
            Next
            GoTo one

two:
            ' The labels one and two form a loop that re-selects the rows carrying the current
            ' report and line pair. It moves on to three once a row's IAEAMaterialID equals the
            ' one recorded on the previous pass, which takes two passes when exactly one row
            ' matches.
            RowS = trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString() & _
                                                 " And IAEAReportNumber = " & ReportNo.ToString() & _
                                                 " And IAEALineNumber = " & ref_LineNumber.ToString())
            For n As Integer = 0 To RowS.Length - 1
                Dim row As DataRow = RowS(n)

                If Mat_Id = CInt(row("IAEAMaterialID")) Then
                    GoTo three
                End If

                ref_LineNumber = IIf(row("IAEALineNumber") Is System.DBNull.Value, 0, row("IAEALineNumber"))
                ReportNo = IIf(row("IAEAReportNumber") Is System.DBNull.Value, 0, row("IAEAReportNumber"))
                Mat_Id = row("IAEAMaterialID")

            Next
one:
            ' When no row carries the pair, control falls through to three with Mat_Id still 0.
            If trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString() & _
                                                  " And IAEAReportNumber = " & ReportNo.ToString() & _
                                                  " And IAEALineNumber = " & ref_LineNumber.ToString()).Length > 0 Then
                GoTo two
            End If
three:
            ' For a "V" line whose correction differs from the back-reference digit, and whose
            ' activity is in the same period, the line number is shifted back by
            ' lFirstShouldBeLineNumber, and the shift is counted.
            If Not (CorrectionNumber = BackReferenceChangeDigit) And sEntryStatus = "V" And DetermineIfActivityIsInSamePeriod() Then
                IAEALineNumber = IAEALineNumber - lFirstShouldBeLineNumber
                lNumberOfWLinesNotCreatedForV = lNumberOfWLinesNotCreatedForV + 1
            End If

            Dim rowSA As DataRow()
            Dim rowM As DataRow
            Dim rowAC As DataRow()
            Dim rowC As DataRow

            rowSA = trData.Tables(IAEAMaterial).Select("IAEAMaterialID = " & Mat_Id.ToString())

            For n As Integer = 0 To rowSA.Length - 1
                rowM = rowSA(n)
                rowM("Cb_ref_rpt") = IAEALineNumber.ToString().PadLeft(5, " ") & IAEAReportNumber.ToString().PadLeft(6, " ")

                ' Only rows in the Added state are updated, meaning rows created since the table
                ' last accepted its changes.
                rowAC = trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString() & _
                                                 " And IAEACorrectionNumber = '" & rowM("IAEACorrectionNumber").ToString() & "'" & _
                                                 " And IAEAActionCode = '" & rowM("IAEAActionCode").ToString() & "'" & _
                                                 " And GeneratedData = '" & rowM("GeneratedData").ToString() & "'" & _
                                                 " And LineNumber = " & rowM("LineNumber").ToString(), Nothing, DataViewRowState.Added)
                For rr As Integer = 0 To rowAC.Length - 1
                    rowC = rowAC(rr)
                    rowC("CB_ref_rpt") = IAEALineNumber.ToString().PadLeft(5, " ") & IAEAReportNumber.ToString().PadLeft(6, " ")
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Counts the material lines of VersionID that pass the blend and material-type checks,
    ''' treating "W" and "N" as W rows. It returns the larger of the W and V counts; for example, 2
    ''' W and 5 V rows give 5.
    ''' </summary>
    Private Function GetShouldNumberOfLines() As Integer
        Dim lcCalculatedBe1Number As Integer = 0
        Dim lcNumberOfWRows As Integer = 0
        Dim lcNumberOfVRows As Integer = 0
        Dim lcGetStatus As String = ""

        Dim rows() As DataRow
        Dim row As DataRow = MatlRow
        rows = trData.Tables("TransactionMaterial").Select("VersionID = " & VersionID.ToString(), "LineNumber")
        For n As Integer = 0 To rows.Length - 1
            MatlRow = rows(n)
            SetMatlValues()
            If CheckBlend() Then
                If CheckMaterialType(GenericMaterialType) Then
                    lcGetStatus = DetermineEntryStatusofLine()
                    If lcGetStatus = "W" Or lcGetStatus = "N" Then
                        lcNumberOfWRows = lcNumberOfWRows + 1
                    End If
                    If lcGetStatus = "V" Then
                        lcNumberOfVRows = lcNumberOfVRows + 1
                    End If
                End If
            End If
        Next
        ' Each line was loaded above; the caller's line is loaded again.
        MatlRow = row
        ' DetermineEntryStatusofLine can also repoint MatlRow and HeaderRow through
        ' SeekBackreferenceDetailLines; only MatlRow is put back here.
        SetMatlValues()

        If lcNumberOfVRows > lcNumberOfWRows Then
            lcCalculatedBe1Number = lcNumberOfVRows - lcNumberOfWRows
            lcNumberOfWRows = lcNumberOfWRows + lcCalculatedBe1Number
        End If

        Return lcNumberOfWRows

    End Function

    ''' <summary>
    ''' Checks run in order and the first match wins, and each numeric code matches when it is in
    ''' either sNRCCode or sUseCode; for example, sNRCCode "34" gives "RN" whatever the role. When
    ''' no branch returns, sUseCode comes back unchanged.
    ''' </summary>
    Private Function SetUseCodes() As String
        If (sNRCCode = "23" OrElse sUseCode = "23") Then
            Return "GA"
        ElseIf (sNRCCode = "34" OrElse sUseCode = "34") Then
            Return "RN"
        ElseIf (sNRCCode = "54" OrElse sUseCode = "54") Then
            Return "SN"
        ElseIf (sNRCCode = "22" OrElse sNRCCode = "71" OrElse sUseCode = "22" OrElse sUseCode = "71") Then
            ' A non-numeric sNRCCode means the 22 or 71 came from sUseCode, so the NRC code is
            ' returned. When the NRC code is 22 or 71 and the use code is blank, the second and
            ' third batch characters are used, so "A12B" gives "12". Otherwise the branch falls
            ' through to return sUseCode.
            If Not (IsNumeric(sNRCCode)) Then
                Return sNRCCode
            ElseIf (sUseCode.Trim.Length = 0) Then
                Return sBatchNumber.Substring(1, 2)
            End If
        ElseIf (sNRCCode = "21" OrElse sUseCode = "21") Then
            Return "NP"
        ElseIf (sNRCCode = "72" OrElse sNRCCode = "73" OrElse sUseCode = "72" OrElse sUseCode = "73") Then
            Return "LN"
        ElseIf ((sNRCCode = "74" OrElse sUseCode = "74") AndAlso Not (ReceiverRIS.Substring(0, 1) = "V")) Then
            Return "LD"
        ElseIf ((sNRCCode = "74" OrElse sUseCode = "74") AndAlso ReceiverRIS.Substring(0, 1) = "V") Then
            Return "SN"
        ElseIf (sIAEAActionCode = "Z" OrElse sIAEAActionCode = "M" AndAlso sUseCode.Trim().Length = 0) Then
            Return "DI"
        ElseIf (IAEASelectedShipper AndAlso IAEASelectedReceiver) Then
            Return SetBoth(sUseCode)
        ElseIf (IAEASelectedShipper) Then
            Return SetShipment(sUseCode)
        ElseIf (IAEASelectedReceiver) Then
            Return SetReceipt(sUseCode)
        End If

        Return sUseCode
    End Function

    ''' <summary>
    ''' For a party that is both shipper and receiver, A and C actions become "SD" and W becomes
    ''' "RD"; other actions keep the given code.
    ''' </summary>
    Private Function SetBoth(ByVal lusecode As String) As String
        Select Case sIAEAActionCode
            Case "A", "C"
                Return "SD"
            Case "W"
                Return "RD"
            Case Else
                Return lusecode
        End Select

    End Function

    ''' <summary>
    ''' For a shipment on an A or C action, a receiver RIS starting with "R" gives "SF" and any
    ''' other gives "SN".
    ''' </summary>
    Private Function SetShipment(ByVal lusecode As String) As String
        If sIAEAActionCode = "A" OrElse sIAEAActionCode = "C" Then
            If ReceiverRIS.Substring(0, 1) = "R" Then
                Return "SF"
            Else
                Return "SN"
            End If
        Else
            Return lusecode
        End If

    End Function

    ''' <summary>
    ''' For a receipt on a W action, a shipper RIS starting with "R" gives "RF" and any other gives
    ''' "RN".
    ''' </summary>
    Private Function SetReceipt(ByVal lusecode As String) As String
        If sIAEAActionCode = "W" Then
            If ShipperRIS.Substring(0, 1) = "R" Then
                Return "RF"
            Else
                Return "RN"
            End If
        Else
            Return lusecode
        End If
    End Function

    ''' <summary>
    ''' True when any header of the series has the current ActionCode and a correction number equal
    ''' to the back-reference digit, where digit "0" is matched as the empty correction.
    ''' </summary>
    Private Function DetermineIfActivityIsInSamePeriod() As Boolean
        Dim rows() As DataRow

        RowS = trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString() & _
        " and CorrectionNumber = '" & IIf(BackReferenceChangeDigit = "0", "", BackReferenceChangeDigit).ToString & "'" & _
        " and ActionCode = '" & ActionCode & "'", "VersionID")

        For n As Integer = 0 To RowS.Length - 1
            Dim row As DataRow = RowS(n)
            Return True
        Next

        Return False
    End Function

    Private Function HasConciseNotes() As Boolean
        Return False

  End Function

    Private Function ufVal_Date() As Boolean

    End Function

    ''' <summary>
    ''' True when another material row of this VersionID points back at the current line. The line
    ''' number is padded with zeros to two digits, so 4 is matched as "04".
    ''' </summary>
    Private Function BackReferencedByRecord() As Boolean
        Dim rows() As DataRow

        RowS = trData.Tables(IAEAMaterial).Select("VersionID = " & VersionID.ToString() & _
                                                " And BackReferenceChangeDigit = '" & CorrectionNumber & "'" & _
                                                " And BackReferenceLineNumber = '" & LineNumber.ToString().PadLeft(2, "0") & "'")

        If RowS.Length <> 0 Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Looks only at added IAEAMaterial rows. It tries the packed co_cor_ln key first and then
    ''' splits that key into correction number and line number, so "1 7" gives "1" and 7, and "  3"
    ''' gives "" and 3. The key must be at least three characters long, and Nothing is returned when
    ''' neither search finds a row.
    ''' </summary>
    Private Function LocateLineBeingReferenced(ByVal lSeriesID As Integer, ByVal lco_cor_ln As String, ByVal lIAEAActionCode As String, ByVal lGeneratedData As String) As DataRow
        Dim rowC As DataRow = Nothing
        Dim rowS() As DataRow

        rowS = trData.Tables(IAEAMaterial).Select("SeriesID = " & lSeriesID.ToString() & _
                                              " And co_cor_ln = '" & lco_cor_ln & "'" & _
                                              " And IAEAActionCode = '" & lIAEAActionCode & "'" & _
                                              " And GeneratedData = '" & lGeneratedData & "'", Nothing, DataViewRowState.Added)
        For n As Integer = 0 To rowS.Length - 1
            rowC = rowS(n)
            Return rowC
        Next

        rowS = trData.Tables(IAEAMaterial).Select("SeriesID = " & lSeriesID.ToString() & _
                                           " And CorrectionNumber = '" & lco_cor_ln.Substring(0, 1).Trim() & "'" & _
                                           " And LineNumber = " & lco_cor_ln.Substring(1, 2).Trim() & _
                                           " And IAEAActionCode = '" & lIAEAActionCode & "'" & _
                                           " And GeneratedData = '" & lGeneratedData & "'", Nothing, DataViewRowState.Added)
        For n As Integer = 0 To rowS.Length - 1
            rowC = rowS(n)
            Return rowC
        Next

        Return rowC
    End Function

    ''' <summary>
    ''' Returns the last row matching all five keys, or Nothing when none match.
    ''' </summary>
    Private Function GetIAEAMaterialLine(ByVal lSeriesID As Integer, ByVal lIAEACorrectionNumber As String, _
                                  ByVal lIAEAActionCode As String, ByVal lGeneratedData As String, _
                                  ByVal lLineNumber As Integer) As DataRow
        Dim rowc As DataRow = Nothing
        Dim rowS() As DataRow
        rowS = trData.Tables(IAEAMaterial).Select("SeriesID = " & lSeriesID.ToString() & _
                                    " And IAEACorrectionNumber = '" & lIAEACorrectionNumber & "'" & _
                                    " And IAEAActionCode = '" & lIAEAActionCode & "'" & _
                                    " And GeneratedData = '" & lGeneratedData & "'" & _
                                    " And LineNumber = " & lLineNumber)
        For n As Integer = 0 To rowS.Length - 1
            rowc = rowS(n)
        Next
        Return rowc
    End Function

End Class
