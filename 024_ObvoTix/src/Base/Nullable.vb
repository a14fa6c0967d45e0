Namespace Base

    ''' <summary>
    ''' A Double that may be null, for columns that allow NULL: New NullableDouble(True) is null.
    ''' </summary>
    <Serializable()> Public Structure NullableDouble
        Private mvarValue As Double
        Private mvarIsNull As Boolean

        Public Sub New(ByVal value As Double)
            mvarValue = value
        End Sub

        Public Sub New(ByVal isNull As Boolean)
            mvarIsNull = isNull
        End Sub

        Public ReadOnly Property IsNull() As Boolean
            Get
                Return mvarIsNull
            End Get
        End Property

        Public ReadOnly Property Value() As Double
            Get
                Return mvarValue
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return If(mvarIsNull, String.Empty, mvarValue.ToString)
        End Function

        ' The imports assign numbers and text straight to these; text that is no number throws.
        Public Shared Widening Operator CType(ByVal value As Double) As NullableDouble
            Return New NullableDouble(value)
        End Operator

        Public Shared Narrowing Operator CType(ByVal value As String) As NullableDouble
            Return New NullableDouble(CDbl(value))
        End Operator

        Public Shared Narrowing Operator CType(ByVal value As NullableDouble) As Double
            Return value.Value
        End Operator
    End Structure

    ''' <summary>
    ''' An Integer that may be null, for columns that allow NULL: New NullableInt32(True) is null.
    ''' </summary>
    <Serializable()> Public Structure NullableInt32
        Private mvarValue As Integer
        Private mvarIsNull As Boolean

        Public Sub New(ByVal value As Integer)
            mvarValue = value
        End Sub

        Public Sub New(ByVal isNull As Boolean)
            mvarIsNull = isNull
        End Sub

        Public ReadOnly Property IsNull() As Boolean
            Get
                Return mvarIsNull
            End Get
        End Property

        Public ReadOnly Property Value() As Integer
            Get
                Return mvarValue
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return If(mvarIsNull, String.Empty, mvarValue.ToString)
        End Function

        ' The imports assign numbers and text straight to these; text that is no number throws.
        Public Shared Widening Operator CType(ByVal value As Integer) As NullableInt32
            Return New NullableInt32(value)
        End Operator

        Public Shared Narrowing Operator CType(ByVal value As String) As NullableInt32
            Return New NullableInt32(CInt(value))
        End Operator

        Public Shared Narrowing Operator CType(ByVal value As NullableInt32) As Integer
            Return value.Value
        End Operator
    End Structure

End Namespace
