' Holds the concise notes of one transaction header, read from the TransactionConciseNotes table
' and returned as ConciseNote.Obj items. The header set through ParentHeader links them.
' ParentCriteria limits loaded rows to that header's VersionID, and AddDefault stamps the same
' VersionID on each new note, so notes created and notes read back stay tied to one version.
Imports ObvoTix.Base
Imports RalraLor.RalraLor
Imports RalraLor.Object
Imports NS_Material.MaterialGeneral
Imports NS_Transaction.Transaction

Namespace Transaction.ConciseNote
    Public Class Collection
        Inherits NS_Material.ConciseNote.Collection
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As NS_Transaction.Transaction.ConciseNote.Obj
            Get
                Return CType(MyBase.NSBaseItem(index), NS_Transaction.Transaction.ConciseNote.Obj)
            End Get
        End Property
        Public Overrides ReadOnly Property TableName As String
            Get
                Return "TransactionConciseNotes"
            End Get
        End Property
        Public Overrides ReadOnly Property TableNames As String
            Get
                Return "TransactionConciseNotes"
            End Get
        End Property
        ''' <summary>
        ''' With no header the base criteria apply. Otherwise the filter is the column name
        ''' DataFieldName gives for VersionID, then " = ", then the header's VersionID; for example,
        ''' VersionID 12 gives "&lt;VersionID column&gt; = 12".
        ''' </summary>
        Public Overrides ReadOnly Property ParentCriteria As String
            Get
                If ParentHeader Is Nothing Then Return MyBase.ParentCriteria
                With ParentHeader
                    Return DataFieldName("VersionID") & " = " & .VersionID
                End With
            End Get
        End Property
        Friend Shadows Property ParentHeader As NS_Transaction.Transaction.Header.Obj
            Get
                Return CType(MyBase.ParentObject, NS_Transaction.Transaction.Header.Obj)
            End Get
            Set(ByVal value As NS_Transaction.Transaction.Header.Obj)
                MyBase.ParentObject = value
            End Set
        End Property
        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New NS_Transaction.Transaction.ConciseNote.Obj(row))
        End Sub
        ''' <summary>
        ''' Relies on the base appending the new note last, so Count - 1 indexes it. ParentObject
        ''' must hold a Header.Obj, or the cast or the VersionID read fails.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
            With CType(ParentObject, NS_Transaction.Transaction.Header.Obj)
                Me.Item(Me.Count - 1).VersionID = .VersionID
            End With
        End Sub
        Public Overrides Sub AddNullEntry()
            MyBase.Add(New NS_Transaction.Transaction.ConciseNote.Obj)
        End Sub
        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                ' VersionID maps to its same-named column, on top of the base mappings.
                .Add("VersionID", "VersionID")
            End With
        End Sub
    End Class
End Namespace
