' Holds the audit isotope records for one transaction element, read from the TransactionIsotope
' table. Add wraps each row in Obj for the typed indexer. ParentCriteria narrows the rows to the
' parent element's id and audit id. InitPropertyMappings adds IsotopeLOE, IsotopeWeightPercent and
' the audit columns.
Namespace Isotope
    Public Class Collection : Inherits NS_Material.Isotope.Collection

        Public Sub New()
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As NS_Audit_Transaction.Transaction.Isotope.Obj
            Get
                Return CType(MyBase.NSBaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "TransactionIsotope"
            End Get
        End Property

        Public Overrides ReadOnly Property TableNames() As String
            Get
                Return "TransactionIsotope"
            End Get
        End Property

        Public Overrides ReadOnly Property ParentCriteria() As String
            Get
                ' With no element attached, the base criteria are used unchanged.
                If Me.ParentElement Is Nothing Then Return MyBase.ParentCriteria

                Dim oParent As NS_Audit_Transaction.Transaction.Element.Obj = Me.ParentElement
                ' Example: ElementID 5 and AuditID 12 give "<ElementID field> = 5 And <ParentID
                ' field> = 12". The element's AuditID is matched against the isotope's ParentID
                ' column.
                Return MyBase.DataFieldName("ElementID") & " = " & oParent.ElementID.ToString & " And " & MyBase.DataFieldName("ParentID") & " = " & oParent.AuditID.ToString
            End Get
        End Property

        Friend Property ParentElement() As NS_Audit_Transaction.Transaction.Element.Obj
            Get
                ' CType throws InvalidCastException if ParentObject is not an audit element Obj.
                Return CType(Me.ParentObject, NS_Audit_Transaction.Transaction.Element.Obj)
            End Get
            Set(ByVal Value As NS_Audit_Transaction.Transaction.Element.Obj)
                Me.ParentObject = Value
            End Set
        End Property

        Protected Overrides Sub Add(ByVal row As DataRow)
            ' Wrapping each row in this namespace's Obj keeps the Item indexer's cast valid.
            MyBase.Add(New Obj(row))

        End Sub

        Protected Overrides Sub InitPropertyMappings()
            ' Base mappings come first, and the isotope-specific and audit columns are added after
            ' them.
            MyBase.InitPropertyMappings()

            With Me.PropertyMappings
                .Add("IsotopeLOE", "IsotopeLOE")
                .Add("IsotopeWeightPercent", "IsotopeWeightPercent")
                .Add("AuditID", "AuditID")
                .Add("ChangedByUserID", "ChangedByUserID")
                .Add("SystemDate", "SystemDate")
                .Add("ModType", "ModType")
                .Add("ParentID", "ParentID")

            End With
        End Sub
    End Class
End Namespace
