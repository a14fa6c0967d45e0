' Answers two material-balance questions for a facility. One is whether a requested period falls
' outside the material-type dates recorded for an attached facility, checked against the
' facility-attachment and history tables. The other maps a material type code onto its group code.
Partial Public Class MaterialBalanceSetupParameters : Inherits NSBusinessLogic

    Private mvarIAEAFacilityAttachmentTable As DataTable

    Public Function IsIAEADateOutofRange(ByVal RIS As String, ByVal MATERIALTYPE As String, _
                                ByVal STARTDATE As Date, ByVal ENDDATE As Date) As Boolean

        ' Single quotes are doubled so that an input such as O'X cannot end the quoted literal in
        ' the filter expressions below.
        Dim risValue As String = EscapeFilterValue(RIS)
        Dim materialTypeValue As String = EscapeFilterValue(MATERIALTYPE)

        Dim rowsRIS() As DataRow = IAEAFacilityAttachmentTable.Select("RIS = '" & risValue & "'")
        Dim rowsMat() As DataRow = IAEAFacilityAttachmentTable.Select("RIS = '" & risValue & "' And MaterialType = '" & materialTypeValue & "'")
        ' This matches a row only if its material-type period covers both STARTDATE and ENDDATE.
        Dim rowsMA() As DataRow = IAEAFacilityAttachmentTable.Select("RIS = '" & risValue & "' and MaterialType = '" & materialTypeValue & "' and MaterialTypeStartDate <= '" & _
        STARTDATE.ToShortDateString & "' and MaterialTypeStartDate <= '" & ENDDATE.ToShortDateString & _
        "' and MaterialTypeEndDate >= '" & STARTDATE.ToShortDateString & "' and MaterialTypeEndDate >= '" & ENDDATE.ToShortDateString & "'")
        ' This matches attachment history rows whose attachment period overlaps the requested
        ' period.
        Dim rowsHis() As DataRow = IAEAHistoryTable.Select("FacilityAttachment = 'T' AND RIS = '" & _
            risValue & "' AND AttachmentBeginDate <= '" & ENDDATE.ToShortDateString & _
            "' AND AttachmentEndDate >= '" & STARTDATE.ToShortDateString & "'")

        ' The result is True only when the RIS and material type exist, the facility was attached
        ' during the period, and no material-type row covers the whole period.
        If rowsRIS Is Nothing OrElse rowsRIS.Length = 0 Then
            Return False
        ElseIf rowsMat Is Nothing OrElse rowsMat.Length = 0 Then
            Return False
        ElseIf rowsHis Is Nothing OrElse rowsHis.Length = 0 Then
            Return False
        ElseIf rowsMA Is Nothing OrElse rowsMA.Length = 0 Then
              Return True
        Else
            Return False
        End If

    End Function

    Private Shared Function EscapeFilterValue(ByVal value As String) As String
        If value Is Nothing Then Return Nothing
        Return value.Replace("'", "''")
    End Function

    Public Function ConvertMaterialType(ByVal MaterialType As String) As String

        Dim pu_group As String = "E1,E2,E3,E4"
        ' E1 to E4 belong to group "20". Padding to two characters keeps a lone "E" from matching.
        If pu_group.IndexOf(MaterialType.PadRight(2)) <> -1 Then Return "20"
        If IsNumeric(MaterialType) = False Then Return MaterialType

        ' Each code is mapped to its decade bucket, so "35" gives "20". Gaps such as 19 or 43 fall
        ' through.
        Dim i As Integer = CInt(MaterialType)
        If i >= 11 AndAlso i <= 18 Then Return "10"
        If i >= 21 AndAlso i <= 39 Then Return "20"
        If i >= 40 AndAlso i <= 42 Then Return "40"
        If i >= 51 AndAlso i <= 57 Then Return "50"
        If i >= 60 AndAlso i <= 63 Then Return "60"
        If i >= 71 AndAlso i <= 74 Then Return "70"

        Return MaterialType
    End Function


End Class
