Namespace ConciseNotes288Data
''' <summary>
''' Concise notes of one 288 transaction line, filtered on that line's VersionID.
''' </summary>
Public Class Collection

    Inherits NS_IAEA.IAEA.ConciseNotes.Collection


    '''	<summary>
    ''' Overridden ParentCriteria property to add a parent key
    '''	</summary>
    ''' <value>A string value representing the parent critera</value>
    ''' <remarks>
    ''' This is used for setting the dataview criteria on the parent
    ''' key value
    ''' </remarks>
    Public Overrides ReadOnly Property ParentCriteria() As String
        Get
            ' Without a header there is no key to filter on, so the base criteria apply.
            If Me.ParentHeader Is Nothing Then
                Return MyBase.ParentCriteria
            End If
            ' Builds e.g. "VersionID = 42", taking the column name from DataFieldName. A DBNull
            ' VersionID on the parent yields "= 0".
            Return Me.DataFieldName("VersionID") & " = " & _
                IIf(ParentObject.GetValue("VersionID") Is DBNull.Value, 0, ParentHeader.VersionID).ToString
        End Get
    End Property
    '''	<summary>
    ''' Property for ParentHeader Object
    '''	</summary>
    ''' <value>An Obj object</value>
    ''' <remarks>
    ''' This property returns an transaction Obj object
    ''' </remarks>
    Public Property ParentHeader() As IAEA.IAEA288Data.Obj
        Get
            ' Throws InvalidCastException when ParentObject is some other type.
            Return CType(ParentObject, IAEA.IAEA288Data.Obj)
        End Get
        Set(ByVal Value As IAEA.IAEA288Data.Obj)
            ParentObject = Value
        End Set
    End Property

    '''	<summary>
    ''' Added for LSNameValueCollection
    '''	</summary>
    ''' <value>An Obj object</value>
    ''' <remarks>
    ''' Readonly Property to return item at the index parameter
    '''	</remarks>
    Public Shadows ReadOnly Property Item(ByVal Index As Integer) As Obj
        Get
            Return CType(MyBase.BaseItem(Index), Obj)
        End Get
    End Property
    '''	<summary>
    ''' Overridden method to add a Obj
    '''	</summary>
    '''	<remarks>
    ''' Overridden method because the default implemenation
    ''' instantiates a BaseObj object
    '''	</remarks>
    Protected Overrides Sub Add(ByVal row As DataRow)
        ' Wraps each row in this namespace's Obj so the cast in Item succeeds.
        MyBase.Add(New Obj(row))
    End Sub
    '''	<summary>
    ''' Overridden method to add a null Obj
    '''	</summary>
    '''	<remarks>
    '''	</remarks>
    Public Overrides Sub AddNullEntry()
        MyBase.Add(New Obj)
    End Sub

End Class
End Namespace
