Public Class ErrorFormTest
    Private m_colErrors As Collection
    Dim _colErrors As Collection

    ''' <summary>
    ''' Stores the caller's collection itself, not a copy.
    ''' </summary>
    Public Sub New(ByVal oColErrors As Collection)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_colErrors = oColErrors
    End Sub
End Class
