' Converts component codes for a RIS and material type, using rows of the IAEAFacilityAttachment
' table. ConvertCompCode builds a filter from its arguments and fetches one matching Obj through
' GenericLookup. It writes the results back through ByRef parameters, falling back to the input
' code when no row matches. The collection also wraps loaded rows, registers seventeen column
' mappings and copies fields on Clone. Obj stores text trimmed and upper-cased, routes its dates
' through EvalDateForNull and TranslateToNull, and exposes reference lists taken from the parent's
' ReferenceLookup.
Imports GalnoNix.Utility

Namespace IAEAFacilityAttachment
Public NotInheritable Class Collection
    Inherits TeltaLia.Collection

    Public Sub New()
    End Sub

    Public Sub New(ByVal p_auditFlag As Boolean)
        MyBase.New(p_auditFlag)
    End Sub

#Region "Properties"

    Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return CType(MyBase.BaseItem(index), Obj)
        End Get
    End Property

    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "IAEAFacilityAttachment"
        End Get
    End Property

#End Region

#Region "Methods"
    ''' <summary>
    ''' CompCodeType picks the direction. "F" reads FacilityCompCode and sets both CompCode and
    ''' IAEACompCode. "I" reads IAEACompCode and sets only CompCode. Any other value, including
    ''' lower-case "f", matches no Case and leaves every ByRef argument unchanged. FacilityCompCode
    ''' is passed ByRef but is never assigned.
    ''' </summary>
    Public Sub ConvertCompCode(ByVal RIS As String, ByVal CompCodeType As String, ByRef CompCode As String, ByRef IAEACompCode As String, _
    ByRef FacilityCompCode As String, ByVal MaterialType As String, ByVal ReportDate As Date)
        Dim iaeaFacilityAttachObj As Obj = Nothing

        ' Fac Comp Code -- To be converted to an IAEA comp code.
        ' Or an Existing IAEA comp code - To be converted to a Ris comp code.
        ' for a RIS and a matertial type if there is one.

        Select Case CompCodeType
            Case "F"  ' Convert from Fac Comp Code to IAEA Comp Code and RIS comp code.
                ' Each text argument has its single quotes doubled before it goes between quotes,
                ' so RIS "O'B" appears as 'O''B'. A row matches only when the report date lies
                ' inside its material type range, counting both ends. A report date equal to
                ' MaterialTypeEndDate still qualifies, and one a day later does not. CStr turns
                ' the date into text, so the filter carries the current culture's date form.
                iaeaFacilityAttachObj = CType(GenericLookup("RIS = '" & Replace(RIS, "'", "''") & "' and MaterialType = '" & Replace(MaterialType, "'", "''") & "' and FacCompCode = '" _
                & Replace(FacilityCompCode, "'", "''") & "' and MaterialTypeStartDate <= '" & CStr(ReportDate) & "' and MaterialTypeEndDate > = '" & CStr(ReportDate) & "'"), Obj)
                ' A Nothing result is treated as no match. The facility code then passes through
                ' to both outputs: FacilityCompCode "A1" with no row gives CompCode "A1" and
                ' IAEACompCode "A1".
                If iaeaFacilityAttachObj Is Nothing Then  ' If not found
                    CompCode = FacilityCompCode
                    IAEACompCode = FacilityCompCode
                Else
                    ' On a match both outputs come from the row found, replacing whatever the
                    ' caller passed in.
                    CompCode = iaeaFacilityAttachObj.CompCode
                    IAEACompCode = iaeaFacilityAttachObj.IAEACompCode
                End If
            Case "I" ' Convert from IAEA comp code to Com Code
                ' The filter has the same shape as in the "F" case but searches the IAEACompCode
                ' column. The input IAEA code is only used for the search and is not rewritten in
                ' this branch.
                iaeaFacilityAttachObj = CType(GenericLookup("RIS = '" & Replace(RIS, "'", "''") & "' and MaterialType = '" & Replace(MaterialType, "'", "''") & "' and IAEACompCode = '" _
                & Replace(IAEACompCode, "'", "''") & "' and MaterialTypeStartDate <= '" & CStr(ReportDate) & "' and MaterialTypeEndDate > = '" & CStr(ReportDate) & "'"), Obj)
                If iaeaFacilityAttachObj Is Nothing Then  ' If not found
                    ' With no match the IAEA code is copied into CompCode: "B2" with no row gives
                    ' CompCode "B2".
                    CompCode = IAEACompCode
                Else
                    CompCode = iaeaFacilityAttachObj.CompCode
                End If

        End Select
    End Sub

    Protected Overrides Sub Add(ByVal row As DataRow)
        ' Each loaded row is wrapped in a new Obj, which is the type Item and ConvertCompCode cast
        ' entries back to.
        MyBase.Add(New Obj(row))
    End Sub

    Public Overrides Sub AddDefault()
        MyBase.AddDefault()
        ' The base AddDefault must have appended the new entry last for Count - 1 to address it.
        ' Only RIS is initialised here.
        With Me.Item(Me.Count - 1)
            .RIS = ""
        End With
    End Sub

    Public Overrides Sub AddNullEntry()
        MyBase.AddNullEntry()
        ' After the base step, an Obj with no DataRow is appended as the null entry.
        MyBase.Add(New Obj)
    End Sub

    Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
        ' Copies every mapped field except RIS onto the entry the base Clone appended. The copy
        ' goes through the setters, so text is trimmed and upper-cased again and dates pass
        ' through TranslateToNull once more. A Nothing text field in the source throws, and a
        ' source that is not an IAEAFacilityAttachment.Obj fails the cast.
        MyBase.Clone(colObject)
        Dim sourceObj As Obj = CType(colObject, Obj)
        With Me.Item(Me.Count - 1)
            .MaterialType = sourceObj.MaterialType
            .CompCode = sourceObj.CompCode
            .IAEACompCode = sourceObj.IAEACompCode
            .FacCompCode = sourceObj.FacCompCode
            .Applicability = sourceObj.Applicability
            .Description = sourceObj.Description
            .KeyMeasurementPoint = sourceObj.KeyMeasurementPoint
            .MeasurementMethod = sourceObj.MeasurementMethod
            .MaterialTypeStartDate = sourceObj.MaterialTypeStartDate
            .MaterialTypeEndDate = sourceObj.MaterialTypeEndDate
            .CompCodeStartDate = sourceObj.CompCodeStartDate
            .CompCodeEndDate = sourceObj.CompCodeEndDate
            .KeyMeasurementPointStartDate = sourceObj.KeyMeasurementPointStartDate
            .KeyMeasurementPointEndDate = sourceObj.KeyMeasurementPointEndDate
            .MeasurementMethodStartDate = sourceObj.MeasurementMethodStartDate
            .MeasurementMethodEndDate = sourceObj.MeasurementMethodEndDate
        End With
    End Sub

    Protected Overrides Sub InitPropertyMappings()
        ' Base mappings are registered first. Then each of the seventeen columns is paired with a
        ' property of the same name.
        MyBase.InitPropertyMappings()

        With PropertyMappings
            .Add("RIS", "RIS")
            .Add("MaterialType", "MaterialType")
            .Add("CompCode", "CompCode")
            .Add("IAEACompCode", "IAEACompCode")
            .Add("FacCompCode", "FacCompCode")
            .Add("Applicability", "Applicability")
            .Add("Description", "Description")
            .Add("KeyMeasurementPoint", "KeyMeasurementPoint")
            .Add("MeasurementMethod", "MeasurementMethod")
            .Add("MaterialTypeStartDate", "MaterialTypeStartDate")
            .Add("MaterialTypeEndDate", "MaterialTypeEndDate")
            .Add("CompCodeStartDate", "CompCodeStartDate")
            .Add("CompCodeEndDate", "CompCodeEndDate")
            .Add("KeyMeasurementPointStartDate", "KeyMeasurementPointStartDate")
            .Add("KeyMeasurementPointEndDate", "KeyMeasurementPointEndDate")
            .Add("MeasurementMethodStartDate", "MeasurementMethodStartDate")
            .Add("MeasurementMethodEndDate", "MeasurementMethodEndDate")
        End With

    End Sub

    Protected Function Lookup(ByVal whereClause As String) As Obj
        Return CType(MyBase.GenericLookup(whereClause), Obj)
    End Function

    Public Function TranslateFilter(ByVal filterCriteria As String) As String
        ' RIS is the column argument used when translating filters for this table.
        Return MyBase.TranslateFilter(filterCriteria, "RIS")
    End Function

#End Region

End Class

Public NotInheritable Class Obj
    Inherits TeltaLia.Obj

#Region "Constructors"

    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    Public Sub New()

    End Sub

#End Region

#Region "Properties"


    Public Property RIS() As String
        Get
            Return CStr(GetValue("RIS"))
        End Get
        Set(ByVal Value As String)
            ' Every string setter trims and upper-cases, so lookups in ConvertCompCode compare
            ' against normalised stored text such as "AB" rather than " ab".
            SetValue("RIS", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property MaterialType() As String
        Get
            Return CStr(GetValue("MaterialType"))
        End Get
        Set(ByVal Value As String)
            SetValue("MaterialType", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property CompCode() As String
        Get
            Return CStr(GetValue("CompCode"))
        End Get
        Set(ByVal Value As String)
            SetValue("CompCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property IAEACompCode() As String
        Get
            Return CStr(GetValue("IAEACompCode"))
        End Get
        Set(ByVal Value As String)
            SetValue("IAEACompCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property FacCompCode() As String
        Get
            Return CStr(GetValue("FacCompCode"))
        End Get
        Set(ByVal Value As String)
            SetValue("FacCompCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property Applicability() As String
        Get
            Return CStr(GetValue("Applicability"))
        End Get
        Set(ByVal Value As String)
            SetValue("Applicability", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property Description() As String
        Get
            Return CStr(GetValue("Description"))
        End Get
        Set(ByVal Value As String)
            SetValue("Description", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property KeyMeasurementPoint() As String
        Get
            Return CStr(GetValue("KeyMeasurementPoint"))
        End Get
        Set(ByVal Value As String)
            SetValue("KeyMeasurementPoint", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property MeasurementMethod() As String
        Get
            Return CStr(GetValue("MeasurementMethod"))
        End Get
        Set(ByVal Value As String)
            SetValue("MeasurementMethod", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property MaterialTypeStartDate() As Date
        Get
            ' Each date getter passes the stored value through EvalDateForNull, and each setter
            ' stores what TranslateToNull returns rather than the raw Date. The two calls are
            ' paired on all eight date properties, so a new date column should follow the same
            ' pairing.
            Return EvalDateForNull(GetValue("MaterialTypeStartDate"))
        End Get
        Set(ByVal Value As Date)
            SetValue("MaterialTypeStartDate", TranslateToNull(Value))
        End Set
    End Property

    Public Property MaterialTypeEndDate() As Date
        Get
            Return EvalDateForNull(GetValue("MaterialTypeEndDate"))
        End Get
        Set(ByVal Value As Date)
            SetValue("MaterialTypeEndDate", TranslateToNull(Value))
        End Set
    End Property

    Public Property CompCodeStartDate() As Date
        Get
            Return EvalDateForNull(GetValue("CompCodeStartDate"))
        End Get
        Set(ByVal Value As Date)
            SetValue("CompCodeStartDate", TranslateToNull(Value))
        End Set
    End Property

    Public Property CompCodeEndDate() As Date
        Get
            Return EvalDateForNull(GetValue("CompCodeEndDate"))
        End Get
        Set(ByVal Value As Date)
            SetValue("CompCodeEndDate", TranslateToNull(Value))
        End Set
    End Property

    Public Property KeyMeasurementPointStartDate() As Date
        Get
            Return EvalDateForNull(GetValue("KeyMeasurementPointStartDate"))
        End Get
        Set(ByVal Value As Date)
            SetValue("KeyMeasurementPointStartDate", TranslateToNull(Value))
        End Set
    End Property

    Public Property KeyMeasurementPointEndDate() As Date
        Get
            Return EvalDateForNull(GetValue("KeyMeasurementPointEndDate"))
        End Get
        Set(ByVal Value As Date)
            SetValue("KeyMeasurementPointEndDate", TranslateToNull(Value))
        End Set
    End Property

    Public Property MeasurementMethodStartDate() As Date
        Get
            Return EvalDateForNull(GetValue("MeasurementMethodStartDate"))
        End Get
        Set(ByVal Value As Date)
            SetValue("MeasurementMethodStartDate", TranslateToNull(Value))
        End Set
    End Property

    Public Property MeasurementMethodEndDate() As Date
        Get
            Return EvalDateForNull(GetValue("MeasurementMethodEndDate"))
        End Get
        Set(ByVal Value As Date)
            SetValue("MeasurementMethodEndDate", TranslateToNull(Value))
        End Set
    End Property


#End Region

#Region "Foreign Table properties"

    Public ReadOnly Property ApplicabilityList() As StaticData.Collection
        Get
            ' Static data lists are chosen by category text and are fetched from the parent's
            ' ReferenceLookup on every read rather than held by this object.
            Return MyParent.ReferenceLookup.StaticDataList("IAEA COMP APPLIES TO")
        End Get
    End Property

    Public ReadOnly Property CompCodeList() As CompCode.Collection
        Get
            ' The comp code, IAEA comp code, material type and RIS lists are typed collections
            ' taken straight from ReferenceLookup members.
            Return MyParent.ReferenceLookup.CompCodes
        End Get
    End Property

    Public ReadOnly Property IAEACompCodeList() As IAEACompCode.Collection
        Get
            Return MyParent.ReferenceLookup.IAEACompCodes
        End Get
    End Property


    Public ReadOnly Property KeyMeasurementPointList() As StaticData.Collection
        Get
            ' This category key is passed exactly as written, so it must match the stored category
            ' text character for character.
            Return MyParent.ReferenceLookup.StaticDataList("KEY MEASUREMENT POIN")
        End Get
    End Property
    Public ReadOnly Property MaterialTypeList() As MaterialType.Collection
        Get
            Return MyParent.ReferenceLookup.MaterialTypes
        End Get
    End Property

    Public ReadOnly Property MeasurementMethodList() As StaticData.Collection
        Get
            Return MyParent.ReferenceLookup.StaticDataList("MEASUREMENT BASIS")
        End Get
    End Property

    Public ReadOnly Property RISList() As RIS.Collection
        Get
            Return MyParent.ReferenceLookup.RISes
        End Get
    End Property
#End Region

End Class
End Namespace
