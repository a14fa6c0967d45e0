Public Class frmCustomError
    Private mvarException As CyviLio.Obj
    ' The heights with and without the details, taken from the controls as laid out for the
    ' screen's font (Mono scales them up), so the buttons and details always show.
    Private mvarMoreHeight As Integer
    Private mvarLessHeight As Integer

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetHeights()

    End Sub
    ''' <summary>
    ''' The custom error form
    ''' </summary>
    ''' <param name="ex">Your custom CyviLio</param>
    Public Sub New(ex As CyviLio.Obj)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Exception = ex
        SetHeights()
        Me.rtbDetails.Visible = False

    End Sub
    ''' <summary>
    ''' Collapsed, the form ends just below the buttons; expanded, it has its designed height.
    ''' </summary>
    Private Sub SetHeights()
        mvarMoreHeight = Me.Height
        mvarLessHeight = Me.Height - Me.ClientSize.Height + cmdOk.Bottom + cmdOk.Top - rtbGeneralError.Bottom
        Me.Height = mvarLessHeight
    End Sub
    ''' <summary>
    ''' Thee default exception
    ''' </summary>
    ''' <remarks>Set by the second constructor, second constructor cannot be called at this event in time</remarks>
    Public Property Exception() As CyviLio.Obj
        Set(ByVal value As CyviLio.Obj)
            ' This setter writes into both text boxes, so InitializeComponent must run first.
            mvarException = value
            rtbGeneralError.Text = mvarException.ErrorText
            rtbDetails.Text = mvarException.ToString

        End Set
        Get
            Return mvarException
        End Get
    End Property
    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Me.SaveFileDialog1.Filter = "(*.xml)|*.xml|All Files (*.*)|*.*"
        If Me.SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            ' A file is written only after the user confirms a name.
            mvarException.CreateXML(Me.SaveFileDialog1.FileName)
        Else
            Return
        End If

    End Sub

    Private Sub cmdMore_Click(sender As Object, e As EventArgs) Handles cmdMore.Click
        ' The button caption is the only record of which view is showing, and the resize handler
        ' relies on these exact strings.
        Select Case cmdMore.Text
            Case "More"
                cmdMore.Text = "Less"
                Me.Height = mvarMoreHeight
                Me.rtbDetails.Visible = True
            Case Else
                cmdMore.Text = "More"
                Me.Height = mvarLessHeight
                Me.rtbDetails.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Width never drops below 262. The minimum height depends on cmdMore's caption: 222 collapsed
    ''' and 466 expanded.
    ''' </summary>
    Private Sub frmCustomError_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.Width < 262 Then Me.Width = 262
        Select Case cmdMore.Text
            Case "More"
                If Me.Height < 222 Then Me.Height = 222
            Case Else
                If Me.Height < 466 Then Me.Height = 466
        End Select
    End Sub
End Class
