Imports ObvoTix.Base
Imports GalnoNix.Utility

Namespace ProjectNumber

    ''' <summary>
    ''' Typed collection of project number entries. Each loaded DataRow is wrapped in an Obj by Add,
    ''' and the base class owns loading, deletion flags and the shared data set that the items and
    ''' their child collections read.
    ''' </summary>
    Public NotInheritable Class Collection
        Inherits TeltaLia.Collection

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal p_auditFlag As Boolean)
            MyBase.New(p_auditFlag)
        End Sub

        ''' <summary>
        ''' Shadows the untyped indexer so callers get an Obj directly. The cast throws if the base
        ''' holds an item of another type at that index.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As RalraLor.ProjectNumber.Obj
            Get
                Return CType(BaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "ProjectNumber"
            End Get
        End Property
        ' PER the Question the table names property is a comma separated list of
        ' the table names from which the stored procedure generates the data set.
        ' DO NOT INCLUDE THIS PROPERTY IF THE DATASET IS CREATED FROM A SINGLE
        ' AUTHORITY REFERENCE TABLE!!!
        Public Overrides ReadOnly Property TableNames() As String
            Get
                ' The second name must match the table that Obj reads through
                ' MyParent.Data.Tables("PreviousProjectNumber") when Project or ValidDate is set
                ' and when its child collection is built.
                Return "ProjectNumber,PreviousProjectNumber"
            End Get
        End Property

        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New Obj(row))
        End Sub

        ''' <summary>
        ''' The base call appends a new entry, and the With block then fills the last item, so this
        ''' relies on the base appending at the end.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
            With Item(Count - 1)
                ' The ID is set first because the Project and ValidDate setters below match rows
                ' in the PreviousProjectNumber table by this item's ProjectNumberID.
                .ProjectNumberID = BaseCollection.MaxID
                .Project = ""
                .TitleClassification = 0
                .ProjectClassification = 0
                .QuantitiesClassification = 0
                ' Formatting Now to a date-only string and parsing it back drops the time of day,
                ' so a call at 15:45 stores that day at midnight.
                .ValidDate = CDate(Format(Now, "MM/dd/yyyy"))
                .DeactivatedDate = CDate(Format(Now, "MM/dd/yyyy"))
                .ProjectNotes = ""
                .DescriptionClassification = 0
                .ProjectDescription = ""
            End With
        End Sub

        ''' <summary>
        ''' After the base's own handling, an empty Obj built with the parameterless constructor is
        ''' appended.
        ''' </summary>
        Public Overrides Sub AddNullEntry()
            MyBase.AddNullEntry()
            MyBase.Add(New Obj())
        End Sub


        ''' <summary>
        ''' The base clone runs first, and then the source's fields are copied onto the last item.
        ''' ProjectNumberID and Project are not assigned in this method.
        ''' </summary>
        Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)
            Dim cloneObj As Obj

            MyBase.Clone(colObject)
            cloneObj = CType(colObject, Obj)
            ' Setting ValidDate here also writes the copied date into PreviousProjectNumber table
            ' rows whose ID matches the last item.
            With Item(Count - 1)
                .ProgrammaticRis = cloneObj.ProgrammaticRis
                .Title = cloneObj.Title
                .TitleClassification = cloneObj.TitleClassification
                .ProjectClassification = cloneObj.ProjectClassification
                .QuantitiesClassification = cloneObj.QuantitiesClassification
                .XCSTATUS = cloneObj.XCSTATUS
                .AllotmentCode = cloneObj.AllotmentCode
                .ValidDate = cloneObj.ValidDate
                .DeactivatedDate = cloneObj.DeactivatedDate
                .ProjectNotes = cloneObj.ProjectNotes
                .ProjectDescription = cloneObj.ProjectDescription
                .DescriptionClassification = cloneObj.DescriptionClassification
                Dim childIndex As Integer
                ' Each child of the source is reproduced by adding a default child and then
                ' cloning onto it, the same pattern as this method. A source with 3 previous
                ' numbers gives the new item 3 appended children. Reading
                ' cloneObj.PreviousProjectNumber builds and loads the source's child collection if
                ' it was not yet created.
                For childIndex = 0 To cloneObj.PreviousProjectNumber.Count - 1
                    .PreviousProjectNumber.AddDefault()
                    .PreviousProjectNumber.Clone(cloneObj.PreviousProjectNumber(childIndex))
                Next
            End With
        End Sub
        ''' <summary>
        ''' Registers 14 mappings, one for each persisted column, each with identical property and
        ''' column names. A new column needs an entry here as well as a property on Obj.
        ''' </summary>
        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                .Add("ProjectNumberID", "ProjectNumberID")
                .Add("ProgrammaticRis", "ProgrammaticRis")
                .Add("Project", "Project")
                .Add("Title", "Title")
                .Add("TitleClassification", "TitleClassification")
                .Add("ProjectClassification", "ProjectClassification")
                .Add("QuantitiesClassification", "QuantitiesClassification")
                .Add("XCSTATUS", "XCSTATUS")
                .Add("AllotmentCode", "AllotmentCode")
                .Add("ValidDate", "ValidDate")
                .Add("DeactivatedDate", "DeactivatedDate")
                .Add("ProjectNotes", "ProjectNotes")
                .Add("ProjectDescription", "ProjectDescription")
                .Add("DescriptionClassification", "DescriptionClassification")
            End With
        End Sub

        Protected Function Lookup(ByVal whereClause As String) As Obj
            ' The generic result is cast to Obj, so a non-Obj result throws rather than returning
            ' Nothing.
            Return CType(GenericLookup(whereClause), Obj)
        End Function

        Public Function TranslateFilter(ByVal filterCriteria As String) As String
            ' Delegates to the base translation with "Project" as the column the filter applies
            ' to.
            Return MyBase.TranslateFilter(filterCriteria, "Project")
        End Function

    End Class

    ''' <summary>
    ''' One project number record. It keeps the related PreviousProjectNumber rows of the shared
    ''' data set in step when Project or ValidDate changes, and it owns a lazily built child
    ''' collection that is deleted and undeleted with it.
    ''' </summary>
    Public NotInheritable Class Obj
        Inherits TeltaLia.Obj

        ''' <summary>
        ''' Stays Nothing until PreviousProjectNumber is first read, and is then reused for the
        ''' object's lifetime.
        ''' </summary>
        Private mvarPreviousProjectNumbers As PreviousProjectNumber.Collection

        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property ProjectNumberID() As Integer
            Get
                Return Convert.ToInt32(GetValue("ProjectNumberID"))
            End Get
            Set(ByVal value As Integer)
                SetValue("ProjectNumberID", value)
            End Set
        End Property

        Public Property ProgrammaticRis() As String
            Get
                Return Convert.ToString(GetValue("ProgrammaticRis"))
            End Get
            Set(ByVal value As String)
                ' Stored trimmed and upper-cased, so " ris1 " becomes "RIS1". The same rule
                ' applies to Title, XCSTATUS and AllotmentCode.
                SetValue("ProgrammaticRis", value.Trim().ToUpper())
            End Set
        End Property

        Public Property Project() As String
            Get
                Return Convert.ToString(GetValue("Project"))
            End Get
            Set(ByVal value As String)
                ' Child rows are updated before this item's own column. For example, with
                ' ProjectNumberID 7 and value " ab12 ", every PreviousProjectNumber row with
                ' ProjectNumberID 7 gets "AB12". This needs MyParent and that table to exist.
                Dim aRow As DataRow
                For Each aRow In MyParent.Data.Tables("PreviousProjectNumber").Rows
                    If Convert.ToInt32(aRow("ProjectNumberID")) = ProjectNumberID Then
                        ' Writes straight into the DataRow, so the change reaches child rows even
                        ' when their collection has not been built.
                        aRow("Project") = value.Trim().ToUpper()
                    End If
                Next
                SetValue("Project", value.Trim().ToUpper())
            End Set
        End Property

        Public Property Title() As String
            Get
                Return Convert.ToString(GetValue("Title"))
            End Get
            Set(ByVal value As String)
                SetValue("Title", value.Trim().ToUpper())
            End Set
        End Property

        Public Property TitleClassification() As Integer
            Get
                Return Convert.ToInt32(GetValue("TitleClassification"))
            End Get
            Set(ByVal value As Integer)
                SetValue("TitleClassification", value)
            End Set
        End Property

        Public Property ProjectClassification() As Integer
            Get
                Return Convert.ToInt32(GetValue("ProjectClassification"))
            End Get
            Set(ByVal value As Integer)
                SetValue("ProjectClassification", value)
            End Set
        End Property

        Public Property QuantitiesClassification() As Integer
            Get
                Return Convert.ToInt32(GetValue("QuantitiesClassification"))
            End Get
            Set(ByVal value As Integer)
                SetValue("QuantitiesClassification", value)
            End Set
        End Property

        Public Property XCSTATUS() As String
            Get
                Return Convert.ToString(GetValue("XCSTATUS"))
            End Get
            Set(ByVal value As String)
                SetValue("XCSTATUS", value.Trim().ToUpper())
            End Set
        End Property

        Public Property ProjectNotes() As String
            Get
                Return Convert.ToString(GetValue("ProjectNotes"))
            End Get
            Set(ByVal value As String)
                ' Notes are stored exactly as given, with no trimming or upper-casing, so a
                ' Nothing value does not throw here.
                SetValue("ProjectNotes", (value))
            End Set
        End Property

        Public Property ProjectDescription() As String
            Get
                Return Convert.ToString(GetValue("ProjectDescription"))
            End Get
            Set(ByVal value As String)
                SetValue("ProjectDescription", (value))
            End Set
        End Property

        Public Property DescriptionClassification() As Integer
            Get
                Return Convert.ToInt32(GetValue("DescriptionClassification"))
            End Get
            Set(ByVal value As Integer)
                SetValue("DescriptionClassification", value)
            End Set
        End Property

        Public Property AllotmentCode() As String
            Get
                Return Convert.ToString(GetValue("AllotmentCode"))
            End Get
            Set(ByVal value As String)
                SetValue("AllotmentCode", value.Trim().ToUpper())
            End Set
        End Property

        Public Property ValidDate() As Date
            Get
                Return EvalDateForNull(GetValue("ValidDate"))
            End Get
            Set(ByVal value As Date)
                ' Matching child rows receive the raw date, while this item's own column receives
                ' the value passed through TranslateToNull.
                Dim aRow As DataRow
                For Each aRow In MyParent.Data.Tables("PreviousProjectNumber").Rows
                    If Convert.ToInt32(aRow("ProjectNumberID")) = ProjectNumberID Then
                        aRow("ValidDate") = value
                    End If
                Next
                SetValue("ValidDate", TranslateToNull(value))
            End Set
        End Property

        Public Property DeactivatedDate() As Date
            Get
                Return EvalDateForNull(GetValue("DeactivatedDate"))
            End Get
            Set(ByVal value As Date)
                SetValue("DeactivatedDate", TranslateToNull(value))
            End Set
        End Property

        ''' <summary>
        ''' On first access the child collection is built with the parent's audit flag and error
        ''' list. ParentObject is assigned before the shared data set, the filter and the refresh,
        ''' so the child works from this item and the same data set.
        ''' </summary>
        Public ReadOnly Property PreviousProjectNumber() As PreviousProjectNumber.Collection
            Get
                If mvarPreviousProjectNumbers Is Nothing Then
                    mvarPreviousProjectNumbers = New PreviousProjectNumber.Collection(MyParent.AUDIT_FLAG)
                    With mvarPreviousProjectNumbers
                        .Errors = MyParent.Errors
                        .ParentObject = Me
                        .AssignDataSet(MyParent.Data)
                        .SetFilterCriteria()
                        .Refresh(False)
                    End With
                End If
                Return mvarPreviousProjectNumbers

            End Get
        End Property

        Public ReadOnly Property AllotmentCodeList() As RalraLor.StaticData.Collection
            Get
                ' Allotment codes come from the static data category "PRJ ALLOTMENT" in the
                ' parent's reference lookup.
                Return MyParent.ReferenceLookup.StaticDataList("PRJ ALLOTMENT")
            End Get
        End Property

        Public ReadOnly Property ProgrammaticRisList() As RalraLor.RIS.Collection
            Get
                Return MyParent.ReferenceLookup.RISes
            End Get
        End Property

        Public ReadOnly Property ProjectClassificationList() As RalraLor.StaticData.Collection
            Get
                ' The project, quantities and title classification lists all read the same
                ' "CLASSIFICATION NEW" static data category.
                Return MyParent.ReferenceLookup.StaticDataList("CLASSIFICATION NEW")
            End Get
        End Property

        Public ReadOnly Property QuantitiesClassificationList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("CLASSIFICATION NEW")
            End Get
        End Property

        Public ReadOnly Property TitleClassificationList() As RalraLor.StaticData.Collection
            Get
                Return MyParent.ReferenceLookup.StaticDataList("CLASSIFICATION NEW")
            End Get
        End Property

        ''' <summary>
        ''' Deletion cascades to the child collection. Reading PreviousProjectNumber here builds and
        ''' loads it first if it has not been accessed yet.
        ''' </summary>
        Public Overrides Sub Delete()
            MyBase.Delete()
            PreviousProjectNumber.Delete()
        End Sub

        ''' <summary>
        ''' Undeletion mirrors Delete, restoring this item first and then its child collection.
        ''' </summary>
        Public Overrides Sub UnDelete()
            MyBase.UnDelete()
            PreviousProjectNumber.UnDelete()
        End Sub
    End Class
End Namespace
