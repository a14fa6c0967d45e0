' Represents one audit-trail concise note built from a data row. Each property reads its column
' through GetValue and converts it, and ModType turns the stored letter code into a word.
' MyParentObj reaches the header that owns the containing collection.
Namespace ConciseNote
    Public Class Obj : Inherits NS_Material.ConciseNote.Obj

        Public Sub New(row As DataRow)
            MyBase.New(row)
        End Sub
        Public Sub New()
        End Sub

        Public ReadOnly Property AuditID() As Integer
            Get
                ' Convert.ToInt32 throws on DBNull, so this column must hold a value.
                Return Convert.ToInt32(Me.GetValue("AuditID"))
            End Get
        End Property


        Public ReadOnly Property VersionID() As Integer
            Get
                Return Convert.ToInt32(Me.GetValue("VersionID"))
            End Get
        End Property

        Public ReadOnly Property ChangedByUserID() As String
            Get
                ' CStr throws on DBNull, so a note without a user id cannot be read through this
                ' property.
                Return CStr(Me.GetValue("ChangedByUserID"))
            End Get
        End Property

        Public ReadOnly Property SystemDate() As DateTime
            Get
                Return CType(Me.GetValue("SystemDate"), DateTime)
            End Get
        End Property

        Public ReadOnly Property ModType() As String
            Get
                Dim sRet As String = ""
                ' Example: "U" gives "UPDATE". Any code other than A, U or D gives an empty
                ' string.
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


        Protected Overrides ReadOnly Property MyParentObj As LSInterface.IGridObject
            Get
                ' Parent is the containing collection, and its ParentObject is cast to the header
                ' type.
                Return CType(Parent.ParentObject, NS_Audit_Transaction.Transaction.Header.Obj)
            End Get
        End Property

    End Class
End Namespace
