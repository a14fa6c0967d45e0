''' <summary>
''' Holds the header fields of one version of a transfer as strings, plus three collections for
''' materials, concise notes and obligations. Every string setter trims its input, and only
''' ActivityDate also reshapes it, adding slashes to an eight-character value. The constructor
''' creates empty collections so callers can add items at once, while the string fields stay Nothing
''' until they are assigned.
''' </summary>
Public Class XferVersion
    Private mvarProcessCode As String
    Private mvarActionCode As String
    Private mvarCorrectionNumber As String
    Private mvarNumberOfLines As String
    Private mvarTICode As String
    Private mvarForAccount As String
    Private mvarToAccount As String
    Private mvarTransferAuthority As String
    Private mvarUKFlag As String
    Private mvarActivityDate As String
    Private mvarConciseNoteFlag As String
    Private mvarLicenseNumber As String
    Private mvarPortOfEntry As String
    Private mvarGrossWeight As String
    Private mvarTotalVolume As String
    ''' <summary>
    ''' These are Microsoft.VisualBasic.Collection instances, indexed from 1 and storing items as
    ''' Object, so no element type is enforced here.
    ''' </summary>
    Private mvarMatls As Collection
    Private mvarNotes As Collection
    Private mvarObligs As Collection
    Private mvarCardNumber As String
    Private mvarReportRIS As String
    Private mvarSubmittedBy As String

    ''' <summary>
    ''' As in every string setter, Trim is called on the incoming value, so assigning Nothing throws
    ''' a NullReferenceException.
    ''' </summary>
    Public Property ProcessCode() As String
        Get
            Return mvarProcessCode
        End Get
        Set(ByVal value As String)
            mvarProcessCode = value.Trim()
        End Set
    End Property

    Public Property ActionCode() As String
        Get
            Return mvarActionCode
        End Get
        Set(ByVal value As String)
            mvarActionCode = value.Trim()
        End Set
    End Property

    Public Property CorrectionNumber() As String
        Get
            Return mvarCorrectionNumber
        End Get
        Set(ByVal value As String)
            mvarCorrectionNumber = value.Trim()
        End Set
    End Property

    ''' <summary>
    ''' Kept as text; nothing here parses or validates it, so a non-numeric value is accepted.
    ''' </summary>
    Public Property NumberOfLines() As String
        Get
            Return mvarNumberOfLines
        End Get
        Set(ByVal value As String)
            mvarNumberOfLines = value.Trim()
        End Set
    End Property

    Public Property TICode() As String
        Get
            Return mvarTICode
        End Get
        Set(ByVal value As String)
            mvarTICode = value.Trim()
        End Set
    End Property

    Public Property ForAccount() As String
        Get
            Return mvarForAccount
        End Get
        Set(ByVal value As String)
            mvarForAccount = value.Trim()
        End Set
    End Property

    Public Property ToAccount() As String
        Get
            Return mvarToAccount
        End Get
        Set(ByVal value As String)
            mvarToAccount = value.Trim()
        End Set
    End Property

    Public Property TransferAuthority() As String
        Get
            Return mvarTransferAuthority
        End Get
        Set(ByVal value As String)
            mvarTransferAuthority = value.Trim()
        End Set
    End Property

    ''' <summary>
    ''' Stored as trimmed text, with no check that limits it to any set of codes.
    ''' </summary>
    Public Property UKFlag() As String
        Get
            Return mvarUKFlag
        End Get
        Set(ByVal value As String)
            mvarUKFlag = value.Trim()
        End Set
    End Property

    Public Property ActivityDate() As String
        Get
            Return mvarActivityDate
        End Get
        Set(ByVal value As String)
            'insert the separators into an eight-character date (XX/XX/XXXX)
            If value.Length = 8 Then
                value = value.Substring(0, 2) + "/" + value.Substring(2, 2) + "/" + value.Substring(4, 4)
            End If
            mvarActivityDate = value.Trim()
        End Set
    End Property

    Public Property ConciseNoteFlag() As String
        Get
            Return mvarConciseNoteFlag
        End Get
        Set(ByVal value As String)
            mvarConciseNoteFlag = value.Trim()
        End Set
    End Property

    Public Property LicenseNumber() As String
        Get
            Return mvarLicenseNumber
        End Get
        Set(ByVal value As String)
            mvarLicenseNumber = value.Trim()
        End Set
    End Property

    Public Property PortOfEntry() As String
        Get
            Return mvarPortOfEntry
        End Get
        Set(ByVal value As String)
            mvarPortOfEntry = value.Trim()
        End Set
    End Property

    ''' <summary>
    ''' Stored exactly as supplied apart from trimming, and no decimal point is inserted here,
    ''' unlike the Utilities helpers.
    ''' </summary>
    Public Property GrossWeight() As String
        Get
            Return mvarGrossWeight
        End Get
        Set(ByVal value As String)
            mvarGrossWeight = value.Trim()
        End Set
    End Property

    Public Property TotalVolume() As String
        Get
            Return mvarTotalVolume
        End Get
        Set(ByVal value As String)
            mvarTotalVolume = value.Trim()
        End Set
    End Property

    Public Property CardNumber() As String
        Get
            Return mvarCardNumber
        End Get
        Set(ByVal value As String)
            mvarCardNumber = value.Trim()
        End Set
    End Property

    Public Property ReportRIS() As String
        Get
            Return mvarReportRIS
        End Get
        Set(ByVal value As String)
            mvarReportRIS = value.Trim()
        End Set
    End Property

    Public Property SubmittedBy() As String
        Get
            Return mvarSubmittedBy
        End Get
        Set(ByVal value As String)
            mvarSubmittedBy = value.Trim()
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored instance itself, so items added through it change this
    ''' version. The setter takes any value, Nothing included, without copying it.
    ''' </summary>
    Public Property Materials() As Collection
        Get
            Return mvarMatls
        End Get
        Set(ByVal value As Collection)
            mvarMatls = value
        End Set
    End Property

    Public Property ConciseNotes() As Collection
        Get
            Return mvarNotes
        End Get
        Set(ByVal value As Collection)
            mvarNotes = value
        End Set
    End Property

    Public Property Obligations() As Collection
        Get
            Return mvarObligs
        End Get
        Set(ByVal value As Collection)
            mvarObligs = value
        End Set
    End Property

    ''' <summary>
    ''' Creating the three collections first means Materials, ConciseNotes and Obligations are not
    ''' Nothing unless a caller replaces one.
    ''' </summary>
    Public Sub New()
        Me.Materials = New Collection
        Me.ConciseNotes = New Collection
        Me.Obligations = New Collection
    End Sub
End Class
