''' <summary>
''' Holds one report-date header with its material and note collections. The constructor creates
''' both collections and turns GenerateSequence on, so it starts True, unlike a new Balance. String
''' setters trim, and ConciseNoteFlag here overwrites on every set.
''' </summary>
Public Class InventoryReportDate
    Private mvarRIS As String
    Private mvarReportDate As String
    Private mvarConciseNoteFlag As String
    Private mvarGenerateSequence As Boolean
    Private mvarMatls As Collection
    Private mvarNotes As Collection

    Sub New()
        Materials = New Collection()
        ConciseNotes = New Collection()
        GenerateSequence = True
    End Sub

    Public Property RIS() As String
        Get
            RIS = mvarRIS
        End Get
        Set(value As String)
            mvarRIS = value.Trim
        End Set
    End Property

    Public Property ReportDate() As String
        Get
            Return mvarReportDate
        End Get
        Set(value As String)
            ' Length is tested before trimming, so "ABCDEFGH" becomes "AB/CD/EFGH", but "
            ' ABCDEFGH" is only trimmed and gets no slashes.
            If value.Length = 8 Then
                value = value.Substring(0, 2) & "/" & value.Substring(2, 2) & "/" & value.Substring(4)
            End If
            mvarReportDate = value.Trim
        End Set
    End Property

    Public Property ConciseNoteFlag() As String
        Get
            Return mvarConciseNoteFlag
        End Get
        Set(value As String)
            mvarConciseNoteFlag = value.Trim
        End Set
    End Property

    Public Property GenerateSequence() As Boolean
        Get
            Return mvarGenerateSequence
        End Get
        Set(value As Boolean)
            mvarGenerateSequence = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live collection, so items added through the getter go straight into this object.
    ''' </summary>
    Public Property Materials() As Collection
        Get
            Return mvarMatls
        End Get
        Set(value As Collection)
            mvarMatls = value
        End Set
    End Property

    Public Property ConciseNotes() As Collection
        Get
            Return mvarNotes
        End Get
        Set(value As Collection)
            mvarNotes = value
        End Set
    End Property
End Class
