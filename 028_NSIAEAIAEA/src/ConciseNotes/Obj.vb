' Abstract base for concise-note items that adds a VersionID value, read from and written to the
' item's row through the inherited GetValue and SetValue.
Imports NS_Base.NSBase

Namespace ConciseNotes

  ''' -----------------------------------------------------------------------------
  ''' Project	 : NS_IAEA
  ''' Class	 : Obj
  ''' -----------------------------------------------------------------------------
  Public MustInherit Class Obj
    Inherits NS_Material.ConciseNote.Obj

#Region "Constructor"
    Public Sub New(ByVal row As System.Data.DataRow)
      MyBase.New(row)
    End Sub
    Public Sub New()
      MyBase.New()
    End Sub
#End Region

#Region "Properties"
    Public Property VersionID() As Integer
#If Not LSDUI Then
      Get
        ' Convert.ToInt32 throws on a DBNull value, so reading VersionID assumes the column holds
        ' a number.
        Return Convert.ToInt32(GetValue("VersionID"))
      End Get
      Set(ByVal Value As Integer)
        SetValue("VersionID", Value)
      End Set
#End If
    End Property
#End Region

  End Class

End Namespace
