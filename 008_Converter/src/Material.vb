''' <summary>
''' Holds one material line's fields as strings and normalises each value as it is assigned. Most
''' setters only trim, so assigning Nothing throws. The weight, percentage and limit-of-error
''' setters choose a conversion from the shared gFileType at the moment of assignment, so gFileType
''' must be set before an instance is filled. TransIsoPct also reads SummaryMaterialType, which must
''' therefore be assigned before it. Getters return the stored text unchanged, and fields never
''' assigned stay Nothing.
''' </summary>
Public Class Material
    Private mvarSummaryLineNumber As String
    Private mvarBatchName As String
    Private mvarProjectID As String
    Private mvarToProjectID As String
    Private mvarSummaryMaterialType As String
    Private mvarCompCode As String
    Private mvarToCompCode As String
    Private mvarIAEACompCode As String
    Private mvarOwnerID As String
    Private mvarKeyMeasurePoint As String
    Private mvarMeasureBasis As String
    Private mvarOtherMeasurePoint As String
    Private mvarMeasureMethod As String
    Private mvarElementWeight As String
    Private mvarElementLOE As String
    Private mvarIsoPct As String
    Private mvarIsoWt As String
    Private mvarIsotopeLOE As String
    Private mvarTIC As String
    Private mvarBackRef As String
    Private mvarNumberOfItems As String
    Private mvarGrossWeight As String
    Private mvarNetWeight As String

    Public Property SummaryLineNumber() As String
        Get
            Return mvarSummaryLineNumber
        End Get
        Set(ByVal Value As String)
            mvarSummaryLineNumber = Value.Trim
        End Set
    End Property

    Public Property BatchName() As String
        Get
            Return mvarBatchName
        End Get
        Set(ByVal Value As String)
            mvarBatchName = Value.Trim
        End Set
    End Property

    Public Property ProjectID() As String
        Get
            Return mvarProjectID
        End Get
        Set(ByVal Value As String)
            mvarProjectID = Value.Trim
        End Set
    End Property

    Public Property ToProjectID() As String
        Get
            Return mvarToProjectID
        End Get
        Set(ByVal Value As String)
            mvarToProjectID = Value.Trim
        End Set
    End Property

    Public Property SummaryMaterialType() As String
        Get
            Return mvarSummaryMaterialType
        End Get
        Set(ByVal Value As String)
            mvarSummaryMaterialType = Value.Trim
        End Set
    End Property

    Public Property OwnerID() As String
        Get
            Return mvarOwnerID
        End Get
        Set(ByVal Value As String)
            mvarOwnerID = Value.Trim
        End Set
    End Property

    Public Property CompCode() As String
        Get
            Return mvarCompCode
        End Get
        Set(ByVal Value As String)
            mvarCompCode = Value.Trim
        End Set
    End Property

    Public Property ToCompCode() As String
        Get
            Return mvarToCompCode
        End Get
        Set(ByVal Value As String)
            mvarToCompCode = Value.Trim
        End Set
    End Property

    Public Property IAEACompCode() As String
        Get
            Return mvarIAEACompCode
        End Get
        Set(ByVal Value As String)
            mvarIAEACompCode = Value.Trim
        End Set
    End Property

    Public Property KeyMeasurePoint() As String
        Get
            Return mvarKeyMeasurePoint
        End Get
        Set(ByVal Value As String)
            mvarKeyMeasurePoint = Value.Trim
        End Set
    End Property

    Public Property MeasureBasis() As String
        Get
            Return mvarMeasureBasis
        End Get
        Set(ByVal Value As String)
            mvarMeasureBasis = Value.Trim
        End Set
    End Property

    Public Property OtherMeasurePoint() As String
        Get
            Return mvarOtherMeasurePoint
        End Get
        Set(ByVal Value As String)
            mvarOtherMeasurePoint = Value.Trim
        End Set
    End Property

    Public Property MeasureMethod() As String
        Get
            Return mvarMeasureMethod
        End Get
        Set(ByVal Value As String)
            mvarMeasureMethod = Value.Trim
        End Set
    End Property

    Public Property ElementWeight() As String
        Get
            Return mvarElementWeight
        End Get
        Set(ByVal Value As String)
            ' Two-decimal conversion applies to every Column80Version1 value, and to an
            ' XMLVersion1 value only when it has no decimal point. So XML "1234" is converted
            ' while XML "12.34" is just trimmed, and Column80Version2 values are always just
            ' trimmed.
            If gFileType = FileType.Column80Version1 OrElse _
               (gFileType = FileType.XMLVersion1 AndAlso _
                Not Value.Contains(".")) Then
                mvarElementWeight = ConvertToTwoDecimalPlaces(Value)
            Else
                mvarElementWeight = Value.Trim
            End If
        End Set
    End Property

    Public Property ElementLOE() As String
        Get
            Return mvarElementLOE
        End Get
        Set(ByVal Value As String)
            ' Only Column80Version1 input goes through ConvertAlphaToNumber; every other file type
            ' is just trimmed.
            If gFileType = FileType.Column80Version1 Then
                mvarElementLOE = ConvertAlphaToNumber(Value)
            Else
                mvarElementLOE = Value.Trim
            End If
        End Set
    End Property

    Public Property IsoPct() As String
        Get
            Return mvarIsoPct
        End Get
        Set(ByVal Value As String)
            ' Follows the same rule as ElementWeight, but converts to four decimal places instead
            ' of two.
            If gFileType = FileType.Column80Version1 OrElse _
               (gFileType = FileType.XMLVersion1 AndAlso _
                Not Value.Contains(".")) Then
                mvarIsoPct = ConvertToFourDecimalPlaces(Value)
            Else
                mvarIsoPct = Value.Trim
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shares the backing field mvarIsoPct with IsoPct, so whichever property is set last
    ''' determines the stored value.
    ''' </summary>
    Public Property TransIsoPct() As String
        Get
            Return mvarIsoPct
        End Get
        Set(ByVal Value As String)
            ' Material type "70" and Column80Version2 values are stored exactly as given, without
            ' trimming. Every other case, including XMLVersion1 values that already contain a
            ' decimal point, goes through the four-decimal conversion. If SummaryMaterialType is
            ' still Nothing here, the comparison is False and the conversion applies.
            If mvarSummaryMaterialType = "70" OrElse _
                gFileType = FileType.Column80Version2 Then
                mvarIsoPct = value
            Else
                mvarIsoPct = ConvertToFourDecimalPlaces(value)
            End If
        End Set
    End Property

    Public Property IsoWt() As String
        Get
            Return mvarIsoWt
        End Get
        Set(ByVal Value As String)
            ' Same file-type rule as ElementWeight: two-decimal conversion for Column80Version1,
            ' and for XMLVersion1 only when there is no decimal point.
            If gFileType = FileType.Column80Version1 OrElse _
               (gFileType = FileType.XMLVersion1 AndAlso _
                Not Value.Contains(".")) Then
                mvarIsoWt = ConvertToTwoDecimalPlaces(Value)
            Else
                mvarIsoWt = Value.Trim
            End If
        End Set
    End Property

    Public Property IsotopeLOE() As String
        Get
            Return mvarIsotopeLOE
        End Get
        Set(ByVal Value As String)
            ' Same rule as ElementLOE: only Column80Version1 input is converted from its
            ' alphabetic form.
            If gFileType = FileType.Column80Version1 Then
                mvarIsotopeLOE = ConvertAlphaToNumber(Value)
            Else
                mvarIsotopeLOE = Value.Trim
            End If
        End Set
    End Property

    Public Property TypeInventoryChange() As String
        Get
            Return mvarTIC
        End Get
        Set(ByVal Value As String)
            mvarTIC = Value.Trim
        End Set
    End Property

    Public Property BackReferenceNumber() As String
        Get
            Return mvarBackRef
        End Get
        Set(ByVal Value As String)
            mvarBackRef = Value.Trim
        End Set
    End Property

    Public Property NumberOfItems() As String
        Get
            Return mvarNumberOfItems
        End Get
        Set(ByVal Value As String)
            ' Unlike the limit-of-error fields, this value goes through ConvertAlphaToNumber for
            ' every file type.
            mvarNumberOfItems = ConvertAlphaToNumber(Value)
        End Set
    End Property

    Public Property GrossWeight() As String
        Get
            Return mvarGrossWeight
        End Get
        Set(ByVal Value As String)
            ' Gross and net weights are only trimmed; they get no decimal-place conversion,
            ' whatever the file type.
            mvarGrossWeight = Value.Trim
        End Set
    End Property

    Public Property NetWeight() As String
        Get
            Return mvarNetWeight
        End Get
        Set(ByVal Value As String)
            mvarNetWeight = Value.Trim
        End Set
    End Property

End Class
