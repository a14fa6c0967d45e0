' Holds the isotopes of one transaction element, returned as Isotope.Obj and read from
' TransactionIsotope. New default isotopes start with IsotopeLOE and IsotopeWeightPercent at zero.
' Both fields are added to the base mappings so they reach the table.
Imports ObvoTix.Base
Imports RalraLor.RalraLor
Imports RalraLor.Object
Imports NS_Base.NSBase
Imports NS_Material.MaterialGeneral
Imports NS_Transaction.Transaction

Namespace Transaction.Isotope
    Public Class Collection : Inherits NS_Material.Isotope.Collection
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As NS_Transaction.Transaction.Isotope.Obj
            Get
                Return CType(MyBase.NSBaseItem(index), NS_Transaction.Transaction.Isotope.Obj)
            End Get
        End Property
        Public Overrides ReadOnly Property TableName As String
            Get
                Return "TransactionIsotope"
            End Get
        End Property
        Public Overrides ReadOnly Property TableNames As String
            Get
                Return "TransactionIsotope"
            End Get
        End Property
        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New NS_Transaction.Transaction.Isotope.Obj(row))
        End Sub
        ''' <summary>
        ''' Count - 1 is the entry the base just appended, and both values start as
        ''' NullableDouble(0) rather than unset. Setting IsotopeWeightPercent runs its setter, which
        ''' walks up to the owning material to recompute NRCCode. The new isotope must therefore
        ''' already sit under an element and a material.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
            With Item(Count - 1)
                .IsotopeLOE = New NullableDouble(0)
                .IsotopeWeightPercent = New NullableDouble(0)
            End With
        End Sub
        Public Overrides Sub AddNullEntry()
            MyBase.Add(New NS_Transaction.Transaction.Isotope.Obj)
        End Sub
        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                .Add("IsotopeLOE", "IsotopeLOE")
                .Add("IsotopeWeightPercent", "IsotopeWeightPercent") 'this element is exists only in transaction.
            End With
        End Sub
    End Class
End Namespace
