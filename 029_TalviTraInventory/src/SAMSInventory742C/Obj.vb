' Represents a material inventory row for this report. It adds a read-only GMaterialType taken
' from the mapped row column. The print flag and the street address, city, state code and zip are
' held in private fields on the object rather than written back through SetValue, so values set on
' them are not pushed into the underlying row by this class. Every item is editable.
Namespace SAMSInventory742C
Public Class Obj

    Inherits TalviTra.Inventory.Material.Obj

#Region "Fields"

    Private mvarGMaterialType As String
    ''' <summary>
    ''' Print starts as False until a caller sets it.
    ''' </summary>
    Private mvarPrint As Boolean = False
    Private mvarStreetAddress As String
    Private mvarCity As String
    Private mvarStateCode As String
    Private mvarZip As String
#End Region

#Region "Construction"

    Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Properties"

    Public ReadOnly Property GMaterialType() As String
        Get
            ' Read from the row on each access; there is no setter, so the value can only come
            ' from the data.
            Return Convert.ToString(GetValue("GMaterialType"))
        End Get
    End Property

    Public Property Print() As Boolean
        Get
            Return mvarPrint
        End Get
        Set(ByVal Value As Boolean)
            mvarPrint = Value
        End Set
    End Property

    ''' <summary>
    ''' Address values are kept in fields and are Nothing until assigned.
    ''' </summary>
    Public Property StreetAddress() As String
        Get
            Return mvarStreetAddress
        End Get
        Set(ByVal Value As String)
            mvarStreetAddress = Value
        End Set
    End Property

    Public Property City() As String
        Get
            Return mvarCity
        End Get
        Set(ByVal Value As String)
            mvarCity = Value
        End Set
    End Property

    Public Property StateCode() As String
        Get
            Return mvarStateCode
        End Get
        Set(ByVal Value As String)
            mvarStateCode = Value
        End Set
    End Property
    Public Property Zip() As String
        Get
            Return mvarZip
        End Get
        Set(ByVal Value As String)
            mvarZip = Value
        End Set
    End Property
#End Region

#Region "Additional Properties (Not part of a collection)"

    ''' <summary>
    ''' Always True, so no row is locked against editing.
    ''' </summary>
    Public Overrides ReadOnly Property Editable() As Boolean
        Get
            Return True
        End Get
    End Property


#End Region


End Class
End Namespace
