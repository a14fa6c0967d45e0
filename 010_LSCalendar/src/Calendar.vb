Imports System.Globalization
Imports GalnoNix.Utility

''' <summary>
''' The month calendar a DateDropDown drops down (its DropDownFormClassName). Choosing a day sets
''' the owner's DateSelected; Blank clears it where the owner allows no date.
''' </summary>
Public Class Calendar
    Inherits C1.Win.C1Input.DropDownForm

    Public Enum DateUserActions As Byte
        UserCanceled
        None
        Blank
        [False]
    End Enum

    Private mvarOwner As DateDropDown
    Private WithEvents calMonth As MonthCalendar
    Private WithEvents cmdBlank As Button

    Public Sub New(ByVal owner As DateDropDown)
        MyBase.New()
        mvarOwner = owner
        ' Closing without a choice leaves this action.
        owner.UserAction = DateUserActions.UserCanceled

        calMonth = New MonthCalendar
        calMonth.MaxSelectionCount = 1
        calMonth.Location = New Point(0, 0)
        calMonth.Size = calMonth.SingleMonthSize
        If Not owner.FutureAllowed Then calMonth.MaxDate = Today
        If owner.DateSelected <> EMPTYDATE AndAlso owner.DateSelected >= calMonth.MinDate AndAlso owner.DateSelected <= calMonth.MaxDate Then
            calMonth.SetDate(owner.DateSelected)
        End If

        cmdBlank = New Button
        cmdBlank.Text = "&Blank"
        cmdBlank.Visible = owner.AllowNullEntry
        cmdBlank.Location = New Point(0, calMonth.Height)
        cmdBlank.Width = calMonth.Width

        Controls.Add(calMonth)
        Controls.Add(cmdBlank)
        ClientSize = New Size(calMonth.Width, calMonth.Height + If(owner.AllowNullEntry, cmdBlank.Height, 0))
    End Sub

    Private Sub calMonth_DateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles calMonth.DateSelected
        mvarOwner.DateSelected = e.Start.Date
        mvarOwner.UserAction = DateUserActions.None
        CloseDropDown(True)
    End Sub

    Private Sub cmdBlank_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBlank.Click
        mvarOwner.DateSelected = EMPTYDATE
        mvarOwner.UserAction = DateUserActions.Blank
        CloseDropDown(True)
    End Sub

    ''' <summary>
    ''' Reads typed text as a date: a date in the current culture, or T/TODAY, Y/YESTERDAY,
    ''' TOMORROW. Empty text gives EMPTYDATE where a null entry is allowed. Text that is none of
    ''' these leaves dateSelected as it was.
    ''' </summary>
    Public Shared Sub TranslateTextToDate(ByVal text As String, ByVal allowNull As Boolean, ByRef dateSelected As Date)
        Dim entered As Date
        Select Case text.Trim.ToUpper
            Case ""
                If allowNull Then dateSelected = EMPTYDATE
            Case "T", "TODAY"
                dateSelected = Today
            Case "Y", "YESTERDAY"
                dateSelected = Today.AddDays(-1)
            Case "TOMORROW"
                dateSelected = Today.AddDays(1)
            Case Else
                If Date.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, entered) Then
                    dateSelected = entered
                End If
        End Select
    End Sub

End Class
