' Base wrapper for one obligation-material row, exposing its columns as integer or trimmed,
' upper-cased string properties. It owns an ObligationElement.Collection that is re-bound to this
' item on each access. Delete and UnDelete carry through to those elements.
Imports LSBase

Namespace ObligationMaterial

Public MustInherit Class Obj
  Inherits NS_Base.NSBase.NSBaseObject

  Protected Sub New(ByVal row As DataRow)
    MyBase.New(row)
  End Sub

  Protected Sub New()
    MyBase.New()
  End Sub

#Region " Data Access "

  Public Property ObligationID() As Integer
    Get
      Return Convert.ToInt32(GetValue("ObligationID"))
    End Get
    Set(ByVal Value As Integer)
      SetValue("ObligationID", Value)
    End Set
  End Property


  Public Property LineNumber() As Integer
    Get
      Return Convert.ToInt32(GetValue("LineNumber"))
    End Get
    Set(ByVal Value As Integer)
      SetValue("LineNumber", Value)
    End Set
  End Property


  Public Property CountryOfObligation() As String
    Get
      Return Convert.ToString(GetValue("CountryOfObligation"))
    End Get
    Set(ByVal Value As String)
      SetValue("CountryOfObligation", Value.Trim.ToUpper)
    End Set
  End Property


  Public Property Xcproc_date() As String
    Get
      Return Convert.ToString(GetValue("Xcproc_date"))
    End Get
    Set(ByVal Value As String)
      SetValue("Xcproc_date", Value.Trim.ToUpper)
    End Set
  End Property

  Public Property GeneratedDetailLines() As String
    Get
      Return Convert.ToString(GetValue("GeneratedDetailLines"))
    End Get
    Set(ByVal Value As String)
      SetValue("GeneratedDetailLines", Value.Trim.ToUpper)
    End Set
  End Property

#End Region

#Region " Obligation Elements "

  Protected mvarObligationElements As ObligationElement.Collection

  Public Overridable ReadOnly Property ObligationElements() As ObligationElement.Collection
    Get
      If mvarObligationElements Is Nothing Then
        mvarObligationElements = New ObligationElement.Collection
      End If

      ' Every access, not just the first, copies the parent collection's Errors, ProcessData and
      ' data set into the child and points it at this item. It then calls Filter unless
      ' ProcessData marks the data as imported, so MyParent must be set before the first read.
      With mvarObligationElements

        .Errors = MyParent.Errors
        .ProcessData = MyParent.ProcessData
        .ParentObject = Me
        .AssignDataSet(MyParent.Data)

        If Not .ProcessData.ImportedData Then .Filter()

      End With
      Return mvarObligationElements
    End Get
  End Property

#End Region

#Region " Parent "

  Public Shadows ReadOnly Property MyParent() As Collection
    Get
      Return CType(Parent, Collection)
    End Get
  End Property

#End Region

#Region " Status "

  Public Overrides Sub Delete()
    MyBase.Delete()
    ' The row is marked first, then each of its elements through the collection, which is re-bound
    ' by the property read before the call.
    ObligationElements.Delete()
  End Sub

  Public Overrides Sub UnDelete()
    MyBase.UnDelete()
    ObligationElements.UnDelete()
  End Sub

#End Region

End Class

End Namespace
