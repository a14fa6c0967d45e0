''' <summary>
''' Holds one obligation line's country, line number, material type and weights as strings. Text
''' fields are trimmed on assignment, so assigning Nothing throws. The two weight setters choose a
''' conversion from the shared gFileType at the moment of assignment, using the same rule as the
''' weight setters on Material.
''' </summary>
Public Class Obligation
    Private mvarCountryOfObligation As String
    Private mvarLineNumber As String
    Private mvarMaterialType As String
    Private mvarElementWeight As String
    Private mvarIsotopeWeight As String

    Public Property CountryOfObligation() As String
        Get
            Return mvarCountryOfObligation
        End Get
        Set(ByVal Value As String)
            mvarCountryOfObligation = Value.Trim
        End Set
    End Property

    Public Property LineNumber() As String
        Get
            Return mvarLineNumber
        End Get
        Set(ByVal Value As String)
            mvarLineNumber = Value.Trim
        End Set
    End Property

    Public Property MaterialType() As String
        Get
            Return mvarMaterialType
        End Get
        Set(ByVal Value As String)
            mvarMaterialType = Value.Trim
        End Set
    End Property

    Public Property ElementWeight() As String
        Get
            Return mvarElementWeight
        End Get
        Set(ByVal Value As String)
            ' Two-decimal conversion applies to every Column80Version1 value, and to an
            ' XMLVersion1 value only when it has no decimal point; for example, XML "500" is
            ' converted while "5.00" is just trimmed.
            If gFileType = FileType.Column80Version1 OrElse _
               (gFileType = FileType.XMLVersion1 AndAlso _
                Not Value.Contains(".")) Then
                mvarElementWeight = ConvertToTwoDecimalPlaces(Value)
            Else
                mvarElementWeight = Value.Trim
            End If
        End Set
    End Property

    Public Property IsotopeWeight() As String
        Get
            Return mvarIsotopeWeight
        End Get
        Set(ByVal Value As String)
            ' Same rule as ElementWeight, so both weights on a line are normalised consistently
            ' for the current file type.
            If gFileType = FileType.Column80Version1 OrElse _
               (gFileType = FileType.XMLVersion1 AndAlso _
                Not Value.Contains(".")) Then
                mvarIsotopeWeight = ConvertToTwoDecimalPlaces(Value)
            Else
                mvarIsotopeWeight = Value.Trim
            End If
        End Set
    End Property

End Class
