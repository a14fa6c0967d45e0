' Finds rows in the IAEAMaterial table of trData that a new entry of the current series refers
' back to, and maintains the cb_ref_rpt links between material rows. The first
' GetIAEAReferencedRow overload builds its filter from the shared BackReferenceChangeDigit,
' BackReferenceLineNumber and ActionCode members. It falls back to the status-only overload for
' local corrections, or to a per-row report check otherwise. The UpdatedReferencedRow pair follows
' a row's stored reference through earlier rows before stamping it with the current line and
' report numbers.
Partial Public Class ICRDataGeneration
    Inherits TransactionSetupParameters.Obj

    Private Function GetIAEAReferencedRow(ByVal tActionCode As String, ByVal tGeneratedData As String, ByVal tEntryStatus As String, ByVal tCorrectionNumber As String, ByVal tLineNumber As Integer, ByVal tco_cor_ln As String, ByVal tcb_was_ln As String) As DataRow
        Dim lRows() As DataRow
        Dim lrow As DataRow = Nothing
        Dim resultRow As DataRow
        Dim res As Boolean = False
        Dim refPeriod As Date = Nothing

        ' A correction number of "0" is turned into an empty string.
        tCorrectionNumber = IIf(tCorrectionNumber = "0", "", tCorrectionNumber).ToString

        ' The filter uses the shared ActionCode member, not tActionCode. EntryStatus "W" searches
        ' for "N" when BackReferenceChangeDigit is empty or "0" and for "V" otherwise; any other
        ' status searches for "W". co_cor_ln may match three spellings: for digit "" and line "05"
        ' these are "  5", " 5" and "5". Without a change digit, ActionCode M searches M, C
        ' searches A, and anything else searches B or E through the embedded quote pair.
        lRows = trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString & " And EntryStatus = '" & _
                                                   IIf(tEntryStatus = "W", _
                                                       IIf("0".Contains(BackReferenceChangeDigit.PadRight(1, "0")), "N", "V"), _
                                                       "W") & "'" & _
                                                   " And (co_cor_ln = '" & _
                                                    IIf("0".Contains(BackReferenceChangeDigit), " ", BackReferenceChangeDigit) & _
                                                    IIf(BackReferenceLineNumber.PadLeft(2, " ").Substring(0, 1) = "0", " ", _
                                                        BackReferenceLineNumber.PadLeft(2, " ").Substring(0, 1)) & _
                                                        BackReferenceLineNumber.PadLeft(2, " ").Substring(1, 1) & "'" & _
                                                   " or co_cor_ln = '" & _
                                                    IIf("0".Contains(BackReferenceChangeDigit), "", BackReferenceChangeDigit) & _
                                                    IIf(BackReferenceLineNumber.PadLeft(2, " ").Substring(0, 1) = "0", " ", _
                                                        BackReferenceLineNumber.PadLeft(2, " ").Substring(0, 1)) & _
                                                        BackReferenceLineNumber.PadLeft(2, " ").Substring(1, 1) & "'" & _
                                                   " or co_cor_ln = '" & _
                                                    IIf("0".Contains(BackReferenceChangeDigit), "", BackReferenceChangeDigit) & _
                                                    IIf(BackReferenceLineNumber.PadLeft(2, " ").Substring(0, 1) = "0", "", _
                                                        BackReferenceLineNumber.PadLeft(2, " ").Substring(0, 1)) & _
                                                        BackReferenceLineNumber.PadLeft(2, " ").Substring(1, 1).Trim & "'" & _
                                                    ") " & _
                                                    " And ActionCode in ('" & _
                                                    IIf("0".Contains(BackReferenceChangeDigit.PadLeft(1, "0")), _
                                                        IIf(ActionCode = "M", "M", _
                                                        IIf(ActionCode = "C", "A", "B','E")), _
                                                        ActionCode) & _
                                                   "')")

        ' When several rows match, lrow ends on the last one and that row is returned.
        For Each lrow In lRows
            res = True
        Next

        ' Status "V" is looked up as "W", and "W" as "N" or "V" by the same digit rule. Any other
        ' status leaves the split status empty.
        If Not res And tcb_was_ln = "X" Then
            ' Check for local corrections
            Dim tEntryStatusSplit As String = ""
            Select Case tEntryStatus
                Case "V"
                    tEntryStatusSplit = "W"
                Case "W"
                    tEntryStatusSplit = If("0".Contains(BackReferenceChangeDigit.PadRight(1, "0")), "N", "V")
            End Select
            resultRow = GetIAEAReferencedRow(tEntryStatusSplit, tco_cor_ln, tcb_was_ln)
        ElseIf Not res Then
            ' This fallback matches only on series and entry status, so each row found must then
            ' pass the report check below.
            lRows = trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString & " And EntryStatus = '" & _
                                                       IIf(tEntryStatus = "W", _
                                                        IIf("0".Contains(BackReferenceChangeDigit.PadRight(1, "0")), "N", "V"), _
                                                       "W") & "'")

            ' Every candidate must carry the change digit as the first co_cor_ln character and the
            ' back-reference line number. An empty BackReferenceLineNumber is compared as 0. A
            ' single mismatching row makes the whole lookup return Nothing.
            For Each lrow In lRows
                ' Make sure row being reference is on the correct report!!!!!!
                If lrow("co_cor_ln").ToString().Substring(0, 1).Trim = IIf("0".Contains(BackReferenceChangeDigit), "", BackReferenceChangeDigit) _
                    And CInt(lrow("LineNumber")) = CInt(BackReferenceLineNumber.PadLeft(1, "0")) Then
                    Dim dReport() As DataRow
                    ' The row's report is looked up by RIS and report number. If any DateGenerated
                    ' falls outside the fixed window, the function returns Nothing.
                    dReport = trData.Tables("IAEAReportNumber").Select("RIS = '" & IAEARIS & "' And ReportNumber = " & lrow("IAEAReportNumber").ToString)
                    For Each t In dReport
                        refPeriod = CDate(t("DateGenerated"))
                        If refPeriod < New Date(2008, 9, 1) OrElse refPeriod > New Date(2010, 3, 31) Then
                            resultRow = Nothing
                            Exit Function
                        End If
                    Next
                Else
                    resultRow = Nothing
                    Exit Function
                End If
            Next

            ' If the fallback found no rows, lrow is still Nothing here.
            resultRow = lrow
        Else
            resultRow = lrow
        End If

        Return resultRow
    End Function

    ''' <summary>
    ''' Needs an exact match on entry status, co_cor_ln and cb_was_ln. Returns the first row in
    ''' Select order, or Nothing.
    ''' </summary>
    Private Function GetIAEAReferencedRow(ByVal tEntryStatus As String, ByVal tco_cor_ln As String, ByVal tcb_was_ln As String) As DataRow
        Dim lRows() As DataRow
        Dim lrow As DataRow
        lRows = trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString & " And EntryStatus = '" & tEntryStatus & "'" & _
                                                   " And co_cor_ln = '" & tco_cor_ln & "'" & _
                                                   " And cb_was_ln = '" & tcb_was_ln & "'")


        For Each lrow In lRows
            ' Jumping out on the first pass keeps lrow on the first row.
            GoTo Proceed
        Next

        Return Nothing

Proceed:

        Return lrow
    End Function

    Private Function GetIAEAReferencedRow(ByVal lActionCode As String, ByVal lLineNumber As Integer) As DataRow
        Dim i As Integer
        Dim lRows() As DataRow

        ' "A" looks for a B row, then E, then S. "B" and "E" look only for an A row. Any other
        ' code returns Nothing without querying.
        Select Case lActionCode
            Case "A" : lActionCode = "B"
            Case "B", "E"
                GoTo Proceed
            Case Else
                Exit Function
        End Select

        lRows = trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString & " And ActionCode = '" & lActionCode & "'" & _
                                                  " And LineNumber = " & lLineNumber.ToString)
        ' The first row at this line number wins, and the later action codes are then not
        ' searched.
        For i = 0 To lRows.Length - 1
            Return lRows(i)
        Next

        lActionCode = "E"
        lRows = trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString & " And ActionCode = '" & lActionCode & "'" & _
                                                  " And LineNumber = " & lLineNumber.ToString)
        For i = 0 To lRows.Length - 1
            Return lRows(i)
        Next

        lActionCode = "S"
        lRows = trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString & " And ActionCode = '" & lActionCode & "'" & _
                                                  " And LineNumber = " & lLineNumber.ToString)
        For i = 0 To lRows.Length - 1
            Return lRows(i)
        Next
        Exit Function

Proceed:

        lActionCode = "A"
        lRows = trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString & " And ActionCode = '" & lActionCode & "'" & _
                                                  " And LineNumber = " & lLineNumber.ToString)
        For i = 0 To lRows.Length - 1
            Return lRows(i)
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Passing (lRefRow) in parentheses hands the overload a copy of the reference. Its loop
    ''' variable therefore cannot replace the caller's row.
    ''' </summary>
    Private Sub UpdatedReferencedRow(ByRef lRefRow As DataRow)
        Dim tLineNumber As Integer = 0
        Dim tReportNumber As Integer = 0
        If lRefRow("cb_ref_rpt").ToString.Trim.Length > 0 Then
            ' cb_ref_rpt holds the line number in its first 5 characters and the report number
            ' after them. Both are converted implicitly to Integer.
            tLineNumber = lRefRow("cb_ref_rpt").ToString.Substring(0, 5)
            tReportNumber = lRefRow("cb_ref_rpt").ToString.Substring(5)
            UpdatedReferencedRow(tLineNumber, tReportNumber, (lRefRow))
        End If
        lRefRow("cb_ref_rpt") = IAEALineNumber.ToString.PadLeft(5) & IAEAReportNumber.ToString.PadLeft(6)
    End Sub

    ''' <summary>
    ''' Walks the chain of references. It selects rows at the given report and line whose cb_ref_rpt
    ''' is not a pointer to that same position, then recurses on each row's own pointer.
    ''' </summary>
    Private Sub UpdatedReferencedRow(ByVal tLineNumber As Integer, ByVal tReportNumber As Integer, ByRef row As DataRow)
        For Each row In trData.Tables(IAEAMaterial).Select("IAEAReportNumber = " & tReportNumber.ToString & " And IAEALineNumber = " & tLineNumber.ToString & " And cb_ref_rpt <> '" & _
                                                           tLineNumber.ToString.PadLeft(5, " ") & tReportNumber.ToString.PadLeft(6, " ") & "'")

            ' An empty pointer ends the walk at this level.
            If row("cb_ref_rpt").ToString.Length = 0 Then Exit For
            tLineNumber = row("cb_ref_rpt").ToString.Substring(0, 5)
            tReportNumber = row("cb_ref_rpt").ToString.Substring(5)
            UpdatedReferencedRow(tLineNumber, tReportNumber, row)

        Next
    End Sub

    ''' <summary>
    ''' Returns False only when the first generated original row of the series is on the current
    ''' report. This is an IAEAActionCode "Z", GeneratedData "G" row with an empty correction
    ''' number. It returns True when no such row exists.
    ''' </summary>
    Private Function OriginalRecordNotOnSameReport() As Boolean
        ' select from original table for correction only, which the original record is not on the very first report from the series
        ' if found, add according to reference row on current report, but the reference row is on an earlier report
        Dim drOriginal() As DataRow
        drOriginal = trData.Tables(IAEAMaterial).Select("SeriesID = " & SeriesID.ToString & " And IAEAActionCode = 'Z' And GeneratedData = 'G' And IAEACorrectionNumber = ''")
        If drOriginal.Length > 0 AndAlso CInt(drOriginal(0)("IAEAReportNumber")) = IAEAReportNumber Then
            Return False
        End If
        Return True
    End Function

End Class
