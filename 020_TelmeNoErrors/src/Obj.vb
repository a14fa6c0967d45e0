''' <summary>
''' Holds one reported entry: its source, message and position, plus flags for error versus warning
''' and for overridability. The constructor goes through the trimming setters, and Clone rebuilds an
''' entry from the same three values.
''' </summary>
<Serializable()> Public Class Obj
    Implements ICloneable

    Private mvarIndex As Integer
    ''' <summary>
    ''' New entries count as errors unless IsError is later set to False.
    ''' </summary>
    Private mvarIsError As Boolean = True
    Private mvarIsOverridable As Boolean = False
    Private mvarMessage As String
    Private mvarSource As String

    Public Sub New()

    End Sub

    Public Sub New(ByVal source As String, ByVal message As String, ByVal index As Integer)
        Me.Source = source
        Me.Message = message
        Me.Index = index
    End Sub

    Property Index() As Integer
        Get
            Index = mvarIndex
        End Get
        Set(ByVal Value As Integer)
            mvarIndex = Value
        End Set
    End Property

    Property IsError() As Boolean
        Get
            IsError = mvarIsError
        End Get
        Set(ByVal Value As Boolean)
            mvarIsError = Value
        End Set
    End Property

    Property IsOverridable() As Boolean
        Get
            IsOverridable = mvarIsOverridable
        End Get
        Set(ByVal Value As Boolean)
            mvarIsOverridable = Value
        End Set
    End Property

    Property Message() As String
        Get
            Message = mvarMessage
        End Get
        Set(ByVal Value As String)
            ' Value must not be Nothing, since Trim is called on it, so " Missing field " is
            ' stored as "Missing field".
            mvarMessage = Value.Trim
        End Set
    End Property

    Property Source() As String
        Get
            Source = mvarSource
        End Get
        Set(ByVal Value As String)
            mvarSource = Value.Trim
        End Set
    End Property

    Public Function Clone() As Object Implements ICloneable.Clone
        ' Only Source, Message and Index are passed on, so the copy's IsError and IsOverridable
        ' start at True and False.
        Return (New Obj(Source, Message, Index))
    End Function
End Class
