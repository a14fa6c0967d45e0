Imports NS_Base.NSBase
Imports NS_Material.ConciseNote

Namespace ConciseNote
''' <summary>
''' Concise note record that adds InventoryPeriodID to the base note. The collection's parent
''' criteria and AddDefault read and set it.
''' </summary>
Public Class Obj
    Inherits NS_Material.ConciseNote.Obj

#Region " Class Level Variables "

#End Region

#Region " Constructors "

    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    ''' <summary>
    ''' Used by AddNullEntry for entries that have no DataRow.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region " Private Properties "

#End Region

#Region " Public Properties "

    Public Property InventoryPeriodID() As Integer
        Get
            ' If GetValue returns DBNull, Convert.ToInt32 throws InvalidCastException; Nothing
            ' gives 0.
            Return Convert.ToInt32(GetValue("InventoryPeriodID"))
        End Get

        Set(ByVal Value As Integer)
            ' Writes under the same name that the collection maps to its column in
            ' InitPropertyMappings.
            SetValue("InventoryPeriodID", Value)
        End Set
    End Property

#End Region

End Class
End Namespace
