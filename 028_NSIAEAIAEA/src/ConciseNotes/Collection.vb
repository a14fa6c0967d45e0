' Abstract base for the concise-note collections in this project. It binds the inherited
' concise-note collection to the TransactionConciseNotes table and adds a VersionID mapping to the
' mappings the base class sets up.
Imports NS_Base.NSBase

Namespace ConciseNotes

  ''' -----------------------------------------------------------------------------
  ''' Project	 : NS_IAEA
  ''' Class	 : Collection
  ''' -----------------------------------------------------------------------------
  Public MustInherit Class Collection
    Inherits NS_Material.ConciseNote.Collection

#Region "Properties"
    Public Overrides ReadOnly Property TableName() As String
#If Not LSDUI Then
      Get
        Return "TransactionConciseNotes"
      End Get
#End If
    End Property
#End Region

    ''' <summary>
    ''' The base mappings are registered first so they stay in place, and VersionID is added after
    ''' them under the same name for property and column.
    ''' </summary>
    Protected Overrides Sub InitPropertyMappings()
      MyBase.InitPropertyMappings()

#If Not LSDUI Then
      With Me.PropertyMappings
        .Add("VersionID", "VersionID")
      End With
#End If
    End Sub

  End Class

End Namespace
