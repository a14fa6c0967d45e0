' Holds data-dictionary entries, each keyed by a library name and a data field name and carrying a
' caption, description, width, justification and numeric precision. Rows come from the
' "DataDictionary" table, and InitPropertyMappings ties each property name to its column. When the
' collection has a parent grid set, it reads its table from the dataset of the grid set's
' collection and limits rows to that grid set's library and field. Entries reach one shared,
' lazily built list of justify choices through their parent collection.
Imports ObvoTix
Imports ObvoTix.Base

Namespace DataDictionary

Public NotInheritable Class Collection : Inherits BaseCollection

    Public Sub New()

        MyBase.New()

    End Sub

    Public Sub New(ByVal gridConnection As ZenriTec.IBusinessLogic)

        MyBase.New(gridConnection)

    End Sub

    ''' <summary>
    ''' Shadows the base indexer to return the typed entry; the cast fails if an item is not an Obj.
    ''' </summary>
    Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return CType(BaseItem(index), Obj)
        End Get
    End Property

    ''' <summary>
    ''' Built on first read of Justifys and reused after that, so every entry of this collection
    ''' sees the same list.
    ''' </summary>
    Private mvarJustifys As ValueItem.Collection

    ''' <summary>
    ''' Offers the three fixed choices, each stored with identical value and text, and reports into
    ''' this collection's Errors.
    ''' </summary>
    Public ReadOnly Property Justifys() As ValueItem.Collection
        Get
            If (mvarJustifys Is Nothing) Then
                mvarJustifys = New ValueItem.Collection
                With mvarJustifys
                    .Errors = Errors
                    .Add("Center", "Center")
                    .Add("Left", "Left")
                    .Add("Right", "Right")
                End With
            End If
            Return mvarJustifys
        End Get
    End Property

    ''' <summary>
    ''' With a parent grid set, matches both the library and the field of that grid set, with single
    ''' quotes doubled, so a field x'y becomes 'x''y'. Without a parent, the base criteria apply
    ''' unchanged.
    ''' </summary>
    Public Overrides ReadOnly Property ParentCriteria() As String
        Get
            If (ParentGridset Is Nothing) Then
                Return MyBase.ParentCriteria
            End If
            With ParentGridset
                Return DataFieldName("LibName") & " = '" & .LibName.Replace("'", "''") & "' And " &
                DataFieldName("DataFieldName") & " = '" & .DataFieldName.Replace("'", "''") & "'"
            End With
        End Get
    End Property

    ''' <summary>
    ''' The grid set is kept in ParentObject, which Table and ParentCriteria test for Nothing.
    ''' </summary>
    Friend Property ParentGridset() As GridSet.Obj
        Get
            Return CType(ParentObject, GridSet.Obj)
        End Get
        Set(ByVal Value As GridSet.Obj)
            ParentObject = Value
        End Set
    End Property

    ''' <summary>
    ''' With a parent, the table comes from the dataset of the parent's own collection. That only
    ''' works if "DataDictionary" was loaded alongside the grid sets, as GridSet's TableNames does
    ''' when IncludeDataDictionary is set.
    ''' </summary>
    Public Overrides ReadOnly Property Table() As System.Data.DataTable
        Get
            If (ParentObject Is Nothing) Then
                Return MyBase.Table
            End If
            Return ParentObject.Parent.Data.Tables(TableName)
        End Get
    End Property

    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "DataDictionary"
        End Get
    End Property

    ''' <summary>
    ''' Wraps each loaded row in a typed entry.
    ''' </summary>
    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
        Add(New Obj(row))
    End Sub

    Public Overrides Sub AddDefault()

        MyBase.AddDefault()

    End Sub

    ''' <summary>
    ''' After the base step, appends a blank entry that has no row behind it.
    ''' </summary>
    Public Overrides Sub AddNullEntry()
        MyBase.AddNullEntry()
        Add(New Obj)
    End Sub


    ''' <summary>
    ''' Left names are the property names that Obj passes to GetValue and SetValue, and right names
    ''' are the columns. Three differ: LibName reads LibraryName, Description reads DictionaryDescr,
    ''' and NumericPrecision reads DecimalPrecision.
    ''' </summary>
    Protected Overrides Sub InitPropertyMappings()

        MyBase.InitPropertyMappings()
        With PropertyMappings
            .Add("LibName", "LibraryName")
            .Add("DataFieldName", "DataFieldName")
            .Add("VBCaption", "VBCaption")
            .Add("Description", "DictionaryDescr")
            .Add("DataWidth", "DataWidth")
            .Add("Justify", "Justify")
            .Add("NumericPrecision", "DecimalPrecision")
        End With

    End Sub

    ''' <summary>
    ''' Trims both arguments, doubles their quotes and joins two equality tests with AND before
    ''' passing them to GenericLookup. For example, "ab " and "x'y" become ... = 'ab' AND ... =
    ''' 'x''y'. A Nothing argument throws on Trim.
    ''' </summary>
    Public Function LookupBy(ByVal libName As String,
        ByVal dataFieldName As String) As Obj
        Return CType(GenericLookup(MyBase.DataFieldName("LibName") & " = '" & libName.Trim.Replace("'", "''") & "'" & " AND " &
            MyBase.DataFieldName("DataFieldName") & " = '" & dataFieldName.Trim.Replace("'", "''") & "'"), Obj)
    End Function

End Class

''' <summary>
''' One dictionary entry. Each property reads and writes its mapped column by property name.
''' </summary>
Public NotInheritable Class Obj

    Inherits BaseObject

    Public Sub New(ByVal row As System.Data.DataRow)
        MyBase.New(row)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Text getters turn DBNull into an empty string through Convert.ToString. Setters trim, and
    ''' they throw if given Nothing.
    ''' </summary>
    Public Property LibName() As String
        Get
            LibName = Convert.ToString(GetValue("LibName"))
        End Get
        Set(ByVal Value As String)
            SetValue("LibName", Value.Trim)
        End Set
    End Property

    Public Property DataFieldName() As String
        Get
            Return Convert.ToString(GetValue("DataFieldName"))
        End Get
        Set(ByVal Value As String)
            SetValue("DataFieldName", Value.Trim)
        End Set
    End Property

    Public Property VBCaption() As String
        Get
            Return Convert.ToString(GetValue("VBCaption"))
        End Get
        Set(ByVal Value As String)
            SetValue("VBCaption", Value.Trim)
        End Set
    End Property

    Public Property Description() As String
        Get
            Return Convert.ToString(GetValue("Description"))
        End Get
        Set(ByVal value As String)
            SetValue("Description", value.Trim)
        End Set
    End Property

    ''' <summary>
    ''' A DBNull column becomes a NullableInt32 built with True, and an IsNull value is written back
    ''' as DBNull, so a missing width round-trips.
    ''' </summary>
    Public Property DataWidth() As Base.NullableInt32
        Get
            Dim o As Object = GetValue("DataWidth")
            If (o Is System.DBNull.Value) Then
                Return New Base.NullableInt32(True)
            End If
            Return New Base.NullableInt32(Convert.ToInt32(GetValue("DataWidth")))
        End Get
        Set(ByVal Value As Base.NullableInt32)
            If (Value.IsNull) Then
                SetValue("DataWidth", System.DBNull.Value)
            Else
                SetValue("DataWidth", Value.Value)
            End If
        End Set
    End Property

    Public Property Justify() As String
        Get
            Return Convert.ToString(GetValue("Justify"))
        End Get
        Set(ByVal Value As String)
            SetValue("Justify", Value.Trim)
        End Set
    End Property

    ''' <summary>
    ''' Uses the same DBNull handling as DataWidth, on the DecimalPrecision column.
    ''' </summary>
    Public Property NumericPrecision() As Base.NullableInt32
        Get
            Dim o As Object = GetValue("NumericPrecision")
            If (o Is System.DBNull.Value) Then
                Return New Base.NullableInt32(True)
            End If
            Return New Base.NullableInt32(Convert.ToInt32(GetValue("NumericPrecision")))
        End Get
        Set(ByVal Value As Base.NullableInt32)
            If (Value.IsNull) Then
                SetValue("NumericPrecision", System.DBNull.Value)
            Else
                SetValue("NumericPrecision", Value.Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Casts Parent to the dictionary collection; the result is Nothing when the entry has no
    ''' parent.
    ''' </summary>
    Friend Shadows ReadOnly Property MyParent() As Collection
        Get
            Return CType(Parent, Collection)
        End Get
    End Property

    ''' <summary>
    ''' Delegates to the parent's shared list, so an entry without a parent throws here.
    ''' </summary>
    Public ReadOnly Property JustifyList() As ValueItem.Collection
        Get
            Return MyParent.Justifys
        End Get
    End Property

End Class

End Namespace
