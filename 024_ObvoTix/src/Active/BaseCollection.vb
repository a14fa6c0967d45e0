' Abstract collection base that keeps only rows whose Active flag is set and whose optional
' StartDate/EndDate window contains a check time. The check time is ActivityDate, or the current
' time when ActivityDate is left at the empty-date value. Populate walks the table's default view
' and adds a row only if CheckActiveStatus passes it. With ExcludeInactive false, every row
' passes. Set both properties before Populate runs, since it reads them for each row.
#Region "Imports"
Imports ObvoTix.Base
Imports LSInterface
Imports GalnoNix
#End Region

Namespace Active
    Public MustInherit Class BaseCollection
        Inherits Base.BaseCollection

        ''' <summary>
        ''' Defaults mean filtering is off and the check time resolves to the current time when the
        ''' check runs.
        ''' </summary>
        Protected Sub New()
            ActivityDate = Utility.EMPTYDATE
            ExcludeInactive = False
        End Sub


        Private mvarActivityDate As DateTime
        Public Property ActivityDate As DateTime
            Get
                Return mvarActivityDate
            End Get
            Set(value As DateTime)
                mvarActivityDate = value
            End Set
        End Property

        Private mvarExcludeInactive As Boolean
        Public Property ExcludeInactive As Boolean
            Get
                Return mvarExcludeInactive
            End Get
            Set(value As Boolean)
                mvarExcludeInactive = value
            End Set
        End Property

        Public Overloads Overrides Sub AddDefault()
            MyBase.AddDefault()

            ' Relies on the base AddDefault having appended the new item last, so the new row
            ' starts active.
            Item(Me.Count - 1).SetValue("Active", "Y")
        End Sub

        ''' <summary>
        ''' Overridable so a subclass can interpret its own Active column values.
        ''' </summary>
        Protected Overridable Function CheckActiveCode(activeCode As Object) As Boolean
            Return Utility.ConvertToBoolean(activeCode)
        End Function

        Public Function CheckActiveStatus(row As DataRow) As Boolean
            If ExcludeInactive Then
                ' The flag is tested before any date, so a row flagged inactive is excluded
                ' whatever its window.
                If CheckActiveCode(row("Active")) = False Then Return False
                Dim activeCheck As DateTime
                Dim startDate As DateTime
                Dim endDate As DateTime

                If ActivityDate = Utility.EMPTYDATE Then
                    activeCheck = Now
                Else
                    activeCheck = ActivityDate
                End If

                startDate = Utility.EvalDateForNull(row("StartDate"))
                endDate = Utility.EvalDateForNull(row("EndDate"))

                ' An EndDate of exactly midnight on day D becomes D at 23:59:59, so the whole last
                ' day counts. An EndDate with a time of day is used as given.
                If endDate <> Utility.EMPTYDATE Then
                    'adjust active check for EndDate with time of day midnight
                    If endDate.TimeOfDay.TotalMilliseconds = 0 Then
                        endDate = endDate.AddDays(1).AddSeconds(-1)
                    End If
                End If

                '-- Both start and end date empty, status is active --#
                If startDate = Utility.EMPTYDATE AndAlso endDate = Utility.EMPTYDATE Then Return True

                '-- Both start and end dates specified --#
                If startDate <> Utility.EMPTYDATE AndAlso endDate <> Utility.EMPTYDATE Then
                    ' Both bounds are inclusive.
                    If (activeCheck >= startDate) AndAlso (activeCheck <= endDate) Then Return True
                End If

                '-- Start date entered, end date empty --#
                If startDate <> Utility.EMPTYDATE AndAlso endDate = Utility.EMPTYDATE Then
                    If activeCheck >= startDate Then Return True
                End If

                '-- Start date empty, end date entered --#
                If startDate = Utility.EMPTYDATE AndAlso endDate <> Utility.EMPTYDATE Then
                    If activeCheck <= endDate Then Return True
                End If

                ' A window exists but the check time falls outside it.
                Return False
            Else
                Return True
            End If
        End Function

        Protected Overloads Overrides Sub Populate()
            ' Iterates the DefaultView, so any filter or sort on that view also limits and orders
            ' what is added.
            For Each dv As DataRowView In Table.DefaultView
                If CheckActiveStatus(dv.Row) Then
                    Add(dv.Row)
                End If
            Next
        End Sub

        Protected Overloads Overrides Sub InitPropertyMappings()
            ' Keeps the base mappings, then maps the three columns the active check and AddDefault
            ' use.
            MyBase.InitPropertyMappings()
            With PropertyMappings
                .Add("StartDate", "StartDate")
                .Add("EndDate", "EndDate")
                .Add("Active", "Active")
            End With
        End Sub
    End Class

End Namespace
