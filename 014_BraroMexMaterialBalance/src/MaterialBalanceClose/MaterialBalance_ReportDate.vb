' Report-date entries for closing a material balance period. The collection adds RISCategory and
' PeriodHasErrors mappings and seeds new entries with the highest period ID. Each Obj is editable
' only while its period is still open and free of errors. MBClose is held in a private field and
' is never read from or written to the row.
Imports ObvoTix.Base
Imports NS_Base.NSBase
Imports NS_Utility.Utility
Imports GalnoNix.Utility

Namespace MaterialBalanceClose

    Public Class Collection
        Inherits MaterialBalance.ReportDate.Collection

        Public Sub New()
            MyBase.New()
        End Sub

#Region "Public Functions"

        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Return CType(MyBase.BaseItem(index), Obj)
            End Get
        End Property

#End Region

#Region "Protected Functions"

        Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
            Add(New Obj(row))
        End Sub

        ''' <summary>
        ''' After the base default is added, the last item gets MaxID as its period ID and a single
        ''' space as GeneratedData.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()
            With Item(Count - 1)
                .MaterialBalancePeriodID = MaxID
                .GeneratedData = " "
            End With
        End Sub

        Public Overrides Sub AddNullEntry()
            Add(New Obj())
        End Sub

        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                .Add("RISCategory", "RISCategory")
                .Add("PeriodHasErrors", "PeriodHasErrors")
            End With
        End Sub

#End Region

    End Class

    Public Class Obj
        Inherits MaterialBalance.ReportDate.Obj

        Private mvarClose As Boolean

        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Public Sub New()
        End Sub

#Region "Public Properties"

        Public Overrides ReadOnly Property Editable() As Boolean
            Get
                ' Both conditions must hold: DateClosed still equals EMPTYDATE and PeriodHasErrors
                ' is false. A closed period, or an open one flagged with errors, is read-only.
                If DateClosed = EMPTYDATE AndAlso Not PeriodHasErrors Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        Public Property MBClose() As Boolean
            Get
                Return mvarClose
            End Get
            Set(ByVal value As Boolean)
                mvarClose = value
            End Set
        End Property

        Public Property PeriodHasErrors() As Boolean
            Get
                ' The flag is stored in the row as a string and converted in both directions
                ' through the utility helpers.
                Return NS_Utility.Utility.ConvertToBoolean(GetValue("PeriodHasErrors"))
            End Get
            Set(ByVal value As Boolean)
                SetValue("PeriodHasErrors", NS_Utility.Utility.ConvertBooleanToString(value))
            End Set
        End Property

        Public Property RISCategory() As String
            Get
                Return Convert.ToString(GetValue("RISCategory"))
            End Get
            Set(ByVal Value As String)
                ' RIS categories are stored trimmed and upper-cased, so ' ab ' is kept as 'AB'.
                SetValue("RISCategory", Value.Trim.ToUpper)
            End Set
        End Property

#End Region

    End Class

End Namespace
