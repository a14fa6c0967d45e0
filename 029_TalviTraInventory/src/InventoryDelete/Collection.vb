' Wraps each data row of the report-date collection in an InventoryDelete.Obj and adds a
' DeleteInventory column mapping, so rows can be listed and marked for deletion.
Namespace InventoryDelete
Public Class Collection
    Inherits TalviTra.Inventory.ReportDate.Collection

    Overloads ReadOnly Property Item(ByVal Index As Integer) As Obj
        Get
            Return MyBase.BaseItem(Index)
        End Get
    End Property

    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
        MyBase.Add(New Obj(row))
    End Sub


    ''' <summary>
    ''' Placeholder entries use the parameterless Obj constructor rather than a data row.
    ''' </summary>
    Public Overrides Sub AddNullEntry()
        Add(New Obj)
    End Sub

    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()

        With PropertyMappings
            .Add("DeleteInventory", "DeleteInventory")

        End With
    End Sub
End Class
End Namespace
