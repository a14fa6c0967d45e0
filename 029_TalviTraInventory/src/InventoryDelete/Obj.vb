' Represents a report-date row that can be marked for deletion; every row is editable.
Namespace InventoryDelete
Public Class Obj
    Inherits TalviTra.Inventory.ReportDate.Obj

    Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    Sub New()
        MyBase.New()
    End Sub

    Public Overrides ReadOnly Property Editable() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Backing field for DeleteInventory; it is held on the object and not written through
    ''' SetValue.
    ''' </summary>
    Private mvarClose As Boolean
    Public Property DeleteInventory() As Boolean
        Get
            Return mvarClose
        End Get
        Set(ByVal Value As Boolean)
            mvarClose = Value
        End Set
    End Property
End Class
End Namespace
