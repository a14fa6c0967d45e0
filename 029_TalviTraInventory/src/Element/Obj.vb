Imports NS_Base.NSBase
Imports NS_Material.Element



Namespace Element
''' <summary>
''' Element record whose isotope collection is the inventory Isotope.Collection rather than the base
''' one.
''' </summary>
Public Class Obj
    Inherits NS_Material.Element.Obj

#Region " Class Level Variables "

#End Region

#Region " Constructors "

    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    Public Sub New()
    End Sub

#End Region

#Region " Private Properties "

#End Region

#Region " Public Properties "

    Public Overrides ReadOnly Property Isotopes() As NS_Material.Isotope.Collection

        Get
            ' Seeds the inherited field with the inventory Isotope.Collection before the base
            ' getter runs, so the cast in InventoryIsotopes holds.
            If mvarIsotopes Is Nothing Then
                mvarIsotopes = New Isotope.Collection
                Return MyBase.Isotopes
            Else
                ' Once the field is set, later calls return it directly without running the base
                ' getter.
                Return mvarIsotopes
            End If

        End Get

    End Property


    ''' <summary>
    ''' The cast throws InvalidCastException if mvarIsotopes already held another collection type
    ''' before the first Isotopes call.
    ''' </summary>
    Public ReadOnly Property InventoryIsotopes() As Isotope.Collection

        Get
            Return CType(Isotopes, Isotope.Collection)
        End Get

    End Property


#End Region

End Class
End Namespace
