' Holds the elements under a transaction material, returned as Element.Obj and read from
' TransactionElement. TableNames also lists TransactionIsotope alongside it. New default elements
' start with ElementLOE at zero, and ElementLOE is added to the base property mappings.
Imports ObvoTix.Base
Imports RalraLor.RalraLor
Imports RalraLor.Object
Imports NS_Base.NSBase
Imports NS_Material.MaterialGeneral
Imports NS_Transaction.Transaction

Namespace Transaction.Element
    Public Class Collection : Inherits NS_Material.Element.Collection
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As NS_Transaction.Transaction.Element.Obj
            Get
                Return CType(MyBase.NSBaseItem(index), NS_Transaction.Transaction.Element.Obj)
            End Get
        End Property
        Public Overrides ReadOnly Property TableName As String
            Get
                Return "TransactionElement"
            End Get
        End Property
        Public Overrides ReadOnly Property TableNames As String
            Get
                Return "TransactionElement, TransactionIsotope"
            End Get
        End Property
        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New NS_Transaction.Transaction.Element.Obj(row))
        End Sub
        ''' <summary>
        ''' Expects the base to append the new element last, so Count - 1 picks it. ElementLOE then
        ''' starts as 0 instead of unset.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
            With Me.Item(Me.Count - 1)
                .ElementLOE = New NullableDouble(0)
            End With
        End Sub
        Public Overrides Sub AddNullEntry()
            MyBase.Add(New NS_Transaction.Transaction.Element.Obj)
        End Sub
        ''' <summary>
        ''' ElementLOE maps to the same-named column, in addition to the base mappings.
        ''' </summary>
        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With MyBase.PropertyMappings
                .Add("ElementLOE", "ElementLOE")
            End With
        End Sub
    End Class
End Namespace
