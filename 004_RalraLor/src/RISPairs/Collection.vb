' Loads and edits rows of the RISPairs table, each linking two RIS codes. Loaded rows are wrapped
' in Obj. AddDefault and Clone fill in the entry that the base call appended as the last item, and
' filter translation keys on RIS1.
Imports LSBase
Imports RalraLor.TeltaLia
Imports LSUtility

Namespace RISPairs
    Public NotInheritable Class Collection
        Inherits TeltaLia.Collection
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal p_auditFlag As Boolean)
            MyBase.New(p_auditFlag)
        End Sub
        Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Item = CType(BaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "RISPairs"
            End Get
        End Property
#Region "Collection Overrides"
        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New Obj(row))
        End Sub

        ''' <summary>
        ''' Only RIS1 is set to ""; RIS2 is left with whatever the base's new entry holds.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()

            With Item(Count - 1)
                .RIS1 = ""
            End With
        End Sub
        Public Overrides Sub AddNullEntry()
            MyBase.AddNullEntry()
            MyBase.Add(New Obj)
        End Sub

        ''' <summary>
        ''' Copies both codes onto the entry the base call appended. Each value passes through the
        ''' Obj setters again, so it is trimmed and upper-cased. A colObject that is not a
        ''' RISPairs.Obj makes the cast throw.
        ''' </summary>
        Public Overrides Sub Clone(ByRef colObject As RalraLor.TeltaLia.Obj)
            MyBase.Clone(colObject)

            Dim aRISPair As Obj = CType(colObject, Obj)
            With Item(Count - 1)
                .RIS1 = aRISPair.RIS1
                .RIS2 = aRISPair.RIS2
            End With
        End Sub

        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()

            With PropertyMappings
                .Add("RIS1", "RIS1")
                .Add("RIS2", "RIS2")
            End With
        End Sub

        Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
            Lookup = CType(GenericLookup(whereClause), Obj)
        End Function
        ''' <summary>
        ''' Translates filter criteria against the RIS1 column.
        ''' </summary>
        Public Function TranslateFilter(ByVal filterCriteria As String) As String
            TranslateFilter = MyBase.TranslateFilter(filterCriteria, "RIS1")
        End Function

#End Region

    End Class
End Namespace
