' Represents one audit element record built from a data row, with read-only audit columns
' converted from GetValue. Isotopes puts an audit-transaction isotope collection into the
' inherited field the first time it is read, and TransactionIsotopes returns that same collection
' as its concrete type. ModType expands the stored letter code.
Imports ObvoTix.Base

Namespace Element
    Public Class Obj : Inherits NS_Material.Element.Obj

        Public Sub New(row As DataRow)
            MyBase.New(row)
        End Sub
        Public Sub New()
        End Sub


        Public ReadOnly Property AuditID() As Integer
            Get
                Return Convert.ToInt32(Me.GetValue("AuditID"))
            End Get
        End Property

        Public ReadOnly Property ElementWeight() As NullableDouble
            Get
                ' A DBNull weight is returned as NullableDouble constructed from 0 rather than
                ' raising an error.
                If Me.GetValue("ElementWeight") Is DBNull.Value Then Return New NullableDouble(0)
                Return New NullableDouble(Convert.ToDouble(Me.GetValue("ElementWeight")))
            End Get
        End Property

        Public ReadOnly Property ChangedByUserID() As String
            Get
                Return CStr(Me.GetValue("ChangedByUserID"))
            End Get
        End Property

        Public ReadOnly Property SystemDate() As DateTime
            Get
                ' CDate throws on DBNull, so SystemDate must be present.
                Return CDate(Me.GetValue("SystemDate"))
            End Get
        End Property

        Public ReadOnly Property ModType() As String
            Get
                Dim sRet As String = ""
                ' Example: "D" gives "DELETE". Any other code gives an empty string.
                Select Case Me.GetValue("ModType").ToString()
                    Case "A"
                        sRet = "ADD"
                    Case "U"
                        sRet = "UPDATE"
                    Case "D"
                        sRet = "DELETE"
                End Select
                Return sRet
            End Get
        End Property

        Public ReadOnly Property ParentID() As Integer
            Get
                Return Convert.ToInt32(Me.GetValue("ParentID"))
            End Get
        End Property


        Public Overloads Overrides ReadOnly Property Isotopes() As NS_Material.Isotope.Collection
            Get
                ' On the first read, the audit-type collection is stored in mvarIsotopes before
                ' delegating to MyBase.Isotopes. Later reads return the stored field directly.
                If mvarIsotopes Is Nothing Then
                    mvarIsotopes = New NS_Audit_Transaction.Transaction.Isotope.Collection()

                    Return MyBase.Isotopes
                Else
                    Return Me.mvarIsotopes
                End If
            End Get
        End Property

        Public ReadOnly Property TransactionIsotopes() As NS_Audit_Transaction.Transaction.Isotope.Collection
            Get
                ' The CType holds only while Isotopes returns the audit-type collection created
                ' above, and it throws otherwise.
                Return CType(Me.Isotopes, NS_Audit_Transaction.Transaction.Isotope.Collection)
            End Get
        End Property
    End Class
End Namespace
