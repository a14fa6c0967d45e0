' A transaction process detail row that adds MaterialID and ObligationID columns and is always
' editable. It turns its error code into readable text using the TransactionErrorCode table in the
' parent's data set.
Namespace Transaction.ProcessDetail
Partial Public Class Obj

    Inherits NS_Material.ProcessDetail.Obj

#Region "Class Level Declarations"


    Public Sub New(ByVal row As System.Data.DataRow)
        MyBase.New(row)

    End Sub

    Public Sub New()
        MyBase.New()

    End Sub


#End Region 'Class Level Declarations

#Region "Public Properties"

    'fields from the Table.

    Public Property MaterialID() As Integer
        Get
            Return Convert.ToInt32(GetValue("MaterialID"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("MaterialID", Value)
        End Set
    End Property
    Public Property ObligationID() As Integer
        Get
            Return Convert.ToInt32(GetValue("ObligationID"))
        End Get
        Set(ByVal Value As Integer)
            SetValue("ObligationID", Value)
        End Set
    End Property
#End Region 'Public Properties

#Region "Public Methods"


    Public Overrides ReadOnly Property Editable() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property ErrorDescription() As String
        Get
            ' Selects rows whose ErrorID matches this row's error code. The TransactionErrorCode
            ' table must exist in the parent's data set.
            Dim ErrorRows() As DataRow = MyParent.Data.Tables("TransactionErrorCode").Select("ErrorID = " & ErrorID)
            ' Only the first match is used: a ShortDescription of "X" and a Description of "Y"
            ' give "X Y". With no match, the loop is skipped and an empty string is returned.
            For Each ErrorRow As DataRow In ErrorRows
                Return (Trim(ErrorRow("ShortDescription").ToString) & " " & Trim(ErrorRow("Description").ToString))
            Next
            Return ""
        End Get
    End Property

#End Region 'Public Methods

End Class

End Namespace
