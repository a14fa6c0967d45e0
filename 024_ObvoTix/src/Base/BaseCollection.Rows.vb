Namespace Base
    Partial Public MustInherit Class BaseCollection

        ''' <summary>
        ''' Wraps one DataRow of Table in the collection's own object type and adds it
        ''' (Populate, AddDefault, Graft and GenerateSubset call it).
        ''' </summary>
        Protected MustOverride Sub Add(ByVal row As DataRow)

        Protected ReadOnly Property Item(ByVal index As Integer) As BaseObject
            Get
                Return BaseItem(index)
            End Get
        End Property

    End Class
End Namespace
