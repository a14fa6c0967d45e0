' Gives the InventoryProcess table its collection and item types, built on the shared material
' process classes. The collection limits rows to one material within one audit via its parent
' material, adds ProcessID to the derived fields, and wraps each row in this namespace's Obj. Obj
' adds the audit and period fields and ensures its process-detail collection is the inventory
' variant. InventoryProcessDetails returns that collection already typed, and ProcessDetail's
' ParentProcess uses this Obj's ProcessID and AuditID for its own filter.
Imports NS_Material

Namespace Process
Public Class Collection     
    Inherits NS_Material.Process.Collection

    ''' <summary>
    ''' DirectCast yields Nothing when no parent is stored and throws if the stored parent is some
    ''' other type.
    ''' </summary>
    Friend Property ParentMaterial As NS_Audit_Inventory.Inventory.Material.Obj
        Get
            ParentMaterial = DirectCast(ParentObject, NS_Audit_Inventory.Inventory.Material.Obj)
        End Get
        Set(ByVal Value As NS_Audit_Inventory.Inventory.Material.Obj)
            ParentObject = Value
        End Set
    End Property

    ''' <summary>
    ''' Without a parent the base criteria are used. Otherwise material 5 in audit 42 becomes
    ''' "&lt;material field&gt; = 5 And &lt;parent field&gt; = 42", with the audit matched through
    ''' ParentID.
    ''' </summary>
    Public Overrides ReadOnly Property ParentCriteria() As String
        Get
            If ParentMaterial Is Nothing Then Return MyBase.ParentCriteria
            With ParentMaterial
                Return DataFieldName("MaterialID") & " = " & .MaterialID.ToString() & " And " & DataFieldName("ParentID") & " = " & .AuditID.ToString()
            End With
        End Get
    End Property
    ''' <summary>
    ''' The CType relies on Add having created this namespace's Obj for every row.
    ''' </summary>
    Public ReadOnly Property Item(ByVal index As Integer) As NS_Audit_Inventory.Inventory.Process.Obj
        Get
            Item = CType(NSBaseItem(index), NS_Audit_Inventory.Inventory.Process.Obj)
        End Get
    End Property
    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "InventoryProcess"
        End Get
    End Property
    Public Overrides ReadOnly Property TableNames() As String
        Get
            Return "Inventoryprocess"
        End Get
    End Property
    ''' <summary>
    ''' Extends the base class's derived-field string with ProcessID.
    ''' </summary>
    Public Overrides ReadOnly Property DerivedFields() As String
        Get
            Return MyBase.DerivedFields & "ProcessID"
        End Get
    End Property
    ''' <summary>
    ''' Every loaded row becomes an inventory Obj, the type Item casts to.
    ''' </summary>
    Protected Overrides Sub Add(ByVal row As DataRow)
        Add(New Obj(row))
    End Sub
    ''' <summary>
    ''' The inherited mappings are set up first, then each audit column is mapped to the field of
    ''' the same name.
    ''' </summary>
    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()
        With PropertyMappings
            .Add("InventoryPeriodID", "InventoryPeriodID")
            .Add("ChangedByUserID", "ChangedByUserID")
            .Add("SystemDate", "SystemDate")
            .Add("ModType", "ModType")
            .Add("ParentID", "ParentID")
            .Add("AuditID", "AuditID")
        End With
    End Sub

End Class
Public Class Obj
    Inherits NS_Material.Process.Obj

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
    Public ReadOnly Property SystemDate() As Date
        Get
            SystemDate = CType(GetValue("SystemDate"), Date)
        End Get
    End Property
    ''' <summary>
    ''' Codes A, U and D are spelled out as ADD, UPDATE and DELETE; any other stored code gives an
    ''' empty string.
    ''' </summary>
    Public ReadOnly Property ModType() As String
        Get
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
            Return Convert.ToInt32(GetValue("ParentID"))
        End Get
    End Property
    ''' <summary>
    ''' Convert.ToInt32 gives 0 when the stored value is Nothing.
    ''' </summary>
    Public Property InventoryPeriodID() As Integer
        Get
            InventoryPeriodID = Convert.ToInt32(GetValue("InventoryPeriodID"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("InventoryPeriodID", Value)
        End Set
    End Property
    ''' <summary>
    ''' On first access the shared field is seeded with the inventory process-detail collection
    ''' before the base getter runs, and later accesses return the field directly.
    ''' </summary>
    Public Overrides ReadOnly Property ProcessDetails() As NS_Material.ProcessDetail.Collection
        Get
            If mvarProcessDetails Is Nothing Then
                mvarProcessDetails = New NS_Audit_Inventory.Inventory.ProcessDetail.Collection()
                Return MyBase.ProcessDetails
            Else
                Return mvarProcessDetails
            End If
        End Get
    End Property
    ''' <summary>
    ''' DirectCast throws InvalidCastException if ProcessDetails ever returns a collection of
    ''' another type.
    ''' </summary>
    Public ReadOnly Property InventoryProcessDetails() As NS_Audit_Inventory.Inventory.ProcessDetail.Collection
        Get
            Return DirectCast(ProcessDetails, NS_Audit_Inventory.Inventory.ProcessDetail.Collection)
        End Get
    End Property
End Class

End Namespace
