' Runs edit checks on one obligation line and on the relational shape of a transaction version,
' and logs each failure as a numbered error. Obligation failures go through
' LogObligationDetailError and relational failures through LogRelationalError. All of them write
' into ProcessDetailTable under the current ProcessID. Every check reads shared state held on the
' partial class, such as trData, crData, ActionCode, VersionID, ProcessID and the Obl* values, and
' filters DataSet tables with DataTable.Select expressions built by string concatenation.
' CarryForwardErrors and ExcludeErrorCode write the transaction's HeaderRow ErrorCode as "W" or
' "c". Failures are rethrown as CyviLio.Obj with this method's routing attached.
Imports LSBase
Imports RalraLor
Imports NS_Interface
Imports NS_Utility
Imports CyviLio
Imports CyviLio.CyviLio

Partial Public Class TransactionEditCheck
    Inherits TransactionRulesBase

    Private Sub ValObligationIsotopeWeight()

        Try
            ' The number of decimals allowed is read from the obligation material type's
            ' XNTR_ISO_DP setting.
            Dim DecimalPlacesAllowed As Integer = GetMaterialTypeIntValue(OblMaterialType, "XNTR_ISO_DP")
            Dim IsoWt As String = OblIsotopeWeight.ToString.TrimEnd("0"c)
            ' Trailing zeros are trimmed first so they don't count: 1.2500 becomes "1.25", the
            ' point is at index 1, and two decimals remain. With no point, the index is set to the
            ' last character, so the Substring below starts at the end and yields zero decimals.
            ' "1.0" trims to "1." and also yields zero.
            Dim DecimalPointIdx As Integer = If(IsoWt.IndexOf(".") = -1, IsoWt.Length - 1, IsoWt.IndexOf("."))
            ' This holds the number of decimals present in the weight, which is compared with the
            ' number allowed.
            Dim DecimalsInWeight As Integer = IsoWt.Substring(DecimalPointIdx + 1).Length
            If DecimalsInWeight > DecimalPlacesAllowed Then
                ' Error 613 means the isotope weight carries more decimals than its material type
                ' allows.
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 613, OblLineNumber, ObligationID)
            End If
            ' IndexOf does a substring search, so codes such as "ER" also match, and an empty
            ' ActionCode returns 0 and counts as a match. A negative weight under any matching
            ' code logs 614.
            If "ABERXY".IndexOf(ActionCode) <> -1 And OblIsotopeWeight < 0 Then
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 614, OblLineNumber, ObligationID)
            End If

            ' Membership is an exact match against the items of the list text.
            If OblIsotopeWeight <> 0 And Array.IndexOf("81,82,87,88".Split(","c), OblMaterialType) <> -1 Then
                ' Error 633 means material types 81, 82, 87 and 88 must have an isotope weight of
                ' zero.
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 633, OblLineNumber, ObligationID)
            End If

            If OblIsotopeWeight <> 0 And Array.IndexOf("10,50".Split(","c), OblMaterialType) <> -1 Then
                ' Error 632 means material types 10 and 50 must also have a zero isotope weight.
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 632, OblLineNumber, ObligationID)
            End If
        Catch obj As CyviLio.Obj
            ' A CyviLio.Obj raised deeper down gets this method's routing appended and is
            ' rethrown. Any other exception is wrapped into a new Obj carrying its message, so
            ' callers only ever see Obj.
            obj.AddRouting(Reflection.Assembly.GetExecutingAssembly().GetName().Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name)
            Throw obj
        Catch ex As Exception
            Dim obj As New CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly().GetName().Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, "Transaction ValObligationIsotopeWeight Error: ", ex.Message)
            Throw obj
        End Try

    End Sub

    Private Sub ValObligationMaterialType()

        Try
            ' Codes that start with "EG" skip every material type check below.
            If Me.ActionCode.IndexOf("EG") = 0 Then Exit Sub

            Dim IsPresent As Boolean = False
            ' These flags start false and are set only when one of the isotope walks below finds a
            ' matching generic material type.
            Dim IsObligationMaterialTypePresent As Boolean = False

            'Edit 622
            If Array.IndexOf("10,20,50,70,81,88,D,EG,P,EK,N,T".Split(","c), OblMaterialType) = -1 OrElse OblMaterialType = "" Then
                ' The empty check rejects an empty type explicitly.
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 622, OblLineNumber, ObligationID)
            ElseIf Not IsIsotopeWeightPercentInRange(OblMaterialType, OblElementWeight, OblIsotopeWeight) Then
                ' The isotope percent range check runs only when the material type passed the list
                ' check, so one line never gets both 622 and 1847.
                LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 1847, OblLineNumber, ObligationID)
            End If

            ' The explicit empty test is needed because "RXY".IndexOf("") returns 0. Without it,
            ' an empty ActionCode would be treated like R, X or Y and would skip edit 623.
            If ("RXY".IndexOf(ActionCode) = -1 OrElse ActionCode = "") AndAlso (GenericMaterialType <> "") Then
                'Edit 623
                Dim txMaterialType As String
                Dim OblMaterialTypeValue As String
                Try
                    ' Walks this version's materials, then their elements, then their isotopes,
                    ' each ordered by ID, and compares generic material types. Exit Try leaves all
                    ' three loops at the first match. If no isotope rows exist, IsPresent stays
                    ' false and 623 is logged.
                    For Each MatlRow As DataRow In trData.Tables("TransactionMaterial").Select("VersionID = " & VersionID.ToString, "MaterialID")
                        For Each ElemRow As DataRow In trData.Tables("TransactionElement").Select("MaterialID = " & MatlRow("MaterialID").ToString, "ElementID")
                            For Each IsoRow As DataRow In trData.Tables("TransactionIsotope").Select("ElementID = " & ElemRow("ElementID").ToString, "IsotopeID")
                                txMaterialType = GenericMaterialType(IsoRow("MaterialType").ToString())
                                OblMaterialTypeValue = GenericMaterialType(OblMaterialType)
                                If txMaterialType = OblMaterialTypeValue Then
                                    IsPresent = True
                                    Exit Try
                                End If
                            Next
                        Next
                    Next
                Catch obj As CyviLio.Obj
                    obj.AddRouting(Reflection.Assembly.GetExecutingAssembly().GetName().Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name)
                    Throw obj
                Catch ex As Exception
                    Dim obj As New CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly().GetName().Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, "Transaction ValObligationMaterialType Error: ", ex.Message)
                    Throw obj
                End Try
                If Not IsPresent Then
                    LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 623, OblLineNumber, ObligationID)
                End If
            End If

            'Edit 624
            If "CD".IndexOf(ActionCode) = 0 Then
                ' This block is reached when "CD".IndexOf(ActionCode) is 0, which holds for "C",
                ' "CD" or an empty code. "D" gives 1 and does not enter. It reads crData rather
                ' than trData.
                Dim txMaterialType As String
                Dim OblMaterialTypeValue As String
                Try
                    For Each HeaderRow As DataRow In crData.Tables("TransactionHeader").Select("SeriesID = " & SeriesID.ToString(), "VersionID")
                        For Each OblMatlRow As DataRow In crData.Tables("TransactionObligationMaterial").Select("VersionID = " & VersionID.ToString, "ObligationID")
                            ' The obligation being validated is skipped, so only the other
                            ' obligations of the version are searched.
                            If Not ObligationID = CDbl(OblMatlRow("ObligationID").ToString) Then
                                For Each OblElemRow As DataRow In crData.Tables("TransactionObligationElement").Select("ObligationID = " & OblMatlRow("ObligationID").ToString, "ElementID")
                                    For Each OblIsoRow As DataRow In crData.Tables("TransactionIsotope").Select("ElementID = " & OblElemRow("ElementID").ToString, "IsotopeID")
                                        txMaterialType = GenericMaterialType(OblIsoRow("MaterialType").ToString())
                                        OblMaterialTypeValue = GenericMaterialType(OblMaterialType)
                                        If txMaterialType = OblMaterialTypeValue Then
                                            IsObligationMaterialTypePresent = True
                                            Exit Try
                                        End If
                                    Next
                                Next
                            End If
                        Next
                    Next
                Catch obj As CyviLio.Obj
                    obj.AddRouting(Reflection.Assembly.GetExecutingAssembly().GetName().Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name)
                    Throw obj
                Catch ex As Exception
                    Dim obj As New CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly().GetName().Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, "Transaction ValObligationMaterialType Error: ", ex.Message)
                    Throw obj
                End Try
                If Not IsObligationMaterialTypePresent Then
                End If
            End If

        Catch obj As CyviLio.Obj
            obj.AddRouting(Reflection.Assembly.GetExecutingAssembly().GetName().Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name)
            Throw obj
        Catch ex As Exception
            Dim obj As New CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly().GetName().Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, "Transaction ValObligationMaterialType Error: ", ex.Message)
            Throw obj
        End Try

    End Sub

    Private Sub ValObligationMaterialsAndTotals()

        Dim ExactMatchTransaction As Boolean
        Dim TotalElemWeight As Decimal
        Dim TotalIsoWeight As Decimal
        Dim TotalOblElemWeight As Decimal
        Dim TotalOblIsoWeight As Decimal
        Dim LastSeriesID As Integer

        'Edit 1710
        Try
            ' The call stack decides which process row feeds SetProcessValues below. A stack that
            ' passes through ValidateClick takes the lowest ProcessID, and any other stack takes
            ' the highest.
            ExactMatchTransaction = My.Application.Info.StackTrace.Contains("ValidateClick")

            TotalElemWeight = 0
            TotalOblElemWeight = 0
            TotalIsoWeight = 0
            TotalOblIsoWeight = 0
            LastSeriesID = 0

            For Each TsRow In trData.Tables("TransferSeries").Rows
                ' The first pass covers the non-historical headers of this series with action code
                ' A or C.
                For Each HeaderRow In trData.Tables("TransactionHeader").Select("SeriesID = " & TsRow("SeriesID").ToString & " And Historical = 'F' And ActionCode in ('A','C')", "ActionCode")

                    If ExactMatchTransaction = True Then
                        ' Exit For keeps only the first row of the sorted selection: with ASC that
                        ' is the lowest ProcessID, with DESC the highest.
                        For Each ProRow In trData.Tables("TRANSACTIONPROCESS").Select("VersionID = " & VersionID.ToString, "VersionID, ProcessID ASC")
                            SetProcessValues()
                            Exit For
                        Next
                    Else
                        For Each ProRow In trData.Tables("TRANSACTIONPROCESS").Select("VersionID = " & VersionID.ToString, "VersionID, ProcessID DESC")
                            SetProcessValues()
                            Exit For
                        Next
                    End If

                    For Each MatlRow In trData.Tables("TransactionMaterial").Select("VersionID = " & HeaderRow("VersionID").ToString)
                        For Each ElemRow In trData.Tables("TransactionElement").Select("MaterialID = " & MatlRow("MaterialID").ToString)
                            For Each IsoRow In trData.Tables("TransactionIsotope").Select("ElementID = " & ElemRow("ElementID").ToString)
                                ' Weights are added once per isotope row, so an element with three
                                ' isotopes adds its ElementWeight three times.
                                TotalElemWeight += CDec(ElemRow("ElementWeight"))
                                TotalIsoWeight += CDec(IsoRow("IsotopeWeight"))

                            Next
                        Next
                    Next

                    For Each oblMatlRow In trData.Tables("TransactionObligationMaterial").Select("VersionID = " & HeaderRow("VersionID").ToString)
                        For Each oblElemRow In trData.Tables("TransactionObligationElement").Select("MaterialID = " & oblMatlRow("MaterialID").ToString)
                            For Each oblIsoRow In trData.Tables("TransactionObligationIsotope").Select("ElementID = " & oblElemRow("ElementID").ToString)
                                ' The obligation side sums the OblElem and OblIso columns with the
                                ' same per-isotope repetition.
                                TotalOblElemWeight += CDec(oblElemRow("OblElem"))
                                TotalOblIsoWeight += CDec(oblIsoRow("OblIso"))
                            Next
                        Next
                    Next
                Next

                If TotalElemWeight < TotalOblElemWeight Or TotalIsoWeight < TotalOblIsoWeight Then
                End If
                ' The totals are reset here so the second pass, over the other action codes, is
                ' summed separately from the A and C pass.
                TotalElemWeight = 0
                TotalIsoWeight = 0
                TotalOblElemWeight = 0
                TotalOblIsoWeight = 0

                ' The second pass covers the non-historical headers of the same series whose
                ' action code is neither A nor C.
                For Each HeaderRow In trData.Tables("TransactionHeader").Select("SeriesID = " & TsRow("SeriesID").ToString & " And Historical = 'F' And ActionCode NOT IN ('A','C')", "ActionCode")
                    If ExactMatchTransaction = True Then
                        For Each ProRow In trData.Tables("TRANSACTIONPROCESS").Select("VersionID = " & VersionID.ToString, "VersionID, ProcessID ASC")
                            SetProcessValues()
                            Exit For
                        Next
                    Else
                        For Each ProRow In trData.Tables("TRANSACTIONPROCESS").Select("VersionID = " & VersionID.ToString, "VersionID, ProcessID DESC")
                            SetProcessValues()
                            Exit For
                        Next
                    End If

                    For Each MatlRow In trData.Tables("TransactionMaterial").Select("VersionID = " & HeaderRow("VersionID").ToString)
                        For Each ElemRow In trData.Tables("TransactionElement").Select("MaterialID = " & MatlRow("MaterialID").ToString)
                            For Each IsoRow In trData.Tables("TransactionIsotope").Select("ElementID = " & ElemRow("ElementID").ToString)
                                TotalElemWeight += CDec(ElemRow("ElementWeight"))
                                TotalIsoWeight += CDec(IsoRow("IsotopeWeight"))
                            Next
                        Next
                    Next

                    For Each oblMatlRow In trData.Tables("TransactionObligationMaterial").Select("VersionID = " & HeaderRow("VersionID").ToString)
                        For Each oblElemRow In trData.Tables("TransactionObligationElement").Select("MaterialID = " & oblMatlRow("MaterialID").ToString)
                            For Each oblIsoRow In trData.Tables("TransactionObligationIsotope").Select("ElementID = " & oblElemRow("ElementID").ToString)
                                TotalOblElemWeight += CDec(oblElemRow("OblElem"))
                                TotalOblIsoWeight += CDec(oblIsoRow("OblIso"))
                            Next
                        Next
                    Next
                Next

                ' The totals are reset again so each TransferSeries row starts from zero.
                TotalElemWeight = 0
                TotalIsoWeight = 0
                TotalOblElemWeight = 0
                TotalOblIsoWeight = 0
            Next
        Catch obj As CyviLio.Obj
            obj.AddRouting(Reflection.Assembly.GetExecutingAssembly().GetName().Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name)
            Throw obj
        Catch ex As Exception
            Dim obj As New CyviLio.Obj(Reflection.Assembly.GetExecutingAssembly().GetName().Name, System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, System.Reflection.MethodBase.GetCurrentMethod().Name, "Backreference ValObligationMaterialsAndTotals Error:  ", ex.Message)
            Throw obj
        End Try

    End Sub

    Private Sub ValShipperForObligatedMaterial()

        'Edit 1858
        If LicenseNumber = "GEN-LIC" And ForReceiver And (DOEShipper Or NRCShipper) Then
            ' Error 1858 means the GEN-LIC license is used for a receiver while the shipper is
            ' flagged DOE or NRC.
            LogObligationDetailError(trData, ProcessDetailTable, ProcessID, 1858, OblLineNumber, ObligationID)
        End If

    End Sub

    Private Sub CarryForwardErrors()

        ' Builds a quoted, comma-separated list of every other ProcessID of this version, for use
        ' in an IN filter.
        Dim ProcessString As New System.Text.StringBuilder(1330)
        Dim ErrorIDList As String
        ErrorIDList = "1700,1701"

        For Each procr As DataRow In trData.Tables("TransactionProcess").Select("VersionID = " & VersionID.ToString & " And ProcessID <> " & ProcessID.ToString)
            If ProcessString.Length = 0 Then
                ' For example, processes 12 and 15 produce "'12', '15'".
                ProcessString.Append("'" & procr("ProcessID").ToString & "'")
            Else
                ProcessString.Append(", '" & procr("ProcessID").ToString & "'")
            End If
        Next

        If ProcessString.Length > 0 Then
            ' A duplicate-transaction error, 1700 or 1701, logged under any other process of this
            ' version carries forward: it sets the header to "W" and raises
            ' HasDuplicateTransactionError.
            For Each ProcessDetailTableRow As DataRow In trData.Tables("TransactionProcessDetail").Select("ProcessID in (" & ProcessString.ToString & ") And ErrorID in (" & ErrorIDList & ")")
                ' Edit 1700 1852
                If CInt(ProcessDetailTableRow("ErrorID")) = 1700 Or CInt(ProcessDetailTableRow("ErrorID")) = 1701 Then
                    HeaderRow("ErrorCode") = "W"
                    HasDuplicateTransactionError = True
                End If
            Next
        Else
            ' When the version has no other process, the same two errors are looked for under the
            ' current process instead.
            If trData.Tables("TransactionProcessDetail").Select("ProcessID in (" & ProcessID.ToString & ") And ErrorID in (1700,1701)").Length > 0 Then
                HeaderRow("ErrorCode") = "W"
                HasDuplicateTransactionError = True
            End If
        End If

    End Sub
    Private Sub ExcludeErrorCode()

        Dim ProcessDetailTableRow As DataRow = Nothing

        'Give error code "c" if no exclude errors
        For Each ProcessTableRow As DataRow In trData.Tables("TransactionProcess").Select("VersionID = " & VersionID.ToString, "ProcessID Desc")
            ' The descending sort followed by Exit For checks only the latest process. Any detail
            ' row of it with ExcludeError = 'F' makes the code "W". If the version has no process
            ' rows, ErrorCode is left unchanged.
            If trData.Tables("TransactionProcessDetail").Select("ProcessID = " & ProcessTableRow("ProcessID").ToString & " And ExcludeError = 'F'").Length > 0 Then
                HeaderRow("ErrorCode") = "W"
            Else
                HeaderRow("ErrorCode") = "c"
            End If
            Exit For

        Next

    End Sub

    Public Sub ValidateRelationalRules()

        'edit 457
        If ProcessCode = "D" Then
            ' Error 457 applies only under ProcessCode D, when the current material line number is
            ' nonzero and the version has material rows. The inner lookup stops it from being
            ' logged twice for the same process at LineNumber 0.
            If Not CurrentMaterialLineNumber = 0 AndAlso trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & VersionID.ToString, "VersionID, LineNumber").Length <> 0 Then
                If trData.Tables("TransactionProcessDetail").Select("ProcessID = " & ProcessID.ToString & " And LineNumber = 0 And ErrorID = 457").Length = 0 Then
                    LogRelationalError(trData, ProcessDetailTable, ProcessID, 457)
                End If
            End If
        End If
        'edit 458
        If Not NumberofLines = CurrentMaterialLineNumber AndAlso trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & VersionID.ToString, "VersionID, LineNumber").Length <> 0 Then
            ' Error 458 means the declared NumberofLines differs from CurrentMaterialLineNumber
            ' while material rows exist.
            LogRelationalError(trData, ProcessDetailTable, ProcessID, 458)
        End If

        'edit 460
        If trData.Tables("TRANSACTIONMATERIAL").Select("VersionID = " & VersionID.ToString, "VersionID, LineNumber").Length = 0 Then
            ' This branch handles a version with no material rows. Error 460 is logged when
            ' StrIndexOf does not return -1 for ActionCode against "AEJIP", or when the code is M
            ' and the version has no concise notes.
            If Not (StrIndexOf(ActionCode, "AEJIP") = -1) Or (ActionCode = "M" And Not (trData.Tables("TransactionConciseNotes").Select("VersionID = " & VersionID.ToString).Length <> 0)) Then LogRelationalError(trData, ProcessDetailTable, ProcessID, 460)

            'edit 462
            If ActionCode = "C" AndAlso ReceiverCategory = "D" Then
                ' Error 462 means action C with receiver category D and no material lines.
                LogRelationalError(trData, ProcessDetailTable, ProcessID, 462)
            End If

            'edit 463
            If ActionCode = "D" AndAlso ShipperCategory = "D" Then
                ' Error 463 means action D with shipper category D and no material lines.
                LogRelationalError(trData, ProcessDetailTable, ProcessID, 463)
            End If

            'edit 465
            If ActionCode = "B" Then
                ' Error 465 applies to action B. It is logged when the facility attachment lookup
                ' for ReceiverRIS returns False, or when StrIndexOf does not return -1 for
                ' ShipperCategory against "IUSRF".
                If Not ValueDoesNotExistsInIAEAFacilityAttachment("RIS", "RIS", ReceiverRIS, "", "", Date.MinValue, "") OrElse
                                    Not (StrIndexOf(ShipperCategory, "IUSRF") = -1) Then
                    LogRelationalError(trData, ProcessDetailTable, ProcessID, 465)
                End If
            End If

        Else
            'edit 461
            If Not (StrIndexOf(ActionCode, "NUT") = -1) Then
                ' When material rows do exist, error 461 is logged unless StrIndexOf returns -1
                ' for ActionCode against "NUT".
                LogRelationalError(trData, ProcessDetailTable, ProcessID, 461)
            End If
        End If

    End Sub

End Class
