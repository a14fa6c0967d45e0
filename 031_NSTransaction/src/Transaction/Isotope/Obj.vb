' One isotope of a transaction element. Each change to MaterialType, IsotopeWeight or
' IsotopeWeightPercent stores the value, then recomputes the NRCCode of the material two levels
' up. The walk goes from isotope to element, from element to its collection, and from that
' collection to its material. SetNRCCode gathers the material's UseCode, this MaterialType, the
' element weight and both isotope weights, and passes them to
' TransactionRulesBase.GetGenericUseCode, which produces the code.
Imports ObvoTix.Base
Imports RalraLor.RalraLor
Imports NS_BusinessLogic
Imports NS_Material.MaterialGeneral
Imports NS_Utility.NSUtility

Namespace Transaction.Isotope
    Public Class Obj : Inherits NS_Material.Isotope.Obj
        ''' <summary>
        ''' Each isotope owns its own rules instance, created together with the object.
        ''' </summary>
        Protected mvarTransactionRulesBase As New TransactionRulesBase
        Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub
        Sub New()
            MyBase.New()
        End Sub
        Public Overrides Property MaterialType As String
            Get
                Return Convert.ToString(GetValue("MaterialType"))
            End Get
            Set(ByVal Value As String)
                ' Stored trimmed and upper-cased, so " ab " becomes "AB". The value is stored
                ' before the code is recomputed, so SetNRCCode sees it.
                SetValue("MaterialType", Value.Trim.ToUpper)
                CType(CType(CType(MyParentObj, NS_Transaction.Transaction.Element.Obj).MyParent, BaseCollection).ParentObject, NS_Transaction.Transaction.Material.Obj).NRCCode = SetNRCCode()
            End Set
        End Property
        Public Property IsotopeWeight As NullableDouble
            Get
                ' An unset weight reads as 0, and a null value written is stored as 0, so
                ' SetNRCCode always gets a number.
                If GetValue("IsotopeWeight") Is DBNull.Value Then Return New NullableDouble(0)
                Return New NullableDouble(Convert.ToDouble(GetValue("IsotopeWeight")))
            End Get
            Set(ByVal Value As NullableDouble)
                If Value.IsNull Then
                    SetValue("IsotopeWeight", 0)
                Else
                    SetValue("IsotopeWeight", Value.Value)
                End If
                CType(CType(CType(MyParentObj, NS_Transaction.Transaction.Element.Obj).MyParent, BaseCollection).ParentObject, NS_Transaction.Transaction.Material.Obj).NRCCode = SetNRCCode()
            End Set
        End Property
        Public Property IsotopeWeightPercent As NullableDouble
            Get
                If GetValue("IsotopeWeightPercent") Is DBNull.Value Then Return New NullableDouble(0)
                Return New NullableDouble(Convert.ToDouble(GetValue("IsotopeWeightPercent")))
            End Get
            Set(ByVal Value As NullableDouble)
                If Value.IsNull Then
                    SetValue("IsotopeWeightPercent", 0)
                Else
                    SetValue("IsotopeWeightPercent", Value.Value)
                End If
                CType(CType(CType(MyParentObj, NS_Transaction.Transaction.Element.Obj).MyParent, BaseCollection).ParentObject, NS_Transaction.Transaction.Material.Obj).NRCCode = SetNRCCode()
            End Set
        End Property
        ''' <summary>
        ''' The three weights are converted to Decimal for the rule. The element weight comes
        ''' through Parent.ParentObject as NS_Material.Element.Obj, while the material is reached
        ''' through MyParentObj and the element's collection.
        ''' </summary>
        Public Function SetNRCCode() As String
            Dim parentElement As Transaction.Element.Obj = CType(MyParentObj, Transaction.Element.Obj)
            Dim parentMaterial As Transaction.Material.Obj = CType(CType(parentElement.MyParent, BaseCollection).ParentObject, Transaction.Material.Obj)
            Dim useCode As String = parentMaterial.UseCode
            Dim materialTypeValue As String = MaterialType
            Dim elementWeight As Decimal = CDec(CType(MyBase.Parent.ParentObject, NS_Material.Element.Obj).ElementWeight.Value)
            Dim isotopeWeightValue As Decimal = CDec(IsotopeWeight.Value)
            Dim isotopeWeightPercentValue As Decimal = CDec(IsotopeWeightPercent.Value)
            Return mvarTransactionRulesBase.GetGenericUseCode(useCode, materialTypeValue, elementWeight, isotopeWeightValue, isotopeWeightPercentValue)
        End Function

    End Class
End Namespace
