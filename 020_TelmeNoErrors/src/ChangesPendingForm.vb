Namespace Global.TelmeNo

    ''' <summary>
    ''' Asks what to do with unsaved changes. Response holds the button pressed. The names of
    ''' UserResponse come in three sets that callers use for the same three buttons:
    ''' SaveChanges/Save/Yes, Discard/Ignore/No and CancelChanges/Cancel.
    ''' </summary>
    Public Class ChangesPendingForm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' The aliases share values, so a caller can test Response against any of the three names
        ''' for a button. For example, after Save, Response = UserResponse.Yes is True. Cancel and
        ''' CancelChanges are 0, which is also the enum's default value.
        ''' </summary>
        Public Enum UserResponse
            CancelChanges = 0
            Cancel = 0
            SaveChanges = 1
            Save = 1
            Yes = 1
            Discard = 2
            Ignore = 2
            No = 2
        End Enum

        ''' <summary>
        ''' Starts as Cancel, so closing the dialog from its title bar, without pressing a button,
        ''' leaves Response as Cancel.
        ''' </summary>
        Private mvarResponse As UserResponse = UserResponse.Cancel
        Private components As System.ComponentModel.IContainer
        Protected Friend WithEvents lblMessage As Label
        Protected Friend WithEvents cmdDiscard As Button
        Protected Friend WithEvents cmdSave As Button
        Protected Friend WithEvents cmdCancel As Button

        Public Sub New()
            InitializeComponent()
        End Sub

        Public Property Response() As UserResponse
            Get
                Return mvarResponse
            End Get
            Set(ByVal Value As UserResponse)
                mvarResponse = Value
            End Set
        End Property

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                ' Finally makes sure the base form is disposed even if disposing the components
                ' throws.
                If disposing AndAlso components IsNot Nothing Then
                    components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        Private Sub InitializeComponent()
            lblMessage = New Label
            cmdDiscard = New Button
            cmdSave = New Button
            cmdCancel = New Button
            SuspendLayout()
            With lblMessage
                .Location = New Point(9, 9)
                .Size = New Size(331, 50)
                .Text = "There are changes that have not been saved."
            End With
            With cmdDiscard
                .Location = New Point(9, 65)
                .Size = New Size(101, 23)
                .Text = "&Discard Changes"
            End With
            With cmdSave
                .Location = New Point(124, 65)
                .Size = New Size(101, 23)
                .Text = "&Save Changes"
            End With
            With cmdCancel
                .Location = New Point(239, 65)
                .Size = New Size(101, 23)
                .Text = "&Cancel"
            End With
            ClientSize = New Size(352, 96)
            Controls.Add(lblMessage)
            Controls.Add(cmdDiscard)
            Controls.Add(cmdSave)
            Controls.Add(cmdCancel)
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            Name = "ChangesPendingForm"
            Text = "Changes Pending"
            ResumeLayout(False)
        End Sub

        ''' <summary>
        ''' Response is set before closing so that it can be read after ShowDialog returns. Only
        ''' Cancel maps to DialogResult.Cancel. Both Save and Discard give OK, so callers must read
        ''' Response to tell them apart.
        ''' </summary>
        Private Sub Answer(ByVal value As UserResponse)
            Response = value
            DialogResult = If(value = UserResponse.Cancel, DialogResult.Cancel, DialogResult.OK)
            ' A modal dialog closes once DialogResult is set, and Close also closes the form when
            ' it is shown modelessly.
            Close()
        End Sub

        Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSave.Click
            Answer(UserResponse.Save)
        End Sub

        Private Sub cmdDiscard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDiscard.Click
            Answer(UserResponse.Discard)
        End Sub

        Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
            Answer(UserResponse.Cancel)
        End Sub
    End Class

End Namespace
