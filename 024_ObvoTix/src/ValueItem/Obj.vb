Imports ObvoTix.Base

Namespace ValueItem
    ''' <summary>
    ''' One Key/Value pair of a ValueItem.Collection.
    ''' </summary>
    Public NotInheritable Class Obj
        Inherits BaseObject

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Public Property Key() As String
            Get
                ' Without a row the key is kept in memory. Convert.ToString gives "" for Nothing
                ' or DBNull.
                Return Convert.ToString(GetValue("Key"))
            End Get
            Set(ByVal Value As String)
                ' SetValue skips a value equal to the current one, so the row only counts as
                ' changed on a real change.
                SetValue("Key", Value)
            End Set
        End Property

        Public Property Value() As String
            Get
                ' This reads the same way as Key, giving "" for a missing or null value.
                Return Convert.ToString(GetValue("Value"))
            End Get
            Set(ByVal Value As String)
                SetValue("Value", Value)
            End Set
        End Property
    End Class
End Namespace
