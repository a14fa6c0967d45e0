Imports System.Globalization
Imports GalnoNix.Utility

Public Class DateDropDown

    Public Event DropDownClosed()
    Public Event DropDownOpened()

    Private mvarAllowNullEntry As Boolean
    Private mvarDateFieldName As String
    Private mvarDateSelected As DateTime
    Private mvarFutureAllowed As Boolean
    Private mvarUserAction As Calendar.DateUserActions

    Private mvarInitComplete As Boolean     'flag indicating control has been fully initialized
    Private mvarDateSetPriorToInit As Boolean   'flag to signal if property was set by parent window prior to full initialization

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property AllowNullEntry() As Boolean
        Get
            Return mvarAllowNullEntry
        End Get
        Set(ByVal value As Boolean)
            mvarAllowNullEntry = value
            ' Clearing the text yields DBNull only when empty entries are allowed.
            c1DropDown.EmptyAsNull = value
        End Set
    End Property

    Public Property DateFieldName() As String
        Get
            Return mvarDateFieldName
        End Get
        Set(ByVal Value As String)
            If Not Value Is Nothing Then
                ' Nothing is ignored and keeps the previous name.
                mvarDateFieldName = Value.Trim
            End If
        End Set
    End Property

    Public Property DateSelected() As DateTime
        Get
            ' Returns the stored field, not the control's Value; the two are brought back in line
            ' on LostFocus.
            Return mvarDateSelected
        End Get
        Set(ByVal Value As DateTime)
            mvarDateSelected = Value
            ' EMPTYDATE stays in the field, but the control receives DBNull so that it shows
            ' NullText rather than that date.
            If Value = EMPTYDATE Then
                c1DropDown.Value = DBNull.Value
            Else
                c1DropDown.Value = Value
            End If

            ' A value set before Load marks the date as caller-supplied, so InitDateDropDown keeps
            ' it instead of replacing it with the default.
            If Not mvarInitComplete Then mvarDateSetPriorToInit = True
        End Set
    End Property

    Public Property FutureAllowed() As Boolean
        Get
            Return mvarFutureAllowed
        End Get
        Set(ByVal Value As Boolean)
            mvarFutureAllowed = Value
        End Set
    End Property

    Public Property UserAction() As Calendar.DateUserActions
        Get
            Return mvarUserAction
        End Get
        Set(ByVal Value As Calendar.DateUserActions)
            mvarUserAction = Value
        End Set
    End Property

    Public Sub DropDown()
        c1DropDown.OpenDropDown()
    End Sub

    Private Sub DateDropDown_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        InitDateDropDown()

        With c1DropDown
            ' DBNull shows as an empty string, which is what the empty-entry test in
            ' ValidationError looks for.
            .NullText = ""          'set display behavior for dropdown null values
            ' This string must match the full name of the Calendar form class, so renaming the
            ' class or namespace breaks it.
            .DropDownFormClassName = "LSCalendar.Calendar"

            'set display behavior 
            .FormatType = C1.Win.C1Input.FormatTypeEnum.ShortDate
            .DateTimeInput = False
            ' With DataType Date, Value holds either a Date or DBNull, which the cast in LostFocus
            ' relies on.
            .DataType = GetType(Date)
        End With

    End Sub

    Private Sub c1DropDown_DropDownClosed(ByVal sender As Object, ByVal e As C1.Win.C1Input.DropDownClosedEventArgs) Handles c1DropDown.DropDownClosed
        RaiseEvent DropDownClosed()
    End Sub

    Private Sub c1DropDown_DropDownOpened(ByVal sender As Object, ByVal e As EventArgs) Handles c1DropDown.DropDownOpened
        ' Handlers run before the new Calendar form is assigned.
        RaiseEvent DropDownOpened()

        ' A fresh Calendar, owned by this control, is built on every opening.
        With c1DropDown
            'make sure parent child relationship is established
            .DropDownForm = New Calendar(Me)
        End With

    End Sub

    Private Sub c1DropDown_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles c1DropDown.GotFocus
        ' Selecting all text lets typing replace the whole date.
        c1DropDown.SelectAll()
    End Sub

    ''' <summary>
    ''' After translation, the control's Value decides the result: a date when Value is not DBNull
    ''' and text is present, otherwise EMPTYDATE.
    ''' </summary>
    Private Sub c1DropDown_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles c1DropDown.LostFocus

        'call TranslateTextToDate() utility function to check if user entered a valid text value (text, not number)
        'if so, set DateSelected property and let control display it
        Calendar.TranslateTextToDate(c1DropDown.Text, AllowNullEntry, DateSelected)

        'now check what value in unbound control looks like
        If Not c1DropDown.Value Is DBNull.Value AndAlso c1DropDown.Text.Length <> 0 Then

            'if control does not display an empty string (null)
            'set DateSelected, and copy into value to update linked data source
            DateSelected = CType(c1DropDown.Value, DateTime)

        Else
            'unbound control value has an empty string -> display empty string as is and add in a null date
            DateSelected = EMPTYDATE
        End If

    End Sub

    Private Sub c1DropDown_ValidationError(ByVal sender As Object, ByVal e As C1.Win.C1Input.ValidationErrorEventArgs) Handles c1DropDown.ValidationError

        'check if the current display and the initial state of control OBJECT (not control text) is the same
        'if so, control may be empty (this is a feature)
        'so here, no error message has to be shown nor handled
        If e.Text = "" AndAlso e.Value Is DBNull.Value Then
            'do not show message and error handling (this is normal behavior)
            With e.ErrorInfo
                ' Empty text with a DBNull value is an accepted empty entry, so it gets no beep or
                ' message and focus may leave.
                .BeepOnError = False                    'disable beeping
                .ShowErrorMessage = False               'do not show error messages 
                .ErrorAction = C1.Win.C1Input.ErrorActionEnum.None    'suppress default reaction of control
                .CanLoseFocus = True                    'do not restrict focus
            End With
        Else

            'call TranslateTextToDate() utility function to check if user entered a valid text value (text, not number)
            'if so, set DateSelected property and let control display it
            Calendar.TranslateTextToDate(c1DropDown.Text, AllowNullEntry, DateSelected)

            'now check what value in unbound control looks like
            If Not c1DropDown.Value Is DBNull.Value AndAlso c1DropDown.Text.Length <> 0 Then

                'if control does not display an empty string (null)
                Try
                    ' Passing DateSelected ByRef above writes it back, so the control shows the earlier
                    ' date again; the typed text itself must translate.
                    Dim enteredDate As DateTime = EMPTYDATE
                    Calendar.TranslateTextToDate(e.Text, AllowNullEntry, enteredDate)
                    If enteredDate = EMPTYDATE Then Throw New FormatException(e.Text)
                    With e.ErrorInfo
                        .BeepOnError = False                    'disable beeping
                        .ShowErrorMessage = False               'do not show error messages 
                        .ErrorAction = C1.Win.C1Input.ErrorActionEnum.Default
                        .CanLoseFocus = True                    'do not restrict focus
                    End With

                Catch ex As Exception

                    'notify user to correct the entry
                    With e.ErrorInfo
                        .ErrorMessage = e.Text & " is not a valid date"
                        .ErrorMessageCaption = "Invalid Date"
                        .ErrorAction = C1.Win.C1Input.ErrorActionEnum.Default
                        .CanLoseFocus = False                   'restrict focus
                    End With

                End Try

            Else
                'notify user to correct the entry
                With e.ErrorInfo
                    ' Reached when translation left no value or empty text; focus stays in the
                    ' control until the entry is corrected.
                    .ErrorMessage = e.Text & " is not a valid date"
                    .ErrorMessageCaption = "Invalid Date"
                    .ErrorAction = C1.Win.C1Input.ErrorActionEnum.Default
                    .CanLoseFocus = False                   'restrict focus
                End With
            End If
        End If

    End Sub

    Private Sub InitDateDropDown()
        ' The default applies only when the caller set no date before Load: EMPTYDATE when the
        ' field may stay empty, the current date and time otherwise.
        If Not mvarDateSetPriorToInit Then          'if parent window did not set initial value prvoiusly, set it here to default value
            If AllowNullEntry Then
                DateSelected = EMPTYDATE    'initialize to invalid date equivalent to a null date, as required
            Else
                DateSelected = Now          'initialize to today if this control has to be filled in
            End If
        End If

        ' Every initialization resets the last action to UserCanceled.
        UserAction = Calendar.DateUserActions.UserCanceled   'initialize to default , no action

        'activate event handling
        mvarInitComplete = True

        'reset flag to disable property Set
        mvarDateSetPriorToInit = False
    End Sub

End Class
