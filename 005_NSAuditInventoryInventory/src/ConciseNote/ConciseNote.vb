' Gives the InventoryConciseNotes table its collection and item types, built on the shared
' material concise-note classes and extended with audit columns. The collection narrows its rows
' to one inventory period and one audit, taking both from its parent material. It also wraps every
' loaded row in this namespace's Obj and adds the audit column mappings after the inherited ones.
' Obj exposes those columns read-only, except the writable period, and spells out the stored
' one-letter change code.
Imports NS_Material

Namespace ConciseNote
Public Class Collection    
    Inherits NS_Material.ConciseNote.Collection

    ''' <summary>
    ''' With no parent material the base criteria apply. Otherwise the filter pairs the parent's
    ''' period with the parent's AuditID, which is matched against this table's ParentID. For
    ''' example, period 3 and audit 42 give "&lt;period field&gt; = 3 And &lt;parent field&gt; = 42"
    ''' after DataFieldName maps the names.
    ''' </summary>
    Public Overrides ReadOnly Property ParentCriteria As String
        Get
            If ParentMaterial Is Nothing Then Return MyBase.ParentCriteria
            With ParentMaterial
                Return DataFieldName("InventoryPeriodID") & " = " & .InventoryPeriodID.ToString() & " And " & DataFieldName("ParentID") & " = " & .AuditID.ToString()
            End With
        End Get
    End Property
    ''' <summary>
    ''' Typed view of the base ParentObject. DirectCast passes Nothing through, which ParentCriteria
    ''' checks for, but throws if a parent of another type was stored.
    ''' </summary>
    Friend Property ParentMaterial As NS_Audit_Inventory.Inventory.Material.Obj
        Get
            Return DirectCast(ParentObject, NS_Audit_Inventory.Inventory.Material.Obj)
        End Get
        Set(ByVal Value As NS_Audit_Inventory.Inventory.Material.Obj)
            ParentObject = Value
        End Set
    End Property
    ''' <summary>
    ''' The CType succeeds because Add wraps every row in this namespace's Obj.
    ''' </summary>
    Public ReadOnly Property Item(ByVal index As Integer) As NS_Audit_Inventory.Inventory.ConciseNote.Obj
        Get
            Item = CType(NSBaseItem(index), NS_Audit_Inventory.Inventory.ConciseNote.Obj)
        End Get
    End Property
    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "InventoryConciseNotes"
        End Get
    End Property
    Public Overrides ReadOnly Property TableNames() As String
        Get
            Return "InventoryConciseNotes"
        End Get
    End Property
    ''' <summary>
    ''' Each loaded row becomes an inventory Obj rather than the base item type, which Item depends
    ''' on.
    ''' </summary>
    Protected Overrides Sub Add(ByVal row As DataRow)
        Add(New Obj(row))
    End Sub
    ''' <summary>
    ''' The base mappings are added first so the inherited fields stay mapped, and each audit column
    ''' maps to a field of the same name.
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
    Inherits NS_Material.ConciseNote.Obj

    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Convert.ToInt32 turns a Nothing value into 0.
    ''' </summary>
    Public Property InventoryPeriodID() As Integer
        Get
            InventoryPeriodID = Convert.ToInt32(GetValue("InventoryPeriodID"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("InventoryPeriodID", Value)
        End Set
    End Property
    Public ReadOnly Property AuditID() As Integer
        Get
            AuditID = Convert.ToInt32(GetValue("AuditID"))
        End Get
    End Property
    Public ReadOnly Property ChangedByUserID() As String
        Get
            ChangedByUserID = CType(GetValue("ChangedByUserID"), String)
        End Get
    End Property
    Public ReadOnly Property SystemDate() As Date
        Get
            SystemDate = CType(GetValue("SystemDate"), Date)
        End Get
    End Property
    ''' <summary>
    ''' Maps the stored codes A, U and D to ADD, UPDATE and DELETE; any other code gives an empty
    ''' string.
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
End Class

End Namespace
