''' <summary>
''' Holds one transfer's shipper identifier, receiver identifier and transfer number, each trimmed
''' when assigned, together with an XferVersion that carries its details. The constructor creates
''' that version so a new series can be filled in straight away.
''' </summary>
Public Class XferSeries
    Private mvarShipRIS As String
    Private mvarRecRIS As String
    Private mvarXferNumber As String
    Private mvarVersion As XferVersion

    ''' <summary>
    ''' Each string setter calls Trim, so assigning Nothing throws, and a property that was never
    ''' set returns Nothing rather than an empty string.
    ''' </summary>
    Public Property ShipperRIS() As String
        Get
            Return mvarShipRIS
        End Get
        Set(ByVal value As String)
            mvarShipRIS = value.Trim()
        End Set
    End Property

    Public Property ReceiverRIS() As String
        Get
            Return mvarRecRIS
        End Get
        Set(ByVal value As String)
            mvarRecRIS = value.Trim()
        End Set
    End Property

    Public Property XferNumber() As String
        Get
            Return mvarXferNumber
        End Get
        Set(ByVal value As String)
            mvarXferNumber = value.Trim()
        End Set
    End Property

    Public Property Version() As XferVersion
        Get
            Return mvarVersion
        End Get
        Set(ByVal value As XferVersion)
            mvarVersion = value
        End Set
    End Property

    Public Sub New()
        'automatically add a version to each series
        Me.Version = New XferVersion
    End Sub
End Class
