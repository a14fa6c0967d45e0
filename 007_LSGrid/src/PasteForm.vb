''' <summary>
''' Shows a dialog that asks for one value to paste into a grid column and displays only the input
''' that fits the column type: a text box, Yes/No radio buttons, a combo copied from the supplied
''' one, or a date drop-down. The combo is built only by the three-argument constructor. Load sets
''' UserAction to UserCanceled, so closing any way other than Paste counts as a cancel, and Cancel
''' also clears Value. Paste stores "Y" or "N", the combo text, the date's ToString, or trimmed
''' text, then sets UserContinued and closes. A Boolean with neither option checked keeps the dialog
''' open.
''' </summary>
Public Class PasteForm

    Enum ColumnDataType As Byte
        IsDate
        IsBoolean
        IsCombo
        IsOther
    End Enum

    Enum PasteUserActions As Byte
        UserCanceled
        UserContinued
    End Enum

    Public Sub New()

        InitializeComponent()

    End Sub

    Public Sub New(ByVal fieldName As String, _
                   ByVal fieldDataType As ColumnDataType, _
                   ByVal combo As BriraRel.Combo)

        Me.New()

        Me.FieldName = fieldName
        Me.FieldDataType = fieldDataType
        StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        AcceptButton = cmdPaste
        cmdPaste.NotifyDefault(True)

        If Me.IsCombo Then
            BuildCombo(combo)
        End If

    End Sub

    Private mvarFieldDataType As ColumnDataType
    Public Property FieldDataType() As ColumnDataType
        Get
            Return mvarFieldDataType
        End Get
        Set(ByVal Value As ColumnDataType)
            mvarFieldDataType = Value
        End Set
    End Property

    Private mvarFieldName As String
    Public Property FieldName() As String
        Get
            Return mvarFieldName
        End Get
        Set(ByVal Value As String)
            mvarFieldName = Value.Trim
        End Set
    End Property

    Public ReadOnly Property IsBoolean() As Boolean
        Get
            Return Me.FieldDataType = ColumnDataType.IsBoolean
        End Get
    End Property

    Public ReadOnly Property IsCombo() As Boolean
        Get
            Return Me.FieldDataType = ColumnDataType.IsCombo
        End Get
    End Property

    Public ReadOnly Property IsDateField() As Boolean
        Get
            Return Me.FieldDataType = ColumnDataType.IsDate
        End Get
    End Property

    Public ReadOnly Property IsOther() As Boolean
        Get
            Return Me.FieldDataType = ColumnDataType.IsOther
        End Get
    End Property

    Private mvarUserAction As PasteUserActions
    Public Property UserAction() As PasteUserActions
        Get
            Return mvarUserAction
        End Get
        Set(ByVal Value As PasteUserActions)
            mvarUserAction = Value
        End Set
    End Property

    Private mvarValue As String
    Public Property Value() As String
        Get
            Return mvarValue
        End Get
        Set(ByVal Value As String)
            mvarValue = Value.Trim
        End Set
    End Property

    Private Sub PasteForm_Load(ByVal sender As Object, ByVal e As EventArgs) _
             Handles MyBase.Load

        UserAction = PasteUserActions.UserCanceled
        Me.MaximizeBox = False
        Me.Text = "Paste for " & FieldName

        With txtValue
            .Visible = IsOther()
        End With

        rdoYes.Visible = IsBoolean()
        rdoNo.Visible = IsBoolean()

        With BriraRel
            .Visible = IsCombo
            .Left = txtValue.Left
            .Width = txtValue.Width
        End With

        With LSDateDropDown
            .AllowNullEntry = True
            .DateFieldName = FieldName
            .DateSelected = GalnoNix.Utility.EMPTYDATE
            .FutureAllowed = True
            .Left = txtValue.Left
            .Width = txtValue.Width
            .Visible = IsDateField
        End With

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) _
                    Handles cmdCancel.Click

        Value = ""
        UserAction = PasteUserActions.UserCanceled
        Me.Close()

    End Sub

    Private Sub cmdPaste_Click(ByVal sender As Object, ByVal e As EventArgs) _
                    Handles cmdPaste.Click

        Dim blnInvalidEntry As Boolean

        If IsBoolean Then
            If rdoYes.Checked Then
                Value = "Y"
            ElseIf rdoNo.Checked Then
                Value = "N"
            Else
                blnInvalidEntry = True
            End If
        ElseIf IsCombo Then
            Value = BriraRel.Text
        ElseIf IsDateField Then
            Value = LSDateDropDown.DateSelected.ToString
        Else
            Value = txtValue.Text.Trim
        End If

        If Not blnInvalidEntry Then
            UserAction = PasteUserActions.UserContinued
            Me.Close()
        End If

    End Sub

    Private Sub BuildCombo(ByVal combo As BriraRel.Combo)

        With BriraRel
            .AddNullEntry = combo.AddNullEntry
            .InitializeCombo(combo.ApplicationName, _
                            combo.MyCollection, _
                            combo.DisplayedFields)
            .Text = ""
        End With

    End Sub
End Class
