' Maps rows of the AdminAudit table into typed records. Collection turns each DataRow into an Obj
' and registers the column names behind Obj's six properties. Obj reads and writes those columns
' through its base's GetValue and SetValue and trims every string it stores.
Imports NS_Base

Namespace AdminAudit
Public NotInheritable Class Collection
    Inherits TeltaLia.Collection

    ''' <summary>
    ''' Shadows the base indexer so callers get an Obj without casting.
    ''' </summary>
    Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return MyBase.BaseItem(index)
        End Get
    End Property
    Public Overrides ReadOnly Property TableName() As String
        Get
            TableName = "AdminAudit"
        End Get
    End Property
    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
        MyBase.Add(New Obj(row))
    End Sub
    ''' <summary>
    ''' Assumes the base appends the default entry at the end, since Count - 1 is the entry that
    ''' gets a blank TableName.
    ''' </summary>
    Public Overrides Sub AddDefault()
        MyBase.AddDefault()
        With Me.Item(Me.Count - 1)
            .TableName = ""
        End With
    End Sub
    Public Overrides Sub AddNullEntry()
        MyBase.AddNullEntry()
        ' Adds an empty Obj after the base step, using the parameterless constructor.
        MyBase.Add(New Obj())
    End Sub
    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()
        ' Each property name maps to a column of the same name, and every Obj property has one
        ' entry.
        With MyBase.PropertyMappings
            .Add("TableName", "TableName")
            .Add("KeyFields", "KeyFields")
            .Add("Image", "Image")
            .Add("ChangedByUserID", "ChangedByUserID")
            .Add("SystemDate", "SystemDate")
            .Add("ModType", "ModType")
        End With
    End Sub
    Protected Function Lookup(ByVal whereClause As String) As Obj
        Return MyBase.GenericLookup(whereClause)
    End Function
    Public Function TranslateFilter(ByVal filterCriteria As String) As String
        ' Passes TableName as the field name to the base translation.
        Return MyBase.TranslateFilter(filterCriteria, "TableName")
    End Function
End Class

Public NotInheritable Class Obj
    Inherits NS_Base.NSBase.NSBaseObject

    Public Sub New(ByVal row As System.Data.DataRow)
        MyBase.New(row)
    End Sub
    Public Sub New()
    End Sub
    Public Property TableName() As String
        Get
            ' Convert.ToString gives an empty string for Nothing or DBNull, so the string getters
            ' do not return Nothing.
            TableName = Convert.ToString(GetValue("TableName"))
        End Get
        Set(ByVal Value As String)
            ' Value.Trim throws on Nothing, so every string setter needs a non-null value.
            SetValue("TableName", Value.Trim)
        End Set
    End Property
    Public Property KeyFields() As String
        Get
            KeyFields = Convert.ToString(GetValue("KeyFields"))
        End Get
        Set(ByVal Value As String)
            SetValue("KeyFields", Value.Trim())
        End Set
    End Property
    Public Property Image() As String
        Get
            Image = Convert.ToString(GetValue("Image"))
        End Get
        Set(ByVal Value As String)
            SetValue("Image", Value.Trim())
        End Set
    End Property
    Public Property ChangedByUserID() As String
        Get
            ChangedByUserID = Convert.ToString(GetValue("ChangedByUserID"))
        End Get
        Set(ByVal Value As String)
            SetValue("ChangedByUserID", Value.Trim())
        End Set
    End Property
    Public Property SystemDate() As Date
        Get
            ' The stored value is converted as is, and Convert.ToDateTime throws if it is DBNull
            ' or a non-date string.
            SystemDate = Convert.ToDateTime(GetValue("SystemDate"))
        End Get
        Set(ByVal Value As Date)
            SetValue("SystemDate", Value)
        End Set
    End Property
    Public Property ModType() As String
        Get
            ModType = Convert.ToString(GetValue("ModType"))
        End Get
        Set(ByVal Value As String)
            SetValue("ModType", Value.Trim())
        End Set
    End Property
    Friend ReadOnly Property MyParent() As Collection
        Get
            ' CType throws if Parent is some other type, and it returns Nothing when Parent is
            ' Nothing.
            MyParent = CType(Parent, Collection)
        End Get
    End Property
End Class
End Namespace
