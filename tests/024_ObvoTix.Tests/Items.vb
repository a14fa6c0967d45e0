Imports ObvoTix.Base

' A small collection over an "Item" table, the way the business collections are built.
Public Class ItemObj
    Inherits BaseObject

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' This constructor wraps a row of the loaded table; ItemCollection.Add calls it for each row.
    ''' </summary>
    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    Public Property ItemID() As Integer
        Get
            ' GetValue takes the property name and finds the column through the collection's
            ' mappings.
            Return Convert.ToInt32(GetValue("ItemID"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("ItemID", Value)
        End Set
    End Property

    Public Property Name() As String
        Get
            ' If GetValue returns DBNull.Value, Convert.ToString gives an empty string.
            Return Convert.ToString(GetValue("Name"))
        End Get
        Set(ByVal Value As String)
            SetValue("Name", Value)
        End Set
    End Property

    Public Property Added() As Date
        Get
            Return Convert.ToDateTime(GetValue("Added"))
        End Get
        Set(ByVal Value As Date)
            SetValue("Added", Value)
        End Set
    End Property
End Class

Public Class ItemCollection
    Inherits BaseCollection

    ''' <summary>
    ''' Shadows the base indexer so that callers get an ItemObj; the cast holds because Add wraps
    ''' every row in an ItemObj.
    ''' </summary>
    Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As ItemObj
        Get
            Return CType(BaseItem(index), ItemObj)
        End Get
    End Property

    ''' <summary>
    ''' The collection binds to the table of this name, and the tests see it again in the error
    ''' Source "Item - Validate".
    ''' </summary>
    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "Item"
        End Get
    End Property

    ''' <summary>
    ''' The base collection calls this once per row it loads, so the items are always ItemObj.
    ''' </summary>
    Protected Overrides Sub Add(ByVal row As DataRow)
        MyBase.Add(New ItemObj(row))
    End Sub

    Protected Overrides Sub InitPropertyMappings()
        ' The base mappings are added first, and this class appends its three property-to-column
        ' pairs.
        MyBase.InitPropertyMappings()
        PropertyMappings.Add("ItemID", "ITEM_ID")
        PropertyMappings.Add("Name", "ITEM_NAME")
        PropertyMappings.Add("Added", "ITEM_ADDED")
    End Sub

    Public Function Lookup(ByVal whereClause As String) As ItemObj
        ' The where clause is written in column names, such as "ITEM_ID = 2".
        Return CType(GenericLookup(whereClause), ItemObj)
    End Function

    Public Sub Merge(ByVal changes As DataSet)
        ' Merge exposes the protected MergeErrors so the tests can feed in a changes DataSet
        ' carrying row errors.
        MergeErrors(changes)
    End Sub

    ' Rows as the business tier hands them over: a TableIndex column numbering them from 0. Item i
    ' was added on 2024-01-(i + 1).
    Public Shared Function Load(ParamArray names() As String) As ItemCollection
        Dim ds As New DataSet
        Dim t As DataTable = ds.Tables.Add("Item")
        t.Columns.Add("ITEM_ID", GetType(Integer))
        t.Columns.Add("ITEM_NAME", GetType(String))
        ' TableIndex is added without a type, so it holds strings; the tests only read its
        ' position and whether it is null.
        t.Columns.Add("TableIndex")
        t.Columns.Add("ITEM_ADDED", GetType(Date))
        For i As Integer = 0 To names.Length - 1
            ' For example "Beta" at i = 1 gets ITEM_ID 2, TableIndex 1 and the date 2024-01-02.
            t.Rows.Add(i + 1, names(i), i, New Date(2024, 1, i + 1))
        Next
        ' Accepting the rows leaves them Unchanged, so GetChanges returns only what the tests
        ' change afterwards.
        ds.AcceptChanges()
        Dim col As New ItemCollection
        col.AssignDataSet(ds)
        ' Refresh builds the items from the table assigned just above, so it must follow
        ' AssignDataSet.
        col.Refresh(False)
        Return col
    End Function
End Class
