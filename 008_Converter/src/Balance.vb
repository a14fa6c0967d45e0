''' <summary>
''' Holds header values and two collections for one record. Every string setter trims its input, and
''' the two date setters also reshape eight-character values. The constructor creates both
''' collections empty, so callers can add to Materials and ConciseNotes at once. GenerateSequence
''' starts False. The note flag keeps the first non-empty value it gets.
''' </summary>
Public Class Balance
    Private mvarRIS As String
    Private mvarMaterialType As String
    Private mvarStartDate As String
    Private mvarEndDate As String
    Private mvarConciseNoteFlag As String
    Private mvarGenerateSequence As Boolean
    Private mvarMatls As Collection
    Private mvarNotes As Collection

    ''' <summary>
    ''' Goes through the property setters, so assigning a new collection later discards the one
    ''' created here.
    ''' </summary>
    Sub New()
        Materials = New Collection()
        ConciseNotes = New Collection()
    End Sub

    Public Property GenerateSequence() As Boolean
        Get
            Return mvarGenerateSequence
        End Get
        Set(value As Boolean)
            mvarGenerateSequence = value
        End Set
    End Property

    Public Property RIS() As String
        Get
            RIS = mvarRIS
        End Get
        Set(value As String)
            ' Setting Nothing raises a NullReferenceException from Trim, here and in the other
            ' string setters.
            mvarRIS = value.Trim
        End Set
    End Property

    Public Property MaterialType() As String
        Get
            MaterialType = mvarMaterialType
        End Get
        Set(value As String)
            mvarMaterialType = value.Trim
        End Set
    End Property

    Public Property StartDate() As String
        Get
            Return mvarStartDate
        End Get
        Set(value As String)
            value = value.Trim
            ' An eight-character value gets slashes after its second and fourth characters, so
            ' "ABCDEFGH" is stored as "AB/CD/EFGH"; any other length is kept as trimmed.
            If value.Trim.Length = 8 Then
                value = value.Substring(0, 2) & "/" & value.Substring(2, 2) & "/" & value.Substring(4)
            End If
            mvarStartDate = value.Trim
        End Set
    End Property

    Public Property EndDate() As String
        Get
            Return mvarEndDate
        End Get
        Set(value As String)
            value = value.Trim
            If value.Trim.Length = 8 Then
                value = value.Substring(0, 2) & "/" & value.Substring(2, 2) & "/" & value.Substring(4)
            End If
            mvarEndDate = value.Trim
        End Set
    End Property

    Public Property ConciseNoteFlag() As String
        Get
            Return mvarConciseNoteFlag
        End Get
        Set(value As String)
            ' Only the first assignment that leaves a non-empty value sticks and later sets are
            ' ignored, though an empty or blank value leaves the flag open to the next set.
            If mvarConciseNoteFlag Is Nothing OrElse mvarConciseNoteFlag.Length = 0 Then
                mvarConciseNoteFlag = value.Trim
            End If
        End Set
    End Property

    Public Property Materials() As Collection
        Get
            Materials = mvarMatls
        End Get
        Set(value As Collection)
            mvarMatls = value
        End Set
    End Property

    Public Property ConciseNotes() As Collection
        Get
            ConciseNotes = mvarNotes
        End Get
        Set(value As Collection)
            mvarNotes = value
        End Set
    End Property
End Class
