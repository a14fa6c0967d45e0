Imports System.Reflection

''' <summary>
''' The detail-line checks ValidateTransactionMaterial calls that no other part of this class holds,
''' written after their siblings: the obligation weight checks (ValObligationElementWeight,
''' ValObligationIsotopeWeight), ValForAccountDetailLine and ValTransferAuthority. Each failed rule
''' logs its error against ProcessID, LineNumber and MaterialID, and checking goes on.
''' </summary>
Partial Public Class TransactionEditCheck
    Inherits TransactionRulesBase

    ''' <summary>
    ''' Type argument of the facility attachment lookups made for the transaction being checked.
    ''' </summary>
    Protected NotInheritable Class HeaderData
        Private Sub New()
        End Sub
    End Class

    ''' <summary>
    ''' The first facility attachment row of the RIS whose Fieldname column holds the generic
    ''' material type. With no such row a blank row is returned, so its fields read as empty, as
    ''' FacilityAttachment_RIS_MT returns "" for a missing row.
    ''' </summary>
    Protected Function get_FacilityAttachment_RIS_MT(Of T)(ByVal Fieldname As String, ByVal lRIS As String, ByVal lGeneriecMaterialType As String) As DataRow
        For Each Row As DataRow In Me.IAEAFacilityAttachmentTable.Select("RIS = '" & lRIS & "' and " & Fieldname & " = '" & lGeneriecMaterialType & "'")
            Return Row
        Next Row
        Return Me.IAEAFacilityAttachmentTable.NewRow()
    End Function

    ''' <summary>
    ''' The caller hands the comp code that CompCodeType selects (IAEACompCode for type I, else
    ''' FacilityCompCode); it is matched against the column of the same kind. No match gives Nothing.
    ''' </summary>
    Protected Function get_FacilityAttachment_RIS_MT_KMP(Of T)(ByVal lRIS As String, ByVal lCompCode As String, ByVal lGeneriecMaterialType As String, ByVal lKMP As String) As DataRow
        Dim compCodeColumn As String = If(CompCodeType = "I", "IAEACompCode", "FacCompCode")
        For Each Row As DataRow In Me.IAEAFacilityAttachmentTable.Select("RIS = '" & lRIS & "' and MaterialType = '" & lGeneriecMaterialType & "' and " & compCodeColumn & " = '" & lCompCode & "' and KeyMeasurementPoint = '" & lKMP & "'")
            Return Row
        Next Row
        Return Nothing
    End Function

    Protected Function get_FacilityAttachment_RIS_MT_KMP_MM(Of T)(ByVal lRIS As String, ByVal lCompCodeType As String, ByVal lGeneriecMaterialType As String, ByVal lKMP As String, ByVal lMM As String) As DataRow
        Return FacilityAttachment_RIS_MT_KMP_MM(lRIS, lCompCodeType, lGeneriecMaterialType, lKMP, lMM)
    End Function

    ''' <summary>
    ''' Number of digits after the decimal point once trailing zeros are gone: 12.3400 gives 2.
    ''' </summary>
    Private Shared Function DecimalPlaces(ByVal weight As Decimal) As Integer
        Dim text As String = weight.ToString.TrimEnd("0"c)
        Dim dpIndex As Integer = If(text.IndexOf(".") = -1, text.Length - 1, text.IndexOf("."))
        Return text.Substring(dpIndex + 1).Length
    End Function

    ''' <summary>
    ''' As the sibling checks do: an CyviLio error gets the check added to its routing, any other
    ''' exception is wrapped with only its message kept.
    ''' </summary>
    Private Function WrapError(ByVal ex As Exception, ByVal checkName As String) As CyviLio.CyviLio.Obj
        Dim lsEx As CyviLio.CyviLio.Obj = TryCast(ex, CyviLio.CyviLio.Obj)
        If lsEx IsNot Nothing Then
            lsEx.AddRouting(Assembly.GetExecutingAssembly.GetName.Name, GetType(TransactionEditCheck).Name, checkName)
            Return lsEx
        End If
        Return New CyviLio.CyviLio.Obj(Assembly.GetExecutingAssembly.GetName.Name, GetType(TransactionEditCheck).Name, checkName, "Transaction " & checkName & " Error: ", ex.Message)
    End Function

    ''' <summary>
    ''' The to-account rules of a detail line, as ValForAccountDetailLine has them for the for
    ''' account: 358 unknown to account, 359 a to account on an action that takes none, 360 a to
    ''' account whose RIS no longer transacts.
    ''' </summary>
    Private Sub ValToAccountDetailLine()
        Try
            If NotValidShipperRIS Then Return
            If String.IsNullOrEmpty(ToAccount.Trim) Then Return

            If ToAccountNotFound Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 358, LineNumber, MaterialID)
            End If
            If StrIndexOf(ActionCode, "PNTUXYR") <> -1 AndAlso Not String.IsNullOrEmpty(ActionCode.Trim) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 359, LineNumber, MaterialID)
            End If
            If Not ToAccountNotFound AndAlso StrIndexOf(GetRISValue(ToAccount, "StatusTransaction"), "DN") <> -1 Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 360, LineNumber, MaterialID)
            End If
        Catch ex As Exception
            Throw WrapError(ex, "ValToAccountDetailLine")
        End Try
    End Sub

    ''' <summary>
    ''' 397: the transfer authority, valid on the activity date, does not cover this line's
    ''' material type. Skipped during the SAMS conversion, as ValTransferAuthority skips 562.
    ''' </summary>
    Private Sub ValTransferAuthorityDetailLine()
        Try
            If NotValidShipperRIS OrElse NotValidReceiverRIS Then Return
            If String.IsNullOrEmpty(TransferAuthority.Trim) OrElse samsdb Then Return

            If ValueExistsInINMT("VALID", TransferAuthority, MaterialType, ActivityDate) AndAlso
               Not ValueExistsInINMT("MATERIALS", TransferAuthority, MaterialType, ActivityDate) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 397, LineNumber, MaterialID)
            End If
        Catch ex As Exception
            Throw WrapError(ex, "ValTransferAuthorityDetailLine")
        End Try
    End Sub

    ''' <summary>
    ''' 127: a line reported by an IAEA-selected shipper (actions A, C) or receiver (B, D, E, J, M)
    ''' needs a batch number, and sixteen zeros is no batch number.
    ''' </summary>
    Private Sub ValBatchNumber()
        Try
            If CompCode = "899" Then Exit Sub
            If (IAEASelectedShipper AndAlso "AC".IndexOf(ActionCode) <> -1) OrElse (IAEASelectedReceiver AndAlso "BDEJM".IndexOf(ActionCode) <> -1) Then
                If String.IsNullOrEmpty(BatchNumber.Trim) OrElse BatchNumber.Trim = "0000000000000000" Then
                    LogDetailError(trData, ProcessDetailTable, ProcessID, 127, LineNumber, MaterialID)
                End If
            End If
        Catch ex As Exception
            Throw WrapError(ex, "ValBatchNumber")
        End Try
    End Sub

    ''' <summary>
    ''' 186 both weights missing, 187 too many decimal places for the material type, 188 an element
    ''' weight where the material type takes none or none where it takes one, 189 a negative weight on
    ''' a shipper action, 190 element and isotope weights of opposite sign.
    ''' </summary>
    Private Sub ValElementWeight()
        Try
            If ElementWeight = 0 AndAlso IsotopeWeight = 0 Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 186, LineNumber, MaterialID)
            End If
            If DecimalPlaces(ElementWeight) > GetMaterialTypeIntValue(MaterialType, "XNTR_EL_DP") Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 187, LineNumber, MaterialID)
            End If
            Dim weightApplies As Boolean = GetMaterialTypeIntValue(MaterialType, "XNTR_EL_WT") <> 0
            If Not IsNotAMaterialType AndAlso ((Not weightApplies AndAlso ElementWeight <> 0) OrElse (weightApplies AndAlso ElementWeight = 0 AndAlso MaterialType <> "86")) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 188, LineNumber, MaterialID)
            End If
            If "ABEJRXY".IndexOf(ActionCode) <> -1 AndAlso ElementWeight < 0 Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 189, LineNumber, MaterialID)
            End If
            If (ElementWeight < 0 AndAlso IsotopeWeight > 0) OrElse (ElementWeight > 0 AndAlso IsotopeWeight < 0) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 190, LineNumber, MaterialID)
            End If
        Catch ex As Exception
            Throw WrapError(ex, "ValElementWeight")
        End Try
    End Sub

    ''' <summary>
    ''' The limit of error follows its weight (corrections negate both): 191 a limit of error with
    ''' no element weight, 192 one of the other sign or larger than the weight.
    ''' </summary>
    Private Sub ValElementLOE()
        Try
            If ElementLOE = 0 Then Exit Sub
            If ElementWeight = 0 Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 191, LineNumber, MaterialID)
            ElseIf Math.Sign(ElementLOE) <> Math.Sign(ElementWeight) OrElse Math.Abs(ElementLOE) > Math.Abs(ElementWeight) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 192, LineNumber, MaterialID)
            End If
        Catch ex As Exception
            Throw WrapError(ex, "ValElementLOE")
        End Try
    End Sub

    ''' <summary>
    ''' 193 unknown material type (the other type checks are then skipped), 194 a type not reported
    ''' on transactions (TransactionApplicable X), 195 a type the IAEA-selected process RIS has no
    ''' facility attachment for on the activity date.
    ''' </summary>
    Private Sub ValMaterialType()
        Try
            If IsNotAMaterialType Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 193, LineNumber, MaterialID)
                Exit Sub
            End If
            If GetMaterialTypeStringValue(GenericMaterialType, "TransactionApplicable") = "X" Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 194, LineNumber, MaterialID)
            End If
            If IAEASelected(RIS, ActivityDate) AndAlso Not FacilityAttachment_RIS_MT_Date(RIS.PadRight(3).Substring(0, 3), GenericMaterialType, ActivityDate) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 195, LineNumber, MaterialID)
            End If
        Catch ex As Exception
            Throw WrapError(ex, "ValMaterialType")
        End Try
    End Sub

    ''' <summary>
    ''' 196 too many decimal places, 197 an isotope weight where the material type takes none or
    ''' none where it takes one, 198 a negative weight on a shipper action, 199 an isotope weight
    ''' above the element weight for the types that cannot have one.
    ''' </summary>
    Private Sub ValIsotopeWeight()
        Try
            If DecimalPlaces(IsotopeWeight) > GetMaterialTypeIntValue(MaterialType, "XNTR_ISO_DP") Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 196, LineNumber, MaterialID)
            End If
            Dim weightApplies As Boolean = GetMaterialTypeIntValue(MaterialType, "XNTR_ISO_WT") <> 0
            If Not IsNotAMaterialType AndAlso ((Not weightApplies AndAlso IsotopeWeight <> 0) OrElse (weightApplies AndAlso IsotopeWeight = 0 AndAlso ElementWeight <> 0)) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 197, LineNumber, MaterialID)
            End If
            If "ABERXY".IndexOf(ActionCode) <> -1 AndAlso IsotopeWeight < 0 Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 198, LineNumber, MaterialID)
            End If
            If Math.Abs(IsotopeWeight) > Math.Abs(ElementWeight) AndAlso StrIndexOf(GenericMaterialType, "10,20,44,45,46,50,60,64,70,83,85,89") <> -1 Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 199, LineNumber, MaterialID)
            End If
        Catch ex As Exception
            Throw WrapError(ex, "ValIsotopeWeight")
        End Try
    End Sub

    ''' <summary>
    ''' 200 a limit of error with no isotope weight, 201 one of the other sign or larger than the
    ''' weight.
    ''' </summary>
    Private Sub ValIsotopeLOE()
        Try
            If IsotopeLOE = 0 Then Exit Sub
            If IsotopeWeight = 0 Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 200, LineNumber, MaterialID)
            ElseIf Math.Sign(IsotopeLOE) <> Math.Sign(IsotopeWeight) OrElse Math.Abs(IsotopeLOE) > Math.Abs(IsotopeWeight) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 201, LineNumber, MaterialID)
            End If
        Catch ex As Exception
            Throw WrapError(ex, "ValIsotopeLOE")
        End Try
    End Sub

    ''' <summary>
    ''' 202 a percent outside 0 to 99.99999 (types starting with 7 are exempt), 203 a percent that
    ''' does not agree with the isotope and element weights (IsIsotopeWeightPercentInRange).
    ''' </summary>
    Private Sub ValIsotopeWeightPercent()
        Try
            If MaterialType.Length > 0 AndAlso MaterialType.Substring(0, 1) <> "7" AndAlso (IsotopeWeightPercent < 0 OrElse IsotopeWeightPercent > 99.99999D) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 202, LineNumber, MaterialID)
            ElseIf IsotopeWeightPercent <> 0 AndAlso IsotopeWeight <> 0 AndAlso Not IsIsotopeWeightPercentInRange(GenericMaterialType, IsotopeWeightPercent, ElementWeight, IsotopeWeight) Then
                LogDetailError(trData, ProcessDetailTable, ProcessID, 203, LineNumber, MaterialID)
            End If
        Catch ex As Exception
            Throw WrapError(ex, "ValIsotopeWeightPercent")
        End Try
    End Sub

End Class
