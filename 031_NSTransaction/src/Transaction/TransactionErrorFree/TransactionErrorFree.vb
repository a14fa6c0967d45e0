' Error-free transfer series entries: a transfer series collection and object extended with
' version, action code, correction number, process code and process ID columns. The collection
' maps those columns and wraps each row in this Obj. The object stores its string inputs trimmed
' and in upper case, carries an in-memory Tag flag and is always editable.
Namespace Transaction.TransactionErrorFree

Partial Public Class Collection 'generated from TransactionErrorFree (MyBase = TransferSeries)


    Inherits NS_Transaction.Transaction.TransferSeries.Collection


    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            ' The cast to this Obj relies on the entries having been built by Add or AddNullEntry
            ' in this class.
            Return Me.BaseItem(index)
        End Get
    End Property


    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)

        MyBase.Add(New Obj(row))

    End Sub

    Public Overrides Sub AddDefault()
        MyBase.AddDefault()
    End Sub


    Public Overrides Sub AddNullEntry()
        ' The null entry is an empty object of the error-free type.
        MyBase.Add(New Obj())
    End Sub

    Protected Overrides Sub InitPropertyMappings()

        ' The base transfer series mappings are added first, and the calls below append the
        ' error-free columns.
        MyBase.InitPropertyMappings()

        With Me.PropertyMappings
            .Add("VersionID", "VersionID")
            .Add("ActionCode", "ActionCode")
            .Add("CorrectionNumber", "CorrectionNumber")
            .Add("ProcessCode", "ProcessCode")
            .Add("ProcessID", "ProcessID")
        End With

    End Sub

End Class

Partial Public Class Obj

    Inherits NS_Transaction.Transaction.TransferSeries.Obj

#Region "Class Level Declarations"


    Public Sub New(ByVal row As System.Data.DataRow)
        MyBase.New(row)

    End Sub

    Public Sub New()
        MyBase.New()

    End Sub


#End Region 'Class Level Declarations

#Region "Public Properties"

    'fields from the TransactionErrorFree Table.

    'TransactionErrorFree Table

    Public Property VersionID() As Int32
        Get
            Return Convert.ToInt32(GetValue("VersionID"))
        End Get
        Set(ByVal Value As Int32)
            SetValue("VersionID", Value)
        End Set
    End Property

    Public Property ActionCode() As String
        Get
            Return Convert.ToString(GetValue("ActionCode"))
        End Get
        Set(ByVal Value As String)
            ' The setter stores " ab " as "AB". A Nothing value raises an error because Trim is
            ' called on it. Reading returns the stored text unchanged.
            SetValue("ActionCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property CorrectionNumber() As String
        Get
            Return Convert.ToString(GetValue("CorrectionNumber"))
        End Get
        Set(ByVal Value As String)
            ' Stored trimmed and in upper case, the same way as ActionCode, so a Nothing value
            ' also raises an error.
            SetValue("CorrectionNumber", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property ProcessCode() As String
        Get
            Return Convert.ToString(GetValue("ProcessCode"))
        End Get
        Set(ByVal Value As String)
            ' Stored trimmed and in upper case, the same way as ActionCode.
            SetValue("ProcessCode", Value.Trim.ToUpper)
        End Set
    End Property

    Public Property ProcessID() As Int32
        Get
            Return Convert.ToInt32(GetValue("ProcessID"))
        End Get
        Set(ByVal Value As Int32)
            SetValue("ProcessID", Value)
        End Set
    End Property


    'Other properties.

    Private mvarTag As Boolean
    ''' <summary>
    ''' Held only in a private field and not mapped to any column, unlike the properties above.
    ''' </summary>
    Public Property Tag() As Boolean
        Get
            Return mvarTag
        End Get
        Set(ByVal value As Boolean)
            mvarTag = value
        End Set
    End Property

#End Region 'Public Properties

#Region "Public Methods"


    Public Overrides ReadOnly Property Editable() As Boolean
        Get
            Return True
        End Get
    End Property


#End Region 'Public Methods


End Class

End Namespace
