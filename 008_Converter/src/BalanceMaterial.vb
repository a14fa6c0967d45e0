''' <summary>
''' Extends Material with trimmed string fields for one entry. EntryStatus defaults to "N" and
''' ProcessCode to "A", and both setters fall back to those defaults when given empty or blank text,
''' so neither holds an empty string.
''' </summary>
Public Class BalanceMaterial
    Inherits Material
    Private mvarDataCode As String
    Private mvarEntryStatus As String = "N"
    Private mvarMBC As String
    Private mvarOtherRIS As String
    Private mvarProcessCode As String = "A"
    Private mvarSequenceNumber As String

    Public Property DataCode() As String
        Get
            DataCode = mvarDataCode
        End Get
        Set(value As String)
            ' Setting Nothing raises a NullReferenceException from Trim instead of storing it, as
            ' in every setter here.
            mvarDataCode = value.Trim
        End Set
    End Property

    Public Property EntryStatus() As String
        Get
            EntryStatus = mvarEntryStatus
        End Get
        Set(value As String)
            mvarEntryStatus = value.Trim
            ' The check runs after trimming, so "   " also resets the status to "N".
            If mvarEntryStatus.Length = 0 Then
                mvarEntryStatus = "N"
            End If
        End Set
    End Property

    Public Property MBC() As String
        Get
            MBC = mvarMBC
        End Get
        Set(value As String)
            mvarMBC = value.Trim
        End Set
    End Property

    Public Property OtherRIS() As String
        Get
            OtherRIS = mvarOtherRIS
        End Get
        Set(value As String)
            mvarOtherRIS = value.Trim
        End Set
    End Property

    Public Property ProcessCode() As String
        Get
            ProcessCode = mvarProcessCode
        End Get
        Set(value As String)
            mvarProcessCode = value.Trim
            If mvarProcessCode.Length = 0 Then
                mvarProcessCode = "A"
            End If
        End Set
    End Property

    Public Property SequenceNumber() As String
        Get
            SequenceNumber = mvarSequenceNumber
        End Get
        Set(value As String)
            ' Stored as trimmed text, with no numeric check or padding, so leading zeros survive.
            mvarSequenceNumber = value.Trim
        End Set
    End Property

End Class
