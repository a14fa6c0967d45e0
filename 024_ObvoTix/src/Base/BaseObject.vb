Imports LSInterface

Namespace Base

    ''' <summary>
    ''' One object of a BaseCollection over one DataRow of the collection's Table. Properties read
    ''' and write their column through GetValue/SetValue, by the property name that the
    ''' collection's PropertyMappings maps to a column. An object without a row (a null entry or
    ''' a value list entry) keeps its values in memory.
    ''' </summary>
    <Serializable()> Public MustInherit Class BaseObject
        Implements IGridObject, ITreeObject

        Private mvarRow As DataRow
        Private mvarParent As BaseCollection
        Private mvarIndex As Integer = -1
        Private mvarValues As Hashtable

        Protected Sub New()
        End Sub

        Protected Sub New(ByVal row As DataRow)
            mvarRow = row
        End Sub

        Public Property Parent() As BaseCollection
            Get
                Return mvarParent
            End Get
            Set(ByVal Value As BaseCollection)
                mvarParent = Value
            End Set
        End Property

        Public ReadOnly Property Row() As DataRow
            Get
                Return mvarRow
            End Get
        End Property

        ''' <summary>
        ''' The row's TableIndex: setting it writes the column too.
        ''' </summary>
        Public Property Index() As Integer
            Get
                Return mvarIndex
            End Get
            Set(ByVal Value As Integer)
                mvarIndex = Value
                If mvarRow IsNot Nothing Then mvarRow("TableIndex") = Value
            End Set
        End Property

        ''' <summary>
        ''' Sets Index from a row that already holds its TableIndex, without writing the row.
        ''' </summary>
        Public WriteOnly Property IndexPropertyOnly() As Integer
            Set(ByVal Value As Integer)
                mvarIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' A deleted row of the table is Deleted; a deleted new row is taken out of the table.
        ''' </summary>
        Public ReadOnly Property IsDeleted() As Boolean
            Get
                If mvarRow Is Nothing Then Return False
                Return mvarRow.RowState = DataRowState.Deleted OrElse mvarRow.RowState = DataRowState.Detached
            End Get
        End Property

        Public Overridable ReadOnly Property Editable() As Boolean Implements IGridObject.Editable
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Deletes the row, keeping a copy of its values in the collection's DeletedRows under its
        ''' TableIndex, so Filter can show it again and UnDelete can bring it back.
        ''' </summary>
        Public Overridable Sub Delete()
            If mvarRow Is Nothing OrElse IsDeleted Then Return
            Dim saved As DataRow = mvarRow.Table.NewRow
            saved.ItemArray = mvarRow.ItemArray
            If mvarParent IsNot Nothing Then mvarParent.DeletedRows(mvarIndex) = saved
            mvarRow.Delete()
        End Sub

        ''' <summary>
        ''' Brings a deleted row back with the values it had when deleted.
        ''' </summary>
        Public Overridable Sub UnDelete()
            If Not IsDeleted Then Return
            Dim saved As DataRow = Nothing
            If mvarParent IsNot Nothing Then saved = CType(mvarParent.DeletedRows(mvarIndex), DataRow)
            If mvarRow.RowState = DataRowState.Deleted Then
                mvarRow.RejectChanges()
                If saved IsNot Nothing Then mvarRow.ItemArray = saved.ItemArray
            ElseIf saved IsNot Nothing Then
                ' A new row left the table when it was deleted: it goes back as a new row.
                Dim table As DataTable = mvarParent.Table
                mvarRow = table.NewRow
                mvarRow.ItemArray = saved.ItemArray
                table.Rows.Add(mvarRow)
            End If
            If mvarParent IsNot Nothing Then mvarParent.DeletedRows.Remove(mvarIndex)
        End Sub

        ''' <summary>
        ''' The value of the column mapped to propertyName; a deleted row gives the values it had.
        ''' A name that is not a column of the row throws ArgumentException.
        ''' </summary>
        Public Overridable Function GetValue(ByVal propertyName As String) As Object
            If mvarRow Is Nothing Then
                If mvarValues Is Nothing Then Return Nothing
                Return mvarValues(propertyName)
            End If
            Dim column As String = ColumnName(propertyName)
            If IsDeleted Then
                If mvarParent IsNot Nothing AndAlso mvarParent.DeletedRows.ContainsKey(mvarIndex) Then
                    Return CType(mvarParent.DeletedRows(mvarIndex), DataRow)(column)
                ElseIf mvarRow.RowState = DataRowState.Deleted Then
                    Return mvarRow(column, DataRowVersion.Original)
                End If
            End If
            Return mvarRow(column)
        End Function

        ''' <summary>
        ''' Writes the column mapped to propertyName (Nothing as DBNull). An unchanged value is not
        ''' written, so the row only counts as changed when a value really changes.
        ''' </summary>
        Public Sub SetValue(ByVal propertyName As String, ByVal value As Object)
            If mvarRow Is Nothing Then
                If mvarValues Is Nothing Then mvarValues = New Hashtable
                mvarValues(propertyName) = value
                Return
            End If
            Dim column As String = ColumnName(propertyName)
            If value Is Nothing Then value = DBNull.Value
            If mvarRow(column).Equals(value) Then Return
            mvarRow(column) = value
        End Sub

        Private Function ColumnName(ByVal propertyName As String) As String
            Dim column As String = Nothing
            If mvarParent IsNot Nothing AndAlso mvarParent.PropertyMappings IsNot Nothing Then
                column = mvarParent.DataFieldName(propertyName)
            End If
            Return If(column, propertyName)
        End Function

    End Class

End Namespace
