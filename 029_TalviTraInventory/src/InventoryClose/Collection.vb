' Wraps each data row of the report-date collection in an InventoryClose.Obj, and adds column
' mappings for the category and period-error values that those items read and write through
' GetValue and SetValue.
Namespace InventoryClose
Public Class Collection
    Inherits TalviTra.Inventory.ReportDate.Collection

    ''' <summary>
    ''' Returns the base item cast to Obj; both add paths in this class store Obj instances.
    ''' </summary>
    Overloads ReadOnly Property Item(ByVal Index As Integer) As Obj
        Get
            Return MyBase.BaseItem(Index)
        End Get
    End Property

    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
        MyBase.Add(New Obj(row))
    End Sub

    Public Overrides Sub AddNullEntry()
        Add(New Obj)
    End Sub

    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()

        With PropertyMappings
            .Add("RISCategory", "RISCategory")
            .Add("PeriodHasErrors", "PeriodHasErrors")

        End With
    End Sub

End Class
End Namespace
