' Isotope type for material-balance data, built either from a data row or unbound.
Namespace Isotope
    Public Class Obj
        Inherits NS_Material.Isotope.Obj
        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

    End Class
End Namespace
