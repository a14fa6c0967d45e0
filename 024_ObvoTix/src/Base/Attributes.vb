Namespace Base

    ''' <summary>
    ''' Marks a property that is worked out from others and not stored in a column.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)> Public NotInheritable Class NotPersistentAttribute
        Inherits Attribute
    End Class

    ''' <summary>
    ''' Names the function of the object that renders the property's value for the audit trail.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property)> Public NotInheritable Class AuditAttribute
        Inherits Attribute

        Private ReadOnly mvarFilterFunctionName As String

        Public Sub New(ByVal filterFunctionName As String)
            mvarFilterFunctionName = filterFunctionName
        End Sub

        Public ReadOnly Property FilterFunctionName() As String
            Get
                Return mvarFilterFunctionName
            End Get
        End Property
    End Class

End Namespace
