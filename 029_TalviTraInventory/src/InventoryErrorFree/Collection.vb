' Wraps each data row of the report-date collection in an InventoryErrorFree.Obj, and maps the
' ProcessCode and ProcessID columns so each item can expose the process it refers to.
Namespace InventoryErrorFree
Public Class Collection
    Inherits TalviTra.Inventory.ReportDate.Collection

    Overloads ReadOnly Property Item(ByVal Index As Integer) As Obj
        Get
            Return MyBase.BaseItem(Index)
        End Get
    End Property

    ''' <summary>
    ''' Each incoming row becomes a typed Obj before the base collection stores it.
    ''' </summary>
    Protected Overloads Overrides Sub Add(ByVal row As System.Data.DataRow)
        MyBase.Add(New Obj(row))
    End Sub

    Public Overrides Sub AddNullEntry()
        Add(New Obj)
    End Sub

    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()

        With PropertyMappings
            .Add("ProcessCode", "ProcessCode")
            .Add("ProcessID", "ProcessID")
        End With
    End Sub
End Class
End Namespace
