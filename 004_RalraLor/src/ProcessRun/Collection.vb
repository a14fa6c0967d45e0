' Supplies the ProcessRun table's collection to the TeltaLia base: its table name, its
' property-to-column map, RunNumber as the filter column and typed access to entries. AddDefault
' and Clone each let the base append an entry, then fill in the last entry.
#Region " Collection.vb Option Strict On option "

Option Strict On
Option Explicit On 

#End Region

Namespace ProcessRun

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
                Return CType(MyBase.BaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "ProcessRun"
            End Get
        End Property

        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New Obj(row))
        End Sub

        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
            With Me.Item(Me.Count - 1)
                ' A default entry takes its ProcessRunID from the inherited MaxID, assigned to the
                ' entry the base call left last.
                .ProcessRunID = MaxID
            End With
        End Sub

        Public Overrides Sub AddNullEntry()
            MyBase.AddNullEntry()
            MyBase.Add(New Obj)
        End Sub

        ''' <summary>
        ''' The source is cast to this namespace's Obj, so any other Obj type throws
        ''' InvalidCastException. After the base clone, five fields are copied onto the last entry;
        ''' ProcessRunID is not copied and keeps whatever the base gave it.
        ''' </summary>
        Public Overrides Sub Clone(ByRef colObject As RalraLor.TeltaLia.Obj)
            MyBase.Clone(colObject)
            Dim sourceObj As Obj = CType(colObject, Obj)
            With Me.Item(Me.Count - 1)
                .RunNumber = sourceObj.RunNumber
                .RunType = sourceObj.RunType
                .WorkDate = sourceObj.WorkDate
                .ImportedBy = sourceObj.ImportedBy
                .XMLImportFile = sourceObj.XMLImportFile
            End With
        End Sub

        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                .Add("ProcessRunID", "ProcessRunID")

                .Add("RunNumber", "RunNumber")

                .Add("WorkDate", "WorkDate")

                .Add("RunType", "RunType")

                .Add("ImportedBy", "ImportedBy")

                .Add("XMLImportFile", "XMLImportFile")

            End With
        End Sub

        Protected Function Lookup(ByVal whereClause As String) As Obj
            Lookup = CType(GenericLookup(whereClause), Obj)
        End Function

        Public Function TranslateFilter(ByVal filterCriteria As String) As String
            ' Filter criteria for this table are translated against RunNumber.
            TranslateFilter = MyBase.TranslateFilter(filterCriteria, "RunNumber")
        End Function
    End Class

End Namespace
