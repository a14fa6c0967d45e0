''' <summary>
''' Applies cross-reference edits to every open, non-historical transaction header in each transfer
''' series of a shared DataSet. For each header, the inherited Set…Values calls load the current
''' row's fields, and the filters that follow read those fields. The header's newest process is
''' checked first for a reversal. Delete-type and correction-type processes are then checked against
''' earlier headers in the same series, and paired action codes are checked for conflicting versions
''' already run. Each failed rule is passed to LogHeaderError with an error number, and failures are
''' rethrown as the CyviLio error type with routing information.
''' </summary>
Public Class TransactionTREdits
    Inherits TransactionRulesBase
    Public Sub TredEdits(ByRef Data As DataSet)
        Dim XREF As Boolean = False
        Dim found As Boolean = False
        Dim MGRR As String = Nothing
        Dim MtActions As String = Nothing
        Dim theRow As DataRow = Nothing
        Dim reversal As Boolean = False
        trData = New DataSet
        ' trData is set to the caller's DataSet object, so the edits work against the same tables
        ' the caller passed in.
        trData = Data
        Try
            ' SeriesID, VersionID, ActionCode, CorrectionNumber and the other filter values are
            ' not locals. They are read after SetTransferValues, SetheaderValues and
            ' SetProcessValues, so those calls must run before the filters that use them.
            For Each TsRow In trData.Tables("TRANSFERSERIES").Rows
                SetTransferValues()
                For Each HeaderRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & " And Historical = 'F' And ProcessPeriodClosed = 0 And TransactionClosed = 0 And ErrorCode <> 'Z'", "SeriesID, VersionID")
                    SetheaderValues()
                    ' The sort is ProcessID descending and the loop exits after one row, so only
                    ' the highest ProcessID is set up and tested for error 1700 or 1701.
                    For Each ProRow In trData.Tables("TRANSACTIONPROCESS").Select("VersionID = " & VersionID.ToString, "ProcessID Desc")
                        SetProcessValues()
                        reversal = False
                        If trData.Tables("TransactionProcessDetail").Select("ProcessID = " & ProRow("ProcessID").ToString & " And ErrorID in (1700,1701)").Length > 0 Then reversal = True
                        Exit For
                    Next

                    MGRR = ""
                    ' With no sort order given, MGRR keeps the digit from the last row returned. A
                    ' "0" digit is treated the same as no back reference.
                    For Each MatlRow In trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & VersionID.ToString & " And BackReferenceChangeDigit < '" & CorrectionNumber & "'")
                        MGRR = MatlRow("BackReferenceChangeDigit").ToString
                        If MGRR = "0" Then MGRR = ""
                    Next
                    ' A reversal stops the header loop for the whole series, so later headers in
                    ' that series are skipped, and processing moves to the next series.
                    If reversal Then Exit For
                    If ProcessCode = "D" Then
                        ' Error 255 is logged when no header in the series has the same action, an
                        ' earlier correction number and a process period at or after the current
                        ' one.
                        If trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = '" & ActionCode & "' And CorrectionNumber < '" & CorrectionNumber & "' And ProcessPeriod >= " & ProcessPeriod.ToString).Length = 0 Then
                            LogHeaderError(trData, ProcessDetailTable, ProcessID, 255)
                        End If
                    End If
                    If ProcessCode = "C" Then
                        XREF = False
                        found = False
                        ' With no back reference, a "C" action looks for an "A" header and a "D"
                        ' action looks for B, E, J or S headers. Other actions look for their own
                        ' code.
                        MtActions = "'" & ActionCode & "'"
                        If MGRR = "" Then
                            If ActionCode = "C" Then
                                MtActions = "'A'"
                            ElseIf ActionCode = "D" Then
                                MtActions = "'B','E','J','S'"
                            End If
                        End If
                        ' ToUpper differs from ToLower only when MGRR contains a cased letter. So
                        ' "B" gives "CorrectionNumber <= 'B'", while "3" or "" gives an exact "="
                        ' match.
                        For Each theRow In trData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString & " And ActionCode in (" & MtActions & ") And CorrectionNumber " & CStr(IIf(MGRR.ToUpper <> MGRR.ToLower, "<=", "=")) & " '" & MGRR & "'")
                            If CInt(theRow("ProcessPeriod")) < ProcessPeriod Then
                                found = True
                                XREF = True
                            End If
                            ' A matching header also counts as a cross-reference if any of its
                            ' versions' processes has code A or C, even when its period is not
                            ' earlier.
                            For Each theProcess In trData.Tables("TransactionProcess").Select("VersionID = " & theRow("VersionID").ToString & " And ProcessCode in ('A','C')")
                                XREF = True
                            Next
                        Next
                        If Not XREF Then
                            LogHeaderError(trData, ProcessDetailTable, ProcessID, 254)
                        End If
                    End If
                    ' A "B" header conflicts with an "E" header, an "E" header with a "B" header,
                    ' and an "S" header with either. The conflicting header must share
                    ' GeneratedData and CorrectionNumber and have been processed in a run no later
                    ' than MyRunNumber.
                    Select Case ActionCode
                        Case "B"
                            For Each ThisRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = 'E' And GeneratedData = '" & GeneratedData & "' And CorrectionNumber = '" & CorrectionNumber & "'", "SeriesID, VersionID")
                                If trData.Tables("TransactionProcess").Select("VersionID = " & ThisRow("VersionID").ToString & " And RunNumber <= " & MyRunNumber.ToString).Length > 0 Then
                                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 261)
                                    ' Exit For stops after the first conflict, so each header logs
                                    ' at most one conflict error.
                                    Exit For
                                End If
                            Next
                        Case "E"
                            For Each ThisRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & " And ActionCode = 'B' And GeneratedData = '" & GeneratedData & "' And CorrectionNumber = '" & CorrectionNumber & "'", "SeriesID, VersionID")
                                If trData.Tables("TransactionProcess").Select("VersionID = " & ThisRow("VersionID").ToString & " And RunNumber <= " & MyRunNumber.ToString).Length > 0 Then
                                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 587)
                                    Exit For
                                End If
                            Next
                        Case "S"
                            For Each ThisRow In trData.Tables("TRANSACTIONHEADER").Select("SeriesID = " & SeriesID.ToString & " And ActionCode in ('B','E') And GeneratedData = '" & GeneratedData & "' And CorrectionNumber = '" & CorrectionNumber & "'", "SeriesID, VersionID")
                                If trData.Tables("TransactionProcess").Select("VersionID = " & ThisRow("VersionID").ToString & " And RunNumber <= " & MyRunNumber.ToString).Length > 0 Then
                                    LogHeaderError(trData, ProcessDetailTable, ProcessID, 587)
                                    Exit For
                                End If
                            Next
                    End Select
                Next
            Next
        Catch ex As CyviLio.CyviLio.Obj
            ' A CyviLio error that is already raised gets this method's assembly, type and name
            ' added as routing, then is rethrown.
            ex.AddRouting(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Throw ex
        Catch ex As Exception
            ' Any other exception is wrapped into a new CyviLio error, which keeps only its
            ' message under the "Tred Edit Error: " prefix.
            Dim myError As New CyviLio.CyviLio.Obj(System.Reflection.Assembly.GetExecutingAssembly.GetName.Name, System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod.Name, "Tred Edit Error: ", ex.Message)
            Throw myError
        End Try
    End Sub

End Class
