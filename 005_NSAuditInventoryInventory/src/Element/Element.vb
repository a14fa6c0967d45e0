Namespace Element
''' <summary>
''' Audit history of the elements of one audited inventory material, from the InventoryElement
''' table.
''' </summary>
Public Class Collection
    Inherits NS_Material.Element.Collection

    Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As NS_Audit_Inventory.Inventory.Element.Obj
        Get
            Item = CType(NSBaseItem(index), NS_Audit_Inventory.Inventory.Element.Obj)
        End Get
    End Property
    ''' <summary>
    ''' Without a parent material the base filter applies. With one, rows must match its
    ''' MaterialID and have its AuditID as ParentID: "MaterialID = 10 And ParentID = 42".
    ''' </summary>
    Public Overrides ReadOnly Property ParentCriteria() As String
        Get
            If ParentMaterial Is Nothing Then Return MyBase.ParentCriteria
            With ParentMaterial
                Return DataFieldName("MaterialID") & " = " & .MaterialID.ToString() & " And " & DataFieldName("ParentID") & " = " & .AuditID.ToString()
            End With
        End Get
    End Property
    Friend Shadows Property ParentMaterial() As NS_Audit_Inventory.Inventory.Material.Obj
        Get
            Return DirectCast(ParentObject, NS_Audit_Inventory.Inventory.Material.Obj)
        End Get
        Set(ByVal Value As NS_Audit_Inventory.Inventory.Material.Obj)
            ParentObject = Value
        End Set
    End Property
    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "InventoryElement"
        End Get
    End Property
    Public Overrides ReadOnly Property TableNames() As String
        Get
            Return "InventoryElement, InventoryIsotope"
        End Get
    End Property
    Protected Overrides Sub Add(ByVal row As DataRow)
        MyBase.Add(New Obj(row))
    End Sub
    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()
        With PropertyMappings
            .Add("ChangedByUserID", "ChangedByUserID")
            .Add("SystemDate", "SystemDate")
            .Add("ModType", "ModType")
            .Add("ParentID", "ParentID")
            .Add("AuditID", "AuditID")
        End With
    End Sub
End Class

''' <summary>
''' One audited inventory element row; its isotopes are the audit isotopes of this row.
''' </summary>
Public Class Obj
    Inherits NS_Material.Element.Obj

    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    Public ReadOnly Property AuditID() As Integer
        Get
            AuditID = Convert.ToInt32(GetValue("AuditID"))
        End Get
    End Property
    Public ReadOnly Property ChangedByUserID() As String
        Get
            ChangedByUserID = Convert.ToString(GetValue("ChangedByUserID"))
        End Get
    End Property
    Public ReadOnly Property SystemDate() As Date
        Get
            SystemDate = CType(GetValue("SystemDate"), Date)
        End Get
    End Property
    Public ReadOnly Property ModType() As String
        Get
            ' Codes other than A, U and D yield an empty string.
            ModType = ""
            Select Case GetValue("ModType").ToString()
                Case "A"
                    ModType = "ADD"
                Case "U"
                    ModType = "UPDATE"
                Case "D"
                    ModType = "DELETE"
            End Select
        End Get
    End Property
    Public ReadOnly Property ParentID() As Integer
        Get
            ParentID = Convert.ToInt32(GetValue("ParentID"))
        End Get
    End Property
    ''' <summary>
    ''' The field is seeded with the audit collection before the base getter runs, so the base
    ''' wires and filters the audit isotopes.
    ''' </summary>
    Public Overrides ReadOnly Property Isotopes() As NS_Material.Isotope.Collection
        Get
            If mvarIsotopes Is Nothing Then
                mvarIsotopes = New NS_Audit_Inventory.Inventory.Isotope.Collection
                Return MyBase.Isotopes
            End If
            Return mvarIsotopes
        End Get
    End Property
    Public ReadOnly Property InventoryIsotopes() As NS_Audit_Inventory.Inventory.Isotope.Collection
        Get
            Return CType(Isotopes, NS_Audit_Inventory.Inventory.Isotope.Collection)
        End Get
    End Property
End Class

End Namespace
