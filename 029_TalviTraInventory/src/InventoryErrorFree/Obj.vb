' Represents a report-date row tied to a process. ProcessCode and ProcessID are read from and
' written to the mapped row columns. Tag is a selection flag kept only on the object, and every
' row is editable.
Namespace InventoryErrorFree
Public Class Obj
    Inherits TalviTra.Inventory.ReportDate.Obj

    Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Backing field for Tag; it is not persisted through SetValue.
    ''' </summary>
    Private mvarTag As Boolean
    Public Property Tag() As Boolean
        Get
            Return mvarTag
        End Get
        Set(ByVal Value As Boolean)
            mvarTag = Value
        End Set
    End Property

    Public Property ProcessCode() As String
        Get
            Return Convert.ToString(GetValue("ProcessCode"))
        End Get
        Set(ByVal Value As String)
            ' Codes are trimmed and upper-cased on write, so " a " is stored as "A".
            SetValue("ProcessCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property ProcessID() As Integer
        Get
            ' The column value is converted to Int32 on each read; no value is cached.
            Return Convert.ToInt32(GetValue("ProcessID"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("ProcessID", Value)
        End Set
    End Property

    Public Overrides ReadOnly Property Editable() As Boolean
        Get
            Return True
        End Get
    End Property


End Class
End Namespace
