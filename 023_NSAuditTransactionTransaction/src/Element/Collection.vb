' Holds the audit element records for one transaction material. Rows are wrapped in Obj by Add and
' cast back by the Item indexer. ParentCriteria narrows the rows to the material's id and audit
' id. TableName gives only the element table, while TableNames lists the element table together
' with the isotope table.
Namespace Element
    Public Class Collection : Inherits NS_Material.Element.Collection

        Public Sub New()
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As NS_Audit_Transaction.Transaction.Element.Obj
            Get
                Return CType(MyBase.NSBaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "TransactionElement"
            End Get
        End Property
        Public Overrides ReadOnly Property TableNames() As String
            Get
                ' Unlike TableName, this names both the element table and the isotope table.
                Return "TransactionElement, TransactionIsotope"
            End Get
        End Property

        Public Overrides ReadOnly Property ParentCriteria() As String
            Get
                ' When no material is attached, the base criteria are used unchanged.
                If Me.ParentMaterial Is Nothing Then Return MyBase.ParentCriteria

                Dim oParent As NS_Audit_Transaction.Transaction.Material.Obj = Me.ParentMaterial
                ' Example: MaterialID 42 and AuditID 7 give "<MaterialID field> = 42 And <ParentID
                ' field> = 7". The element's ParentID column holds the material's AuditID.
                Return MyBase.DataFieldName("MaterialID") & " = " & oParent.MaterialID.ToString & " And " & MyBase.DataFieldName("ParentID") & " = " & oParent.AuditID.ToString
            End Get
        End Property

        Friend Property ParentMaterial() As NS_Audit_Transaction.Transaction.Material.Obj
            Get
                Return CType(Me.ParentObject, NS_Audit_Transaction.Transaction.Material.Obj)
            End Get
            Set(ByVal Value As NS_Audit_Transaction.Transaction.Material.Obj)
                Me.ParentObject = Value
            End Set
        End Property

        Protected Overrides Sub Add(ByVal row As DataRow)
            ' The Item indexer's cast relies on every row being wrapped in this namespace's Obj.
            MyBase.Add(New Obj(row))

        End Sub

        Protected Overrides Sub InitPropertyMappings()
            ' ElementLOE is mapped here alongside the audit columns.
            MyBase.InitPropertyMappings()

            With Me.PropertyMappings
                .Add("ElementLOE", "ElementLOE")
                .Add("AuditID", "AuditID")
                .Add("ChangedByUserID", "ChangedByUserID")
                .Add("SystemDate", "SystemDate")
                .Add("ModType", "ModType")
                .Add("ParentID", "ParentID")
            End With
        End Sub
    End Class
End Namespace
