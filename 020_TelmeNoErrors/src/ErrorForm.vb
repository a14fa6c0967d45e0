Namespace Global.TelmeNo

    ''' <summary>
    ''' Lists the errors and warnings of an Errors.Collection, one line each, with the row they
    ''' belong to. Utility.ShowErrors and the process forms show it modally.
    ''' </summary>
    Public Class ErrorForm
        Inherits System.Windows.Forms.Form

        Private mvarErrors As Errors.Collection
        Friend WithEvents lvwErrors As ListView
        Friend WithEvents cmdOk As Button

        Public Sub New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' Setting this property refreshes the list immediately. Entries added to the collection
        ''' afterwards are not shown until the property is assigned again.
        ''' </summary>
        Public Property Errors() As Errors.Collection
            Get
                Return mvarErrors
            End Get
            Set(ByVal Value As Errors.Collection)
                mvarErrors = Value
                ShowEntries()
            End Set
        End Property

        Private Sub InitializeComponent()
            lvwErrors = New ListView
            cmdOk = New Button
            SuspendLayout()
            With lvwErrors
                .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                .Location = New Point(12, 12)
                .Size = New Size(560, 300)
                .View = View.Details
                .FullRowSelect = True
                .Columns.Add("Type", 70)
                .Columns.Add("Row", 50)
                .Columns.Add("Source", 150)
                .Columns.Add("Message", 280)
            End With
            With cmdOk
                .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
                .Location = New Point(497, 320)
                .Size = New Size(75, 23)
                .Text = "OK"
                .DialogResult = DialogResult.OK
            End With
            ClientSize = New Size(584, 352)
            Controls.Add(lvwErrors)
            Controls.Add(cmdOk)
            AcceptButton = cmdOk
            StartPosition = FormStartPosition.CenterParent
            Name = "ErrorForm"
            Text = "Errors"
            ResumeLayout(False)
        End Sub

        ''' <summary>
        ''' Clearing first means a repeated assignment does not duplicate lines, and Nothing leaves
        ''' the list empty. The subitems are added in the order of the columns.
        ''' </summary>
        Private Sub ShowEntries()
            lvwErrors.Items.Clear()
            If mvarErrors Is Nothing Then Return
            For Each entry As Errors.Obj In mvarErrors
                With lvwErrors.Items.Add(If(entry.IsError, "Error", "Warning"))
                    .SubItems.Add(entry.Index.ToString)
                    .SubItems.Add(entry.Source)
                    .SubItems.Add(entry.Message)
                End With
            Next
        End Sub

        ''' <summary>
        ''' cmdOk's DialogResult already ends a modal display, so Close matters only when the form
        ''' is shown modelessly.
        ''' </summary>
        Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
            Close()
        End Sub
    End Class

End Namespace
