' Material-balance element that swaps in this project's isotope collection type and takes its
' editability from MyParentObj instead of storing its own.
Imports NS_Material

Namespace Element
    Public Class Obj
        Inherits NS_Material.Element.Obj

        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub
        Public Overrides ReadOnly Property Isotopes() As NS_Material.Isotope.Collection
            Get
                ' On first access the typed Isotope.Collection is stored in the shared field and
                ' the base getter produces the result. Later calls return the stored collection,
                ' which lets MaterialBalanceIsotopes cast it to the derived type.
                If mvarIsotopes Is Nothing Then
                    mvarIsotopes = New Isotope.Collection
                    Return MyBase.Isotopes
                Else
                    Return mvarIsotopes
                End If
            End Get
        End Property

        Public ReadOnly Property MaterialBalanceIsotopes() As Isotope.Collection
            Get
                Return CType(Isotopes, Isotope.Collection)
            End Get
        End Property


        Public Overrides ReadOnly Property Editable() As Boolean
            Get
                Return MyParentObj.Editable
            End Get
        End Property
        Public ReadOnly Property MyParent() As Collection
            Get
                Return DirectCast(Parent, Collection)
            End Get
        End Property
    End Class
End Namespace
