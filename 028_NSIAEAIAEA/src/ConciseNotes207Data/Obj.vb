Namespace ConciseNotes207Data
''' <summary>
''' One concise note of a 207 transaction line.
''' </summary>
Public Class Obj

    Inherits NS_IAEA.IAEA.ConciseNotes.Obj

    '''	<summary>
    ''' Constructor from a data row
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub
    '''	<summary>
    ''' Empty constructor for LSNameValueCollection
    '''	</summary>
    ''' <remarks>
    ''' Added for the LSNameValueCollection
    ''' </remarks>
    Public Sub New()
        MyBase.New()
    End Sub
    '''	<summary>
    ''' Property for the parent transaction object
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Protected Overrides ReadOnly Property MyParentObj() As LSInterface.IGridObject
        Get
            ' The owner is the transaction Obj set as ParentObject on this note's collection. Any
            ' other type throws InvalidCastException.
            Return CType(MyBase.Parent.ParentObject, IAEA.IAEA207Data.Obj)
        End Get
    End Property

End Class
End Namespace
