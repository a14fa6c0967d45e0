''' <summary>
''' The errors and warnings gathered by a collection, a grid or a form, in the order they were
''' written. Utility.WriteError/WriteWarning add to it; ErrorForm shows it.
''' </summary>
<Serializable()> Public Class Collection
    Inherits System.Collections.CollectionBase

    Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return CType(List(index), Obj)
        End Get
    End Property

    Public Function Add(ByVal source As String, ByVal message As String, ByVal index As Integer) As Obj
        Dim entry As New Obj(source, message, index)
        List.Add(entry)
        Return entry
    End Function
End Class
