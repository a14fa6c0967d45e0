#Region " Personnel.vb Option Strict On option "

Option Strict On
Option Explicit On 

#End Region

Namespace Personnel

    ''' <summary>
    ''' Collection for the Personnel table. TranslateFilter defaults to the PersonnelID field.
    ''' </summary>
    Public NotInheritable Class Collection
        Inherits RalraLor.TeltaLia.Collection

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal p_auditFlag As Boolean)
            MyBase.New(p_auditFlag)
        End Sub

        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                ' The CType raises InvalidCastException if the base holds an item that is not a
                ' Personnel Obj. The Add overrides in this class add only Obj instances.
                Return CType(MyBase.BaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "Personnel"
            End Get
        End Property

        Protected Overrides Sub Add(ByVal row As DataRow)
            ' Wrapping each row as a Personnel Obj is what lets the typed indexer cast the stored
            ' item back.
            MyBase.Add(New Obj(row))
        End Sub

        ''' <summary>
        ''' The base AddDefault appends the new record, so Count - 1 addresses it. The ID can only
        ''' be set after that call.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
            With Me.Item(Me.Count - 1)
                ' PersonnelID takes the value that the inherited MaxID has at the moment of this
                ' call.
                .PersonnelID = MaxID
            End With
        End Sub

        Public Overrides Sub AddNullEntry()
            MyBase.AddNullEntry()
            ' MyBase.Add with an Obj skips the DataRow override above, and adds an Obj built by
            ' the parameterless constructor.
            MyBase.Add(New Obj)
        End Sub

        ''' <summary>
        ''' Only the four descriptive fields are copied here; PersonnelID is not.
        ''' </summary>
        Public Overrides Sub Clone(ByRef colObject As RalraLor.TeltaLia.Obj)
            MyBase.Clone(colObject)
            ' A source of another type makes this CType raise InvalidCastException. The fields are
            ' written to the last item, which assumes that the base Clone has appended the copy.
            Dim sourceObj As Obj = CType(colObject, Obj)
            With Me.Item(Me.Count - 1)
                ' The source getters go through Convert.ToString, which returns empty text for
                ' DBNull, so Trim in these setters cannot fail on a null source field. Values that
                ' are already stored, such as "AB1", are copied unchanged.
                .UserID = sourceObj.UserID
                .Initials = sourceObj.Initials
                .FullName = sourceObj.FullName
                .JobTitle = sourceObj.JobTitle
            End With
        End Sub

        ''' <summary>
        ''' Each mapping added here also enlarges the audit parse arrays in the base Obj, which are
        ''' sized from PropertyMappings.Count.
        ''' </summary>
        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                ' In each pair the property name comes first and the data field name second. They
                ' are identical here, so no field is renamed.
                .Add("PersonnelID", "PersonnelID")

                .Add("UserID", "UserID")

                .Add("Initials", "Initials")

                .Add("FullName", "FullName")

                .Add("JobTitle", "JobTitle")

            End With
        End Sub

        Protected Function Lookup(ByVal whereClause As String) As Obj
            ' Assigning to the function name sets the return value. If GenericLookup returns
            ' Nothing, the CType yields Nothing.
            Lookup = CType(GenericLookup(whereClause), Obj)
        End Function

        Public Function TranslateFilter(ByVal filterCriteria As String) As String
            ' This is declared without Overloads, so under Visual Basic rules it shadows every
            ' base TranslateFilter by name for callers that use this type. PersonnelID is passed
            ' as the field.
            TranslateFilter = MyBase.TranslateFilter(filterCriteria, "PersonnelID")
        End Function

    End Class

    Public NotInheritable Class Obj
        Inherits RalraLor.TeltaLia.Obj
        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

#Region "Column Definitions"

        Public Property PersonnelID() As Integer
            Get
                ' Convert.ToInt32 throws InvalidCastException for DBNull, so a row with a null
                ' PersonnelID cannot be read here. Nothing reads as 0.
                PersonnelID = System.Convert.ToInt32(GetValue("PersonnelID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("PersonnelID", Value)
            End Set
        End Property

        Public Property UserID() As String
            Get
                UserID = System.Convert.ToString(GetValue("UserID"))
            End Get
            Set(ByVal Value As String)
                ' Values are stored trimmed and uppercased, so comparisons against these fields
                ' need uppercase text. Passing Nothing raises NullReferenceException.
                SetValue("UserID", Value.Trim.ToUpper)
            End Set
        End Property


        Public Property Initials() As String
            Get
                Initials = System.Convert.ToString(GetValue("Initials"))
            End Get
            Set(ByVal Value As String)
                ' For example, " ab " is stored as "AB". As with UserID, Nothing raises
                ' NullReferenceException.
                SetValue("Initials", Value.Trim.ToUpper)
            End Set
        End Property


        Public Property FullName() As String
            Get
                FullName = System.Convert.ToString(GetValue("FullName"))
            End Get
            Set(ByVal Value As String)
                ' Full names are upper-cased too, so any display of this field shows upper case
                ' text.
                SetValue("FullName", Value.Trim.ToUpper)
            End Set
        End Property


        Public Property JobTitle() As String
            Get
                JobTitle = System.Convert.ToString(GetValue("JobTitle"))
            End Get
            Set(ByVal Value As String)
                ' Job titles are normalized the same way. Comparisons against a stored title need
                ' trimmed, upper case text.
                SetValue("JobTitle", Value.Trim.ToUpper)
            End Set
        End Property


#End Region

    End Class 'Obj

End Namespace
