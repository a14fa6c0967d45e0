#Region " PreviousProjectNumber.vb Option Strict On option "

Option Strict On
Option Explicit On 


#End Region

Namespace PreviousProjectNumber

    ''' <summary>
    ''' Collection of earlier project numbers under one ProjectNumber.Obj, which is held as
    ''' ParentProjectNumber. TranslateFilter defaults to the Project field.
    ''' </summary>
    Public NotInheritable Class Collection
        Inherits RalraLor.TeltaLia.Collection

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Only forwards p_auditFlag to the base constructor.
        ''' </summary>
        Public Sub New(ByVal p_auditFlag As Boolean)
            MyBase.New(p_auditFlag)
        End Sub

        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                ' The CType raises InvalidCastException if the base holds anything but this
                ' namespace's Obj.
                Return CType(MyBase.BaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "PreviousProjectNumber"
            End Get
        End Property

        ''' <summary>
        ''' Without a parent the base criteria apply. With a parent, normal mode matches
        ''' ProjectNumberID exactly. Audit rows have no such column, so audit mode searches the
        ''' KeyFields text instead. Example: ProjectNumberID 5 with the mapped name ProjectNumberID
        ''' gives KeyFields Like '%;ProjectNumberID=5', or '%;ProjectNumberID=5;%' where a next key
        ''' follows; the ; before the name keeps PreviousProjectNumberID=5 out.
        ''' </summary>
        Public Overrides ReadOnly Property ParentCriteria() As String
            Get
                If Me.ParentProjectNumber Is Nothing Then
                    Return MyBase.ParentCriteria
                Else
                    ' Both forms put ProjectNumberID, an Integer, into the text as plain digits,
                    ' so no quoting is needed.
                    With ParentProjectNumber
                        If AUDIT_FLAG Then
                            ' The first pattern ends right after the ID, so ID 5 does not match a
                            ' KeyFields entry with =50. The second pattern needs a ; after the ID,
                            ' which rules out =50; as well.
                            Return "(" & DataFieldName("KeyFields") & " Like '%;" & _
                            DataFieldName("ProjectNumberID") & _
                            "=" & .ProjectNumberID & "' Or " & DataFieldName("KeyFields") & " Like '%;" & _
                            DataFieldName("ProjectNumberID") & _
                            "=" & .ProjectNumberID & ";%')"
                        Else
                            ' Example: a ProjectNumberID of 12 gives ProjectNumberID = 12 when the
                            ' mapped field name is ProjectNumberID.
                            Return DataFieldName("ProjectNumberID") & " = " & .ProjectNumberID.ToString
                        End If
                    End With
                End If
            End Get
        End Property



        ''' <summary>
        ''' Stored in the base ParentObject. Reading it raises InvalidCastException if an object of
        ''' another type was stored there.
        ''' </summary>
        Friend Property ParentProjectNumber() As ProjectNumber.Obj
            Get
                ' This is read from the base ParentObject on every call, so setting ParentObject
                ' through the base changes it too.
                Return CType(MyBase.ParentObject, ProjectNumber.Obj)
            End Get

            Set(ByVal Value As ProjectNumber.Obj)
                ' ParentCriteria reads the parent on each call, so setting this changes the
                ' criteria at once.
                MyBase.ParentObject = Value
            End Set
        End Property

        Protected Overrides Sub Add(ByVal row As DataRow)
            ' Wrapping rows as Obj keeps the cast in the typed indexer valid.
            MyBase.Add(New Obj(row))
        End Sub

        ''' <summary>
        ''' ParentProjectNumber must be set before this call, because the parent's ProjectNumberID,
        ''' Project and ValidDate are copied into the new record.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
            With Me.Item(Me.Count - 1)
                ' The base call has already appended the record at Count - 1. The parent's ID,
                ' Project and ValidDate are copied as values, so later changes to the parent do
                ' not reach this record.
                .PreviousProjectNumberID = MaxID
                .ProjectNumberID = ParentProjectNumber.ProjectNumberID
                .Project = ParentProjectNumber.Project
                .ValidDate = ParentProjectNumber.ValidDate
                ' The remaining fields get explicit empty or zero values. An empty ProgrammaticRis
                ' stays empty after Trim.
                .ProgrammaticRis = ""
                .OrderBy = 0
                .ProjectNotes = ""
                .DescriptionClassification = 0
                .ProjectDescription = ""
            End With
        End Sub

        Public Overrides Sub AddNullEntry()
            MyBase.AddNullEntry()
            ' An Obj is not a DataRow, so this call reaches the inherited Obj overload and not the
            ' Add override above.
            MyBase.Add(New Obj)
        End Sub

        ''' <summary>
        ''' Only OrderBy and PreviousProject are copied here.
        ''' </summary>
        Public Overrides Sub Clone(ByRef colObject As RalraLor.TeltaLia.Obj)
            MyBase.Clone(colObject)
            ' A source of another type makes this CType raise InvalidCastException. The copy is
            ' written to the last item, which assumes that the base Clone has appended it.
            Dim sourceObj As Obj = CType(colObject, Obj)
            With Me.Item(Me.Count - 1)
                .OrderBy = sourceObj.OrderBy
                ' PreviousProject goes through its trimming setter, and the source getter never
                ' returns Nothing, so this cannot fail on a null field.
                .PreviousProject = sourceObj.PreviousProject
            End With
        End Sub

        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            ' ParentCriteria looks up ProjectNumberID through DataFieldName, so changing the field
            ' name in that pair changes the text of the criteria.
            With PropertyMappings
                .Add("PreviousProjectNumberID", "PreviousProjectNumberID")
                .Add("ProjectNumberID", "ProjectNumberID")

                .Add("ProgrammaticRis", "ProgrammaticRis")
                .Add("Project", "Project")
                .Add("ValidDate", "ValidDate")
                .Add("OrderBy", "OrderBy")
                .Add("PreviousProject", "PreviousProject")
                .Add("ProjectNotes", "ProjectNotes")
                .Add("ProjectDescription", "ProjectDescription")
                .Add("DescriptionClassification", "DescriptionClassification")
            End With
        End Sub

        Protected Function Lookup(ByVal whereClause As String) As Obj
            ' If GenericLookup returns Nothing, the CType yields Nothing. Any other type raises
            ' InvalidCastException.
            Lookup = CType(GenericLookup(whereClause), Obj)
        End Function

        Public Function TranslateFilter(ByVal filterCriteria As String) As String
            ' Project is passed as the field. Because Overloads is not used, this shadows every
            ' base TranslateFilter by name for callers of this type.
            TranslateFilter = MyBase.TranslateFilter(filterCriteria, "Project")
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

        Public Property PreviousProjectNumberID() As Integer
            Get
                ' Convert.ToInt32 raises InvalidCastException on DBNull. Nothing reads as 0.
                PreviousProjectNumberID = System.Convert.ToInt32(GetValue("PreviousProjectNumberID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("PreviousProjectNumberID", Value)
            End Set
        End Property

        Public Property ProjectNumberID() As Integer
            Get
                ProjectNumberID = System.Convert.ToInt32(GetValue("ProjectNumberID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("ProjectNumberID", Value)
            End Set
        End Property

        Public Property ProgrammaticRis() As String
            Get
                ProgrammaticRis = System.Convert.ToString(GetValue("ProgrammaticRis"))
            End Get
            Set(ByVal Value As String)
                SetValue("ProgrammaticRis", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property Project() As String
            Get
                Project = System.Convert.ToString(GetValue("Project"))
            End Get
            Set(ByVal Value As String)
                ' The Project that AddDefault copies from the parent passes through here, so it is
                ' stored trimmed and upper case whatever form the parent held.
                SetValue("Project", Value.Trim.ToUpper)
            End Set
        End Property

        Public Property ValidDate() As Date
            Get
                ' A null ValidDate in the row makes this read raise InvalidCastException.
                ValidDate = System.Convert.ToDateTime(GetValue("ValidDate"))
            End Get
            Set(ByVal Value As Date)
                SetValue("ValidDate", Value)
            End Set
        End Property

        Public Property OrderBy() As Integer
            Get
                ' AddDefault sets this to 0, and Clone copies it from the source.
                OrderBy = System.Convert.ToInt32(GetValue("OrderBy"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("OrderBy", Value)
            End Set
        End Property

        Public Property ProjectNotes() As String
            Get
                ProjectNotes = System.Convert.ToString(GetValue("ProjectNotes"))
            End Get
            Set(ByVal Value As String)
                ' Notes and description are kept exactly as entered, without Trim or uppercase,
                ' unlike the other string fields.
                SetValue("ProjectNotes", Value)
            End Set
        End Property

        Public Property ProjectDescription() As String
            Get
                ProjectDescription = System.Convert.ToString(GetValue("ProjectDescription"))
            End Get
            Set(ByVal Value As String)
                ' No method is called on Value, so Nothing is accepted here, unlike in the
                ' trimming setters.
                SetValue("ProjectDescription", Value)
            End Set
        End Property

        Public Property DescriptionClassification() As Integer
            Get
                ' A null value in the row makes this read raise InvalidCastException. Nothing
                ' reads as 0, the same value AddDefault writes.
                DescriptionClassification = System.Convert.ToInt32(GetValue("DescriptionClassification"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("DescriptionClassification", Value)
            End Set
        End Property

        Public Property PreviousProject() As String
            Get
                PreviousProject = System.Convert.ToString(GetValue("PreviousProject"))
            End Get
            Set(ByVal Value As String)
                ' Stored trimmed and upper case. For example, " p-12 " becomes "P-12".
                SetValue("PreviousProject", Value.Trim.ToUpper)
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Both lists come from the ReferenceLookup of the owning collection, so the record must
        ''' belong to a collection before these are read.
        ''' </summary>
        Public ReadOnly Property OperationsOfficeList() As RIS.Collection
            Get
                ' Returns the ReferenceLookup's RISes list as it stands. Nothing here filters it
                ' by this record.
                Return MyParent.ReferenceLookup.RISes
            End Get
        End Property

        Public ReadOnly Property PreviousProjectList() As ProjectNumber.Collection
            Get
                ' Returns the Projects list from the same ReferenceLookup. Nothing here excludes
                ' the parent project or this record's own Project.
                Return MyParent.ReferenceLookup.Projects
            End Get
        End Property

    End Class 'Obj

End Namespace
