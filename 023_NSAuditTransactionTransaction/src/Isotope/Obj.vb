' Represents one audit isotope record built from a data row. Its properties read columns through
' GetValue and convert them. The weight properties turn DBNull into a NullableDouble built from 0,
' while the integer and date properties require a value. ModType expands the stored letter code.
Imports NS_Base.NSBase
Imports ObvoTix.Base

Namespace Isotope
    Public Class Obj : Inherits NS_Material.Isotope.Obj
        ''' <summary>
        ''' A TransactionRulesBase is constructed for every instance, whichever constructor runs.
        ''' </summary>
        Protected mvarTransactionRulesBase As New NS_BusinessLogic.TransactionRulesBase()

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

        Public ReadOnly Property IsotopeWeight() As NullableDouble
            Get
                ' A DBNull weight is returned as NullableDouble constructed from 0 rather than
                ' raising an error.
                If Me.GetValue("IsotopeWeight") Is DBNull.Value Then Return New NullableDouble(0)
                Return New NullableDouble(Convert.ToDouble(Me.GetValue("IsotopeWeight")))
            End Get
        End Property
        Public ReadOnly Property IsotopeWeightPercent() As NullableDouble
            Get
                ' The percent follows the same DBNull rule as IsotopeWeight.
                If Me.GetValue("IsotopeWeightPercent") Is DBNull.Value Then Return New NullableDouble(0)
                Return New NullableDouble(Convert.ToDouble(Me.GetValue("IsotopeWeightPercent")))
            End Get
        End Property

        Public ReadOnly Property ChangedByUserID() As String
            Get
                Return CStr(Me.GetValue("ChangedByUserID"))
            End Get
        End Property

        Public ReadOnly Property SystemDate() As DateTime
            Get
                ' CDate throws when SystemDate is DBNull.
                Return CDate(Me.GetValue("SystemDate"))
            End Get
        End Property

        Public ReadOnly Property ModType() As String
            Get
                Dim sRet As String = ""
                ' Example: "A" gives "ADD". Any other code gives an empty string.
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
                ' Convert.ToInt32 throws on DBNull, so ParentID must be set.
                Return Convert.ToInt32(Me.GetValue("ParentID"))
            End Get
        End Property

    End Class
End Namespace
