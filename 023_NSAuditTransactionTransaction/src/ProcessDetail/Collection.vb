' Holds the audit process-detail records for one process, read from the TransactionProcessDetail
' table. Add wraps each row in Obj for the typed indexer. When a process is attached through
' ParentProcess, ParentCriteria narrows the rows to that process's id and audit id.
' InitPropertyMappings adds SeriesID, VersionID and the audit columns.
Namespace ProcessDetail
    Public Class Collection : Inherits NS_Material.ProcessDetail.Collection

        Public Sub New()
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As NS_Audit_Transaction.Transaction.ProcessDetail.Obj
            Get
                Return CType(MyBase.NSBaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "TransactionProcessDetail"
            End Get
        End Property

        Public Overrides ReadOnly Property TableNames() As String
            Get
                Return "TransactionProcessDetail"
            End Get
        End Property

        Public Overrides ReadOnly Property ParentCriteria() As String
            Get
                ' With no process attached, the base criteria are used unchanged.
                If Me.ParentProcess Is Nothing Then Return MyBase.ParentCriteria

                Dim oParent As NS_Audit_Transaction.Transaction.Process.Obj = Me.ParentProcess
                ' Example: ProcessID 9 and AuditID 31 give "<ProcessID field> = 9 And <ParentID
                ' field> = 31". The process's AuditID is matched against the detail's ParentID
                ' column.
                Return MyBase.DataFieldName("ProcessID") & " = " & oParent.ProcessID.ToString & " And " & MyBase.DataFieldName("ParentID") & " = " & oParent.AuditID.ToString
            End Get
        End Property

        Protected Overrides Sub Add(row As DataRow)
            ' Wrapping each row in this namespace's Obj keeps the Item indexer's cast valid.
            MyBase.Add(New Obj(row))
        End Sub

        Friend Property ParentProcess() As NS_Audit_Transaction.Transaction.Process.Obj
            Get
                ' Process Obj sets this parent when it builds its ProcessDetails, and CType throws
                ' if any other type is stored.
                Return CType(Me.ParentObject, NS_Audit_Transaction.Transaction.Process.Obj)
            End Get
            Set(ByVal Value As NS_Audit_Transaction.Transaction.Process.Obj)
                Me.ParentObject = Value
            End Set
        End Property

        Protected Overrides Sub InitPropertyMappings()
            ' Base mappings come first, and the series, version and audit columns are added after
            ' them.
            MyBase.InitPropertyMappings()

            With Me.PropertyMappings
                .Add("SeriesID", "SeriesID")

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
