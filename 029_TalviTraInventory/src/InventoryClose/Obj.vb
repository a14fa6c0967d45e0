' Represents one report-date row in the close step. The row can be edited only while it is still
' open and free of errors. RISCategory and PeriodHasErrors are read from and written to the mapped
' row columns. The Close flag is kept only on the object.
Imports NS_Utility.Utility
Imports GalnoNix

Namespace InventoryClose
Public Class Obj
    Inherits TalviTra.Inventory.ReportDate.Obj

    Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    Sub New()
        MyBase.New()
    End Sub

    Public Overrides ReadOnly Property Editable() As Boolean
        Get
            ' Both conditions must hold: a period with a real DateClosed, or one whose
            ' PeriodHasErrors is True, returns False.
            If DateClosed = GalnoNix.Utility.EMPTYDATE _
            AndAlso Not PeriodHasErrors Then

                Return True

            End If

            Return False
        End Get
    End Property

    ''' <summary>
    ''' Backing field for Close; it is not written through SetValue, so it lives only on this
    ''' object.
    ''' </summary>
    Private mvarClose As Boolean
    Public Property Close() As Boolean
        Get
            Return mvarClose
        End Get
        Set(ByVal Value As Boolean)
            mvarClose = Value
        End Set
    End Property

    Public Property PeriodHasErrors() As Boolean
        Get
            Return ConvertToBoolean(GetValue("PeriodHasErrors"))
        End Get
        Set(ByVal Value As Boolean)
            ' The boolean is stored through ConvertBooleanToString, and the getter turns it back
            ' with ConvertToBoolean.
            SetValue("PeriodHasErrors", ConvertBooleanToString(Value))
        End Set
    End Property

    Public Property RISCategory() As String
        Get
            Return Convert.ToString(GetValue("RISCategory"))
        End Get
        Set(ByVal Value As String)
            ' Normalised on write, so " ris1 " is stored as "RIS1".
            SetValue("RISCategory", Value.Trim.ToUpper)
        End Set
    End Property

End Class
End Namespace
