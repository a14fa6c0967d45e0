''' <summary>
''' Represent a partially interpreted inventory message line.
''' </summary>
''' <remarks></remarks>
Public Class RawInventoryData
    Inherits BaseRawData

    Public Sub New(ByVal dataLine As String)
        MyBase.New(dataLine)
    End Sub
    Public Overrides ReadOnly Property ID() As String
        Get
            ' Includes the shared UniqueKey, so each DuplicateID read gives a new ID for the same
            ' line.
            Return InventoryKey & " " & UniqueKey & SequenceNumber & RecordType
        End Get
    End Property
    Public ReadOnly Property InventoryKey() As String
        Get
            ' Characters 1 to 14, just after the record type.
            Return DataLine.Substring(1, 14)
        End Get
    End Property
    Public ReadOnly Property RecordType() As String
        Get
            Return DataLine.Substring(0, 1)
        End Get
    End Property
    Public ReadOnly Property SequenceNumber() As String
        Get
            ' Column80Version1 uses five characters at 75-79, and other types use six at 74-79.
            ' Both end within the 80 padded characters.
            If gFileType = Utilities.FileType.Column80Version1 Then
                Return DataLine.Substring(75, 5)
            Else
                Return DataLine.Substring(74, 6)
            End If
        End Get
    End Property
End Class
