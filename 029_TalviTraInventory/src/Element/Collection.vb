Imports NS_Base.NSBase
Imports NS_Material.Element

Namespace Element

''' <summary>
''' Elements of an inventory material. TableNames also lists InventoryIsotope for their isotopes.
''' </summary>
Public Class Collection
    Inherits NS_Material.Element.Collection

#Region " Class Level Variables "

#End Region

#Region " Private Properties "

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Shadows the base indexer to return the inventory Element.Obj, whose InventoryIsotopes gives
    ''' typed access to its isotopes.
    ''' </summary>
    Default Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return CType(NSBaseItem(index), Obj)
        End Get
    End Property

#End Region

#Region " Public Methods "

    Public Overrides ReadOnly Property TableName() As String

        Get
            Return "InventoryElement"
        End Get

    End Property

    ''' <summary>
    ''' Lists the isotope table as well as the element table, while TableName names only the element
    ''' table.
    ''' </summary>
    Public Overrides ReadOnly Property TableNames() As String

        Get
            Return "InventoryElement, InventoryIsotope"
        End Get

    End Property


    ''' <summary>
    ''' Wraps each loaded row in the inventory Obj so the typed Item cast succeeds.
    ''' </summary>
    Protected Overrides Sub Add(ByVal row As DataRow)

        MyBase.Add(New Obj(row))

    End Sub


    Public Overrides Sub AddDefault()

        ' No inventory-specific defaults are set; everything comes from the base class.
        MyBase.AddDefault()

    End Sub

    Public Overrides Sub AddNullEntry()

        ' Appends an Obj with no backing row.
        Call MyBase.Add(New Obj())

    End Sub

    Protected Overrides Sub InitPropertyMappings()

        MyBase.InitPropertyMappings()

        ' Adds no mappings of its own, so PropertyMappings holds only what the base call put
        ' there.
        With PropertyMappings
        End With

    End Sub

#End Region

End Class
End Namespace
