Namespace NSBase

    ''' <summary>
    ''' The base of the NS business objects: one row of an NSBaseCollection.
    ''' </summary>
    <Serializable()> Public MustInherit Class NSBaseObject
        Inherits ObvoTix.Base.BaseObject

        Protected Sub New()
            MyBase.New()
        End Sub

        Protected Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        ''' <summary>
        ''' The collection the object belongs to (its Parent).
        ''' </summary>
        Public ReadOnly Property ParentObject() As ObvoTix.Base.BaseCollection
            Get
                Return Parent
            End Get
        End Property

    End Class

End Namespace
