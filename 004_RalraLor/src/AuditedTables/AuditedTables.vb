' Keeps a list of table names as row-backed objects. Obj exposes a single trimmed TableName
' column, and Collection wraps each DataRow in an Obj and maps that one column.
Imports NS_Base
Imports LSBase
Namespace AuditedTables
Public Class Obj
    Inherits NSBase.NSBaseObject

    Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    Sub New()
        'empty
    End Sub

    Public Property TableName() As String
        Get
            Return Convert.ToString(GetValue("TableName"))
        End Get
        Set(ByVal Value As String)
            ' Only trims and does not upper-case, unlike the setters of the other entities here,
            ' so the case is kept as entered.
            SetValue("TableName", Value.Trim())
        End Set
    End Property

End Class

Public Class Collection
    Inherits NSBase.NSBaseCollection

    '*This method returns an AuditedTables from the collection.
    '*Returns: AuditedTables object
    Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return CType(BaseItem(index), Obj)
        End Get
    End Property

    '*Property TableName
    '*Type: string
    '*This property is used to display the table name.
    Public Overrides ReadOnly Property TableName() As String
        Get
            ' This is the collection's own table; the TableName property of each Obj is a column
            ' value stored inside it.
            Return "AuditedTables"

        End Get
    End Property

    '*This method adds a AuditedTables to the collection.

    Protected Overloads Overrides Sub Add(ByVal row As DataRow)
        MyBase.Add(New Obj(row))

    End Sub
    Public Overrides Sub AddDefault()
        MyBase.AddDefault()
        ' Relies on the base AddDefault having appended the new entry, which is then edited as
        ' Me(Count - 1).
        With Me(Count - 1)
            .TableName = ""
        End With
    End Sub

    Public Overrides Sub AddNullEntry()
        MyBase.AddNullEntry()
        MyBase.Add(New Obj())

    End Sub

    Protected Overrides Sub InitPropertyMappings()

        MyBase.InitPropertyMappings()
        With Me.PropertyMappings

      .Add("TableName", "TableName")

    End With
    End Sub

#Region "lookup code"
    Protected Function Lookup(ByVal whereClause As String) As Obj
        Return CType(GenericLookup(whereClause), Obj)
    End Function

    Public Function TranslateFilter(ByVal filterCriteria As String) As String
        ' Passes 'TableName' as the second argument of the base TranslateFilter.
        Return MyBase.TranslateFilter(filterCriteria, "TableName")

    End Function
#End Region
End Class
End Namespace
