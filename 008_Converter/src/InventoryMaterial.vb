''' <summary>
''' Extends Material with trimmed string fields for one inventory entry, including sequence, scrap
''' program, location and site values. EntryStatus starts as "N" and ProcessCode as "A". Their
''' setters restore those defaults for empty or blank input, so both read as non-empty.
''' </summary>
Public Class InventoryMaterial
    Inherits Material
    Private mvarSequenceNumber As String
    Private mvarScrapProgram As String
    Private mvarEntryStatus As String = "N"
    Private mvarProcessCode As String = "A"
    Private mvarLocation As String
    Private mvarSiteMBA As String

    Public Property SequenceNumber() As String
        Get
            SequenceNumber = mvarSequenceNumber
        End Get
        Set(value As String)
            ' Kept as text, so leading zeros and any non-digit characters stay as given apart from
            ' trimming.
            mvarSequenceNumber = value.Trim
        End Set
    End Property

    Public Property ScrapProgram() As String
        Get
            ScrapProgram = mvarScrapProgram
        End Get
        Set(value As String)
            mvarScrapProgram = value.Trim
        End Set
    End Property

    Public Property EntryStatus() As String
        Get
            EntryStatus = mvarEntryStatus
        End Get
        Set(value As String)
            mvarEntryStatus = value.Trim
            ' The length test runs on the trimmed value, so whitespace-only input counts as empty
            ' and becomes "N".
            If mvarEntryStatus.Length = 0 Then
                mvarEntryStatus = "N"
            End If
        End Set
    End Property

    Public Property ProcessCode() As String
        Get
            ProcessCode = mvarProcessCode
        End Get
        Set(value As String)
            mvarProcessCode = value.Trim
            ' Same fallback as EntryStatus: a blank value resets the code to "A".
            If mvarProcessCode.Length = 0 Then
                mvarProcessCode = "A"
            End If
        End Set
    End Property


    Public Property Location() As String
        Get
            Location = mvarLocation
        End Get
        Set(value As String)
            mvarLocation = value.Trim
        End Set
    End Property

    Public Property SiteMBA() As String
        Get
            SiteMBA = mvarSiteMBA
        End Get
        Set(value As String)
            mvarSiteMBA = value.Trim
        End Set
    End Property
End Class
