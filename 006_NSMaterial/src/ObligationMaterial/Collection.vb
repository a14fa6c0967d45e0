' Base for collections of obligation materials over "ObligationMaterial", with the element and
' isotope tables named after it. It can't be created directly, and derived collections may replace
' ReferenceLookup. AddDefault builds a full chain: a new material with the next ID, one default
' element and, through that element, one default isotope.
Imports LSBase

Namespace ObligationMaterial

Public MustInherit Class Collection
  Inherits NS_Base.NSBase.NSBaseCollection

#Region " Data "

  Private mvarReferenceLookup As RalraLor.ReferenceLookup

#End Region

  Public Overrides ReadOnly Property DerivedFields() As String
    Get
      Return MyBase.derivedFields + "Project"
    End Get
  End Property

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
      ' Builds a fresh ReferenceLookup on each call, carrying this collection's Errors. Child
      ' element and isotope collections reach this property through their parents, so an override
      ' here changes what they see.
      Return New RalraLor.ReferenceLookup With {
        .Errors = Errors
      }
    End Get
  End Property
#End Region

#Region " Table "

  Public Overrides ReadOnly Property TableName As String
    Get
      Return "ObligationMaterial"
    End Get
  End Property

  Public Overrides ReadOnly Property TableNames As String
    Get
      Return "ObligationMaterial, ObligationElement, Isotope"
    End Get
  End Property

#End Region

#Region " Add "

  Public Overrides Sub AddDefault()
    MyBase.AddDefault()

    With NSBaseItem(Count - 1)
      ' ObligationID is set before ObligationElements.AddDefault runs, because the new element
      ' copies it from this item through its ParentObligationMaterial.
      .ObligationID = MaxID()
      .GeneratedDetailLines = ""
      .LineNumber = 0

      .ObligationElements.AddDefault()
    End With
  End Sub

#End Region

#Region " Property mapping "

  Protected Overrides Sub InitPropertyMappings()
    MyBase.InitPropertyMappings()

    With PropertyMappings
      .Add("ObligationID", "ObligationID")
      .Add("LineNumber", "LineNumber")
      .Add("CountryOfObligation", "CountryOfObligation")
      .Add("Xcproc_date", "Xcproc_date")
      .Add("GeneratedDetailLines", "GeneratedDetailLines")
    End With
  End Sub

#End Region

  Public Overrides Sub Refresh()
    MyBase.Refresh(False)
  End Sub

End Class

End Namespace
