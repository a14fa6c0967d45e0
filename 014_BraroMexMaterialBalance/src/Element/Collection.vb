' Typed collection of the material-balance elements under one material. It wraps loaded rows as
' this project's Element.Obj and narrows the shared data to the owning material's ID. The owning
' material is kept in the base ParentObject and exposed through ParentMaterial. ParentCriteria,
' Item and the Add overrides therefore all rely on the base class for storage and row loading.
Namespace Element
    Public Class Collection
        Inherits NS_Material.Element.Collection

        Friend Property ParentMaterial() As Material.Obj
            Get
                Return DirectCast(MyBase.ParentObject, Material.Obj)
            End Get
            Set(ByVal Value As Material.Obj)
                MyBase.ParentObject = Value
            End Set
        End Property

        ''' <summary>
        ''' With a parent set, the filter uses the parent's key: MaterialID 17 gives the column name
        ''' from DataFieldName followed by " = 17". With no parent, the base criteria apply.
        ''' </summary>
        Public Overrides ReadOnly Property ParentCriteria() As String
            Get
                If ParentMaterial Is Nothing Then
                    Return MyBase.ParentCriteria
                Else
                    With ParentMaterial
                        Return DataFieldName("MaterialID") & " = " & .MaterialID
                    End With
                End If

            End Get
        End Property
        ''' <summary>
        ''' The Add override and AddNullEntry both store Element.Obj, so this cast holds for the
        ''' rows they create.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Return DirectCast(NSBaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "MaterialBalanceElement"
            End Get
        End Property

        ''' <summary>
        ''' The isotope table is listed too, because each element carries its own isotope
        ''' collection.
        ''' </summary>
        Public Overrides ReadOnly Property TableNames() As String
            Get
                Return "MaterialBalanceElement, MaterialBalanceIsotope"
            End Get
        End Property

        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New Obj(row))
        End Sub

        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
        End Sub

        ''' <summary>
        ''' Appends an unbound element as the null entry, keeping Item's cast valid.
        ''' </summary>
        Public Overrides Sub AddNullEntry()
            MyBase.Add(New Obj)
        End Sub

        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With Me.PropertyMappings
            End With
        End Sub

    End Class
End Namespace
