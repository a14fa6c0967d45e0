' One element of a transaction material, adding ElementWeight and a typed view of its isotopes.
' Setting ElementWeight recomputes the owning material's NRCCode. It does this through the first
' isotope's SetNRCCode, which reads the element weight together with the isotope weights.
Imports ObvoTix.Base
Imports NS_Material.MaterialGeneral
Imports NS_Transaction.Transaction

Namespace Transaction.Element
    Public Class Obj : Inherits NS_Material.Element.Obj
        Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub
        Sub New()
            MyBase.New()
        End Sub
        Public Property ElementWeight As NullableDouble
            Get
                ' An unset weight reads as 0 rather than DBNull. A null value written is stored as
                ' 0, so reads and writes agree.
                If GetValue("ElementWeight") Is DBNull.Value Then Return New NullableDouble(0)
                Return New NullableDouble(Convert.ToDouble(GetValue("ElementWeight")))
            End Get
            Set(ByVal Value As NullableDouble)
                If Value.IsNull Then
                    SetValue("ElementWeight", 0)
                Else
                    SetValue("ElementWeight", Value.Value)
                End If
                ' The weight is stored first so SetNRCCode reads the new value. This needs at
                ' least one isotope and needs MyParentObj to be a Material.Obj.
                CType(MyParentObj, NS_Transaction.Transaction.Material.Obj).NRCCode = TransactionIsotopes(0).SetNRCCode
            End Set
        End Property
        ''' <summary>
        ''' Creates the transaction isotope collection on first use and keeps it in mvarIsotopes.
        ''' </summary>
        Public Overrides ReadOnly Property Isotopes As NS_Material.Isotope.Collection
            Get
                If mvarIsotopes Is Nothing Then
                    mvarIsotopes = New NS_Transaction.Transaction.Isotope.Collection
                    Return MyBase.Isotopes
                Else
                    Return mvarIsotopes
                End If
            End Get
        End Property
        Public ReadOnly Property TransactionIsotopes As NS_Transaction.Transaction.Isotope.Collection
            Get
                Return CType(Isotopes, NS_Transaction.Transaction.Isotope.Collection)
            End Get
        End Property
    End Class
End Namespace
