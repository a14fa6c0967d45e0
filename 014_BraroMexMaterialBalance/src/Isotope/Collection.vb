' Typed collection of the isotopes that belong to one element. It wraps loaded rows as
' Isotope.Obj, narrows the shared data to the owning element through ParentCriteria and reads only
' from the isotope table. The owning element is kept in the base ParentObject and exposed through
' ParentElement.
Namespace Isotope
    Public Class Collection
        Inherits NS_Material.Isotope.Collection

        Friend Property ParentElement() As Element.Obj
            Get
                Return DirectCast(MyBase.ParentObject, Element.Obj)
            End Get
            Set(ByVal Value As Element.Obj)
                MyBase.ParentObject = Value
            End Set
        End Property

        ''' <summary>
        ''' Yields a filter such as the mapped ElementID column followed by " = 5" for element 5.
        ''' With no owning element, the base criteria are used instead.
        ''' </summary>
        Public Overrides ReadOnly Property ParentCriteria() As String
            Get
                If ParentElement Is Nothing Then
                    Return MyBase.ParentCriteria
                Else
                    With ParentElement
                        Return DataFieldName("ElementID") & " = " & .ElementID
                    End With
                End If

            End Get
        End Property

        ''' <summary>
        ''' The cast holds for items created by Add and AddNullEntry, since both store Isotope.Obj.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Return DirectCast(NSBaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "MaterialBalanceIsotope"
            End Get
        End Property

        Public Overrides ReadOnly Property TableNames() As String
            Get
                Return "MaterialBalanceIsotope"
            End Get
        End Property

        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New Obj(row))
        End Sub

        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
        End Sub

        ''' <summary>
        ''' Appends an unbound isotope as the null entry.
        ''' </summary>
        Public Overrides Sub AddNullEntry()
            MyBase.Add(New Obj)
        End Sub


        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
        End Sub
    End Class
End Namespace
