' Validates inventory setup values. Material type codes are normalized by ConvertMaterialType and
' mapped to owner-specific variants, then checked through ValueDoesNotExistsInMaterialType.
' Project numbers are checked against the date range of rows in a ProjectNumber table, which both
' project functions share through a property that loads it on first use. Between is a general
' inclusive range test for a named value type.
Imports NS_DataLogic
Imports System.String
Imports LSConversionMethods

Public Class InventorySetupParameters

    Inherits NSBusinessLogic

    Private mvarProjectNumberTable As DataTable

    Public Sub New()
    End Sub

    Private ReadOnly Property ProjectNumberTable As DataTable
        Get
            ' GetTable runs only while the cached field is Nothing, so later lookups reuse the
            ' same DataTable.
            If mvarProjectNumberTable Is Nothing Then mvarProjectNumberTable = GetTable("ProjectNumber")
            Return mvarProjectNumberTable
        End Get

    End Property

    Protected Function FindMaterialType(RIS As String, MaterialType As String, OwnerCode As String) As String

        ' PadRight keeps short input searchable: an OwnerCode of "" becomes " ", which is not in
        ' "ABSG", so it counts as an owner outside that list. For example, MaterialType "50" with
        ' OwnerCode "C" returns "51".
        If "10,20,50,70".IndexOf(MaterialType.PadRight(2)) <> -1 _
            AndAlso "ABSG".IndexOf(OwnerCode.PadRight(1)) = -1 Then

            Select Case MaterialType
                Case "10"
                    Return "11"
                Case "20"
                    Return "21"
                Case "50"
                    Return "51"
                Case "70"
                    Return "71"
                Case Else
                    Return ""
            End Select

        End If
        Return ""
    End Function

    Protected Function CatBoolean(Category As String, Variable As String, RISType As String) As Boolean

        ' True only when RISType and Variable hold the same one of the four codes DOE, NRC, FOR or
        ' DOD. Any other pair gives False.
        If RISType = "DOE" AndAlso String.Equals(Variable, "DOE") Then
            Return True
        ElseIf RISType = "NRC" AndAlso String.Equals(Variable, "NRC") Then
            Return True
        ElseIf RISType = "FOR" AndAlso String.Equals(Variable, "FOR") Then
            Return True
        ElseIf RISType = "DOD" AndAlso String.Equals(Variable, "DOD") Then
            Return True
        Else
            Return False
        End If

    End Function

    Protected Function ConvertMaterialType(MaterialType As String) As String

        ' E1 to E4 count as type 20. Numeric codes collapse to the base of their range, so "35"
        ' becomes "20", while "43" or "E5" are returned unchanged.
        If "E1,E2,E3,E4".IndexOf(MaterialType.PadRight(2)) <> -1 Then Return "20"

        If IsNumeric(MaterialType) Then
            Select Case CType(MaterialType, Integer)
                Case 11 To 18
                    Return "10"
                Case 21 To 39
                    Return "20"
                Case 40 To 42
                    Return "40"
                Case 51 To 57
                    Return "50"
                Case 60 To 63
                    Return "60"
                Case 71 To 74
                    Return "70"
                Case Else
                    Return MaterialType
            End Select
        End If
        Return MaterialType
    End Function

    Protected Function IsMaterialTypeFound(Category As String, OwnerCode As String, MaterialType As String) As Boolean

        ' The branch applies when Category starts with E or L, the normalized type is a base code
        ' and the owner is not A, B, S or G. For example, Category "E", type "13" and owner "X"
        ' normalize to "10", and "11" is then looked up. Otherwise the raw code is looked up
        ' unchanged.
        If "EL".IndexOf(Category.PadRight(1)) <> -1 _
                And "10,20,50,70".IndexOf(ConvertMaterialType(MaterialType)) <> -1 _
                And "A,B,S,G".IndexOf(OwnerCode.PadRight(1)) = -1 Then
            Select Case ConvertMaterialType(MaterialType)
                Case "10"
                    MaterialType = "11"
                Case "20"
                    MaterialType = "21"
                Case "50"
                    MaterialType = "51"
                Case "70"
                    MaterialType = "71"
                Case Else
                    MaterialType = "++"
            End Select
            If Not ValueDoesNotExistsInMaterialType("MaterialType", MaterialType, "") Then
                Return True
            End If
        Else
            If Not ValueDoesNotExistsInMaterialType("MaterialType", MaterialType, "") Then Return True
        End If
        Return False
    End Function

    Protected Function ProjectNumber_Date(Project As String, InventoryReportDate As Date) As Boolean

        ' Doubling single quotes keeps Project a literal inside the filter expression.
        ' DeactivatedDate must be strictly after the report date here.
        Dim foundRows() As DataRow = ProjectNumberTable.Select("Project = '" & Strings.Replace(Project, "'", "''") & "' and ValidDate <= '" & InventoryReportDate.ToShortDateString & "' and DeactivatedDate > '" & InventoryReportDate & "'")
        If foundRows Is Nothing Or foundRows.Length = 0 Then
            Return False
        Else
            Return True
        End If

    End Function

    Protected Function ProjectNumber_Valid(Project As String, InventoryReportDate As Date) As String

        Dim foundRows() As DataRow = ProjectNumberTable.Select("Project = '" & Strings.Replace(Project, "'", "''") & "'")
        If foundRows Is Nothing Or foundRows.Length = 0 Then
            Return "INVALID"
        Else
            ' The existence check runs first, so an unknown project reports INVALID before any
            ' date test. This filter uses >=, so a project on its deactivation day is VALID here
            ' but fails ProjectNumber_Date.
            foundRows = ProjectNumberTable.Select("Project = '" & Strings.Replace(Project, "'", "''") & "' and ValidDate <= '" & InventoryReportDate.ToShortDateString & "' and DeactivatedDate >= '" & InventoryReportDate & "'")
            If foundRows Is Nothing Or foundRows.Length = 0 Then
                Return "DEACTIVATED"
            Else
                Return "VALID"
            End If
        End If

    End Function

    Public Function Between(Value As Object, LowerBound As Object, UpperBound As Object, Type As String) As Boolean

        ' Both bounds are inclusive. A Type outside the four names falls through and returns
        ' False. For example, Between(5, 1, 5, "integer") is True.
        Select Case Type.ToUpper
            Case "DATE"
                If CType(Value, Date) >= CType(LowerBound, Date) AndAlso CType(Value, Date) <= CType(UpperBound, Date) Then Return True
            Case "INTEGER"
                If CType(Value, Integer) >= CType(LowerBound, Integer) AndAlso CType(Value, Integer) <= CType(UpperBound, Integer) Then Return True
            Case "STRING"
                If CType(Value, String) >= CType(LowerBound, String) AndAlso CType(Value, String) <= CType(UpperBound, String) Then Return True
            Case "DOUBLE"
                If CType(Value, Double) >= CType(LowerBound, Double) AndAlso CType(Value, Double) <= CType(UpperBound, Double) Then Return True
        End Select
        Return False

    End Function

End Class
