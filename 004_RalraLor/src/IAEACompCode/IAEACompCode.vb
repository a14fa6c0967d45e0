' Typed collection and row object for the IAEACompCode table. Each row holds a code and its
' description, and both are stored trimmed and upper-cased. The collection wraps loaded rows in
' Obj, registers the two column mappings, and on Clone copies the description onto the newly
' appended entry.
Namespace IAEACompCode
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
            Return CType(MyBase.BaseItem(index), Obj)
        End Get
    End Property

    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "IAEACompCode"
        End Get
    End Property

#End Region

#Region "Methods"

    Protected Overrides Sub Add(ByVal row As DataRow)
        MyBase.Add(New Obj(row))
    End Sub

    Public Overrides Sub AddDefault()
        MyBase.AddDefault()
        ' The base AddDefault must have appended the new entry, which Count - 1 then addresses
        ' before the code is set to an empty string.
        With Me.Item(Me.Count - 1)
            .IAEACompCode = ""
        End With

    End Sub

    Public Overrides Sub AddNullEntry()
        MyBase.AddNullEntry()
        MyBase.Add(New Obj)
    End Sub

    Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
        ' The base Clone runs first and is expected to append the new entry, which Count - 1 then
        ' addresses. Only Description is copied here; this override does not set IAEACompCode. The
        ' source must be an IAEACompCode.Obj, or the cast throws.
        MyBase.Clone(colObject)
        Dim sourceObj As Obj = CType(colObject, Obj)
        With Me.Item(Me.Count - 1)
            .Description = sourceObj.Description
        End With
    End Sub

    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()

        With PropertyMappings
            .Add("IAEACompCode", "IAEACompCode")
            .Add("Description", "Description")
        End With

    End Sub

    Protected Function Lookup(ByVal whereClause As String) As Obj
        Return CType(MyBase.GenericLookup(whereClause), Obj)
    End Function

    Public Function TranslateFilter(ByVal filterCriteria As String) As String
        ' IAEACompCode is the column argument used when translating filters for this table.
        Return MyBase.TranslateFilter(filterCriteria, "IAEACompCode")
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


    Public Property IAEACompCode() As String
        Get
            Return CStr(GetValue("IAEACompCode"))
        End Get
        Set(ByVal Value As String)
            SetValue("IAEACompCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property Description() As String
        Get
            Return CStr(GetValue("Description"))
        End Get
        Set(ByVal Value As String)
            ' Descriptions are upper-cased too, so "Fuel rod " is stored as "FUEL ROD".
            SetValue("Description", Value.Trim.ToUpper)
        End Set
    End Property

#End Region

End Class
End Namespace
