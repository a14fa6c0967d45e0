Namespace Parameter

    ''' <summary>
    ''' One stored-procedure parameter. A Size of 0 leaves the provider's size.
    ''' </summary>
    <Serializable()> _
    Public Class Obj
        Private mvarName As String
        Private mvarValue As Object
        Private mvarDirection As ParameterDirection
        Private mvarSize As Integer

        Public Sub New(ByVal name As String, ByVal value As Object, ByVal direction As ParameterDirection, ByVal size As Integer)
            mvarName = name
            mvarValue = value
            mvarDirection = direction
            mvarSize = size
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return mvarName
            End Get
        End Property

        Public Property Value() As Object
            Get
                Return mvarValue
            End Get
            Set(ByVal value As Object)
                mvarValue = value
            End Set
        End Property

        Public ReadOnly Property Direction() As ParameterDirection
            Get
                Return mvarDirection
            End Get
        End Property

        Public ReadOnly Property Size() As Integer
            Get
                Return mvarSize
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The parameters of a request, enumerated in the order they were added. An item is found by
    ''' position or by name; names match without regard to case, as SQL Server's do.
    ''' </summary>
    <Serializable()> _
    Public Class Collection
        Inherits System.Collections.ObjectModel.Collection(Of Obj)

        Public Overloads Sub Add(ByVal name As String, ByVal value As Object, Optional ByVal direction As ParameterDirection = ParameterDirection.Input, Optional ByVal size As Integer = 0)
            MyBase.Add(New Obj(name, value, direction, size))
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As Obj
            Get
                For Each p As Obj In Me
                    If String.Compare(p.Name, name, True) = 0 Then
                        Return p
                    End If
                Next
                Throw New ArgumentException("No parameter named " & name & ".", "name")
            End Get
        End Property
    End Class

End Namespace
