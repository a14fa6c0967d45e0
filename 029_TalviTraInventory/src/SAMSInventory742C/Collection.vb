' Extends the inventory material collection with an Obj type that carries print and address data.
' It maps the Print, address and GMaterialType columns on top of the base mappings, and wraps each
' data row in that Obj.
Namespace SAMSInventory742C
Public Class Collection
    Inherits TalviTra.Inventory.Material.Collection


    Overloads ReadOnly Property Item(ByVal Index As Integer) As Obj
        Get
            Return MyBase.BaseItem(Index)
        End Get
    End Property


    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
        MyBase.Add(New Obj(row))
    End Sub

    Public Overrides Sub AddNullEntry()
        ' The base null-entry logic runs first, and then a parameterless Obj is appended here.
        MyBase.AddNullEntry()
        Add(New Obj)
    End Sub

    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()

        With PropertyMappings
            ' These mappings extend those already set by MyBase.InitPropertyMappings.
            .Add("Print", "Print")
            .Add("StreetAddress", "StreetAddress")
            .Add("City", "City")
            .Add("StateCode", "StateCode")
            .Add("Zip", "Zip")
            .Add("GMaterialType", "GMaterialType")
        End With
    End Sub

End Class

End Namespace
