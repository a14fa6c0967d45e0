' Typed collection for the IAEAHistory table. It wraps loaded rows in Obj, supplies the table
' name, registers fifteen column mappings and fills in new entries. AddDefault stamps the new
' entry's IAEAHistoryID. Clone copies every other mapped field from a source entry onto the entry
' the base Clone appends.
Namespace IAEAHistory
Public NotInheritable Class Collection
    Inherits TeltaLia.Collection

    Public Sub New()
    End Sub

    Public Sub New(ByVal p_auditFlag As Boolean)
        ' The audit flag is passed unchanged to the base constructor.
        MyBase.New(p_auditFlag)
    End Sub

#Region "Properties"

    Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            ' Item casts the base entry to this namespace's Obj, so any other entry type at that
            ' index raises InvalidCastException.
            Return CType(MyBase.BaseItem(index), Obj)
        End Get
    End Property

    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "IAEAHistory"
        End Get
    End Property

#End Region

#Region "Methods"

    Protected Overrides Sub Add(ByVal row As DataRow)
        ' Each row handed in is wrapped in a new Obj before the base stores it.
        MyBase.Add(New Obj(row))
    End Sub

    Public Overrides Sub AddDefault()
        MyBase.AddDefault()
        With Me.Item(Me.Count - 1)
            ' The entry appended by the base AddDefault, found at Count - 1, takes whatever value
            ' ObvoTix.Base.BaseCollection.MaxID holds at the time of the call.
            .IAEAHistoryID = ObvoTix.Base.BaseCollection.MaxID
        End With
    End Sub

    Public Overrides Sub AddNullEntry()
        MyBase.AddNullEntry()
        ' After the base step, an Obj built without any DataRow is appended as the null entry.
        MyBase.Add(New Obj)
    End Sub

    Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
        ' Copies fourteen fields, all the mapped ones except IAEAHistoryID, which this override
        ' leaves as the base Clone produced it. The source must be an IAEAHistory Obj, or the cast
        ' throws.
        MyBase.Clone(colObject)
        Dim sourceObj As Obj = CType(colObject, Obj)
        With Me.Item(Me.Count - 1)
            .RIS = sourceObj.RIS
            .EligibilityFlag = sourceObj.EligibilityFlag
            .Exempt = sourceObj.Exempt
            .Selected = sourceObj.Selected
            .Inspected = sourceObj.Inspected
            .FacilityAttachment = sourceObj.FacilityAttachment
            .CompCodeType = sourceObj.CompCodeType
            .EditFlag = sourceObj.EditFlag
            .StartDate = sourceObj.StartDate
            .NotifiedDate = sourceObj.NotifiedDate
            .SelectionBeginDate = sourceObj.SelectionBeginDate
            .SelectionEndDate = sourceObj.SelectionEndDate
            .AttachmentBeginDate = sourceObj.AttachmentBeginDate
            .AttachmentEndDate = sourceObj.AttachmentEndDate
        End With
    End Sub
    Protected Overrides Sub InitPropertyMappings()
        ' Base mappings are registered first. Then each column, including IAEAHistoryID, is paired
        ' with a property of the same name.
        MyBase.InitPropertyMappings()

        With PropertyMappings
            .Add("IAEAHistoryID", "IAEAHistoryID")
            .Add("RIS", "RIS")
            .Add("EligibilityFlag", "EligibilityFlag")
            .Add("Exempt", "Exempt")
            .Add("Selected", "Selected")
            .Add("Inspected", "Inspected")
            .Add("FacilityAttachment", "FacilityAttachment")
            .Add("CompCodeType", "CompCodeType")
            .Add("EditFlag", "EditFlag")
            .Add("StartDate", "StartDate")
            .Add("NotifiedDate", "NotifiedDate")
            .Add("SelectionBeginDate", "SelectionBeginDate")
            .Add("SelectionEndDate", "SelectionEndDate")
            .Add("AttachmentBeginDate", "AttachmentBeginDate")
            .Add("AttachmentEndDate", "AttachmentEndDate")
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

End Namespace
