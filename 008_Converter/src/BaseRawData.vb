''' <summary>
''' Wraps one raw message line, padded to at least 80 characters, for subclasses that build an ID
''' from it. All instances share one counter, which rises on every DuplicateID read and
''' CollisionDetected call. Subclasses read that counter through UniqueKey, so an ID that includes
''' it changes on each DuplicateID read.
''' </summary>
Public MustInherit Class BaseRawData
    Private mvarDataLine As String = ""

    ' Required
    Public MustOverride ReadOnly Property ID() As String
    ' Private because we want only 1 DuplicateID that uses the uniqueKey
    Private Shared mvarUniqueKey As Integer = 0
    Public Sub New(ByVal dataLine As String)
        mvarDataLine = dataLine.PadRight(80)
    End Sub

    Public ReadOnly Property DataLine() As String
        Get
            Return mvarDataLine
        End Get
    End Property

    Public ReadOnly Property DuplicateID() As String
        Get
            mvarUniqueKey += 1
            Return ID
        End Get
    End Property

    Protected ReadOnly Property UniqueKey() As Integer
        Get
            Return mvarUniqueKey
        End Get
    End Property

    Public Sub CollisionDetected()
        mvarUniqueKey += 1
    End Sub
End Class
