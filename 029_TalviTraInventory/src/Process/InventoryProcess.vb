' Binds material process records to the InventoryProcess table and their details to the inventory
' detail collection. The collection filters its rows by the parent material's MaterialID. New
' entries are seeded from that material and from the run data of its parent. Each Obj adds an
' InventoryPeriodID column and replaces its detail collection with the inventory-specific one on
' first access.
Namespace Process
Public Class Collection
    Inherits NS_Material.Process.Collection

    Friend Property ParentMaterial() As Material.Obj
        Get
            Return ParentObject
        End Get
        Set(ByVal Value As Material.Obj)
            ParentObject = Value
        End Set
    End Property

    Public Overrides ReadOnly Property ParentCriteria() As String
        Get
            ' With no parent material, the base criteria are used unchanged.
            If ParentMaterial Is Nothing Then
                Return MyBase.ParentCriteria
            Else
                With ParentMaterial
                    ' DataFieldName maps the property to its column, so MaterialID 42 gives a
                    ' filter such as "MaterialID = 42".
                    Return DataFieldName("MaterialID") & " = " & .MaterialID
                End With
            End If
        End Get
    End Property

    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return MyBase.Item(index)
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

    Public Overrides ReadOnly Property DerivedFields() As String
        Get
            ' ProcessID is appended straight onto the base string with no separator.
            Return MyBase.DerivedFields & "ProcessID"
        End Get
    End Property

    Protected Overloads Overrides Sub Add(ByVal row As DataRow)
        MyBase.Add(New Obj(row))
    End Sub

    Public Overrides Sub AddDefault()
        ' The base call appends the new entry, so Count - 1 is the index of that entry.
        MyBase.AddDefault()
        ' ParentObject must be a Material.Obj whose MyParent has ProcessData set, because run
        ' number and work date are copied from it.
        With CType(ParentObject, Material.Obj)
            Item(Count - 1).InventoryPeriodID = .InventoryPeriodID
            Item(Count - 1).MaterialID = .MaterialID
            Item(Count - 1).RunNumber = ParentMaterial.MyParent.ProcessData.RunNumber
            Item(Count - 1).WorkDate = ParentMaterial.MyParent.ProcessData.WorkDate
            Item(Count - 1).ProcessCode = "A"
            ' The sequence number is the new count: the third process added gets 3.
            Item(Count - 1).SequenceNumber = Count()
        End With
    End Sub

    Public Overrides Sub AddNullEntry()
        Add(New Obj)
    End Sub

    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()

        With PropertyMappings
            .Add("InventoryPeriodID", "InventoryPeriodID")
        End With
    End Sub

End Class

Public Class Obj
    Inherits NS_Material.Process.Obj

    Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    Sub New()
        MyBase.New()
    End Sub

    Public Property InventoryPeriodID() As Integer
        Get
            Return Convert.ToInt32(GetValue("InventoryPeriodID"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("InventoryPeriodID", Value)
        End Set
    End Property

    Public Overrides ReadOnly Property ProcessDetails() As NS_Material.ProcessDetail.Collection
        Get
            ' On first access the field is filled with the inventory detail collection, and the
            ' base getter is then left to return it.
            If mvarProcessDetails Is Nothing Then
                mvarProcessDetails = New TalviTra.Inventory.ProcessDetail.Collection
                Return MyBase.ProcessDetails
            Else
                Return mvarProcessDetails
            End If
        End Get
    End Property

    ''' <summary>
    ''' Exposes the same detail collection under its inventory type; the cast relies on the field
    ''' having been filled by ProcessDetails above.
    ''' </summary>
    ReadOnly Property InventoryProcessDetails As TalviTra.Inventory.ProcessDetail.Collection
        Get
            Return ProcessDetails
        End Get
    End Property


End Class
End Namespace
