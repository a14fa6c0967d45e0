Imports ObvoTix.Base

Namespace Material

''' <summary>
''' Abstract material lines (transaction, inventory, material balance). Derived classes give the
''' table, the parent criteria and the item construction. A new material comes with one element
''' holding one isotope.
''' </summary>
Public MustInherit Class Collection
  Inherits NS_Base.NSBase.NSBaseCollection

#Region " Type Safe Item "

  Default Public Shadows ReadOnly Property NSBaseItem(ByVal index As Integer) As Obj
    Get
      Return CType(MyBase.BaseItem(index), Obj)
    End Get
  End Property

#End Region

#Region " Reference Lookup data "

  Public Overridable ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
    Get
      ' Builds a new lookup on every read unless a derived class shares its parent's.
      Return New RalraLor.ReferenceLookup With {
        .Errors = Errors
      }
    End Get
  End Property

#End Region

#Region " Add "

  Public Overrides Sub AddDefault()
    MyBase.AddDefault()

    With NSBaseItem(Count - 1)
      ' The id is set before the elements are read, so the new element is filtered to it.
      .MaterialID = MaxID()
      .Elements.AddDefault()
    End With
  End Sub

#End Region

#Region " Property mapping "

  Protected Overrides Sub InitPropertyMappings()
    MyBase.InitPropertyMappings()

    With PropertyMappings
      .Add("MaterialID", "MaterialID")
      .Add("Project", "Project")
      .Add("OwnerCode", "OwnerCode")
    End With
  End Sub

#End Region

  Public Overrides Sub Refresh()
    MyBase.Refresh(False)
  End Sub

End Class

End Namespace
