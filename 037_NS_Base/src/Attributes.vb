''' <summary>
''' Maps a property to the column of a table it is stored in, within a group of properties.
''' </summary>
<AttributeUsage(AttributeTargets.Property)> Public NotInheritable Class FieldAttribute
    Inherits Attribute

    Private ReadOnly mvarGroup As String
    Private ReadOnly mvarTable As String
    Private ReadOnly mvarColumn As String

    Public Sub New(ByVal group As String, ByVal table As String, ByVal column As String)
        mvarGroup = group
        mvarTable = table
        mvarColumn = column
    End Sub

    Public ReadOnly Property Group() As String
        Get
            Return mvarGroup
        End Get
    End Property

    Public ReadOnly Property Table() As String
        Get
            Return mvarTable
        End Get
    End Property

    Public ReadOnly Property Column() As String
        Get
            Return mvarColumn
        End Get
    End Property
End Class

''' <summary>
''' Marks a property that holds a child collection, by name, within a group of properties.
''' </summary>
<AttributeUsage(AttributeTargets.Property)> Public NotInheritable Class CollPropertyAttribute
    Inherits Attribute

    Private ReadOnly mvarGroup As String
    Private ReadOnly mvarName As String

    Public Sub New(ByVal group As String, ByVal name As String)
        mvarGroup = group
        mvarName = name
    End Sub

    Public ReadOnly Property Group() As String
        Get
            Return mvarGroup
        End Get
    End Property

    Public ReadOnly Property Name() As String
        Get
            Return mvarName
        End Get
    End Property
End Class
