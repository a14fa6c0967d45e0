' Holds the audit-trail concise-note records for one transaction header, read from the
' TransactionConciseNotes table. The base collection loads rows and passes each one to Add, which
' wraps it in an Obj so the typed Item indexer can cast it back. When a header is attached through
' ParentHeader, ParentCriteria limits the loaded rows to that header's version and audit id.
' InitPropertyMappings adds the audit columns to the base mappings.
Namespace ConciseNote
    Public Class Collection : Inherits NS_Material.ConciseNote.Collection

        Public Sub New()
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As NS_Audit_Transaction.Transaction.ConciseNote.Obj
            Get
                Return CType(MyBase.NSBaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "TransactionConciseNotes"
            End Get
        End Property

        Public Overrides ReadOnly Property TableNames() As String
            Get
                Return "TransactionConciseNotes"
            End Get
        End Property

        Public Overrides ReadOnly Property ParentCriteria() As String
            Get
                ' With no header attached, the base class's own criteria are used unchanged.
                If Me.ParentHeader Is Nothing Then Return MyBase.ParentCriteria

                Dim oParent As NS_Audit_Transaction.Transaction.Header.Obj = Me.ParentHeader
                ' The ParentID column is matched against the header's AuditID, not its own ID.
                ' Example: VersionID 3 and AuditID 17 give "<VersionID field> = 3 And <ParentID
                ' field> = 17", with column names taken from DataFieldName.
                Return MyBase.DataFieldName("VersionID") & " = " & oParent.VersionID.ToString & " And " & MyBase.DataFieldName("ParentID") & " = " & oParent.AuditID.ToString
            End Get
        End Property

        Friend Property ParentHeader() As NS_Audit_Transaction.Transaction.Header.Obj
            Get
                ' CType throws InvalidCastException if ParentObject holds an object that is not a
                ' header Obj.
                Return CType(Me.ParentObject, NS_Audit_Transaction.Transaction.Header.Obj)
            End Get
            Set(ByVal Value As NS_Audit_Transaction.Transaction.Header.Obj)
                Me.ParentObject = Value
            End Set
        End Property

        Protected Overrides Sub Add(ByVal row As DataRow)
            ' Each row is wrapped in this namespace's Obj, which the Item indexer's cast depends
            ' on.
            MyBase.Add(New Obj(row))

        End Sub

        Protected Overrides Sub InitPropertyMappings()
            ' The base mappings are added first, and these audit columns are added on top of them.
            MyBase.InitPropertyMappings()

            With Me.PropertyMappings
                .Add("VersionID", "VersionID")
                .Add("AuditID", "AuditID")
                .Add("ChangedByUserID", "ChangedByUserID")
                .Add("SystemDate", "SystemDate")
                .Add("ModType", "ModType")
                .Add("ParentID", "ParentID")

            End With
        End Sub
    End Class
End Namespace
