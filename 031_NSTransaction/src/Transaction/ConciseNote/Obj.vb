' One concise note row, adding a VersionID field that links it to a transaction header.
Imports ObvoTix.Base
Imports NS_Material.MaterialGeneral
Imports NS_Transaction.Transaction

Namespace Transaction.ConciseNote
    Public Class Obj : Inherits NS_Material.ConciseNote.Obj
        Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub
        Sub New()
            MyBase.New()
        End Sub
        Public Property VersionID As Integer
            Get
                ' Convert.ToInt32 throws on DBNull, so VersionID must be set before it is read;
                ' the collection's AddDefault sets it.
                Return Convert.ToInt32(GetValue("VersionID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("VersionID", Value)
            End Set
        End Property
        Protected Overrides ReadOnly Property MyParentObj As LSInterface.IGridObject
            Get
                ' The owner is the header set on the holding collection, reached through
                ' Parent.ParentObject and cast to Header.Obj.
                Return CType(Parent.ParentObject, NS_Transaction.Transaction.Header.Obj)
            End Get
        End Property
    End Class
End Namespace
