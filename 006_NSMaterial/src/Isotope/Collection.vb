' Holds the isotopes of one element as typed Obj items over the "Isotope" table. ParentElement
' supplies both the ElementID filter used by ParentCriteria and the ElementID given to new rows.
' ReferenceLookup hands the element's reference data down so that each isotope's MaterialType
' setter can resolve a generic type. AddDefault fills a new isotope with empty types and zero
' weight.
Imports ObvoTix.Base


Namespace Isotope

Public Class Collection
  Inherits NS_Base.NSBase.NSBaseCollection

#Region " Data "

  Private mvarReferenceLookup As RalraLor.ReferenceLookup

#End Region

  Public Overrides ReadOnly Property DerivedFields() As String
    Get
      ' Extends the base class's derived field list with MaterialType.
      Return MyBase.derivedFields + "MaterialType"
    End Get
  End Property

#Region " Authority Reference Collections "

  Public ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
    Get
      ' Uses the reference data of the collection that holds the parent element. With no element,
      ' or no such collection, a new ReferenceLookup sharing this collection's Errors is built on
      ' every call, so nothing loaded into it persists between calls.
      If ParentElement IsNot Nothing AndAlso ParentElement.MyParent IsNot Nothing Then
        Return ParentElement.MyParent.ReferenceLookup
      Else
        Return New RalraLor.ReferenceLookup With {
          .Errors = Errors
        }
      End If
    End Get
  End Property

#End Region

#Region " Type Safe Item "

  Default Public Shadows ReadOnly Property NSBaseItem(ByVal index As Integer) As Obj
    Get
      Return CType(MyBase.BaseItem(index), Obj)
    End Get
  End Property

  ' Callers also reach the items by name, as .Item(i).
  Public Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
    Get
      Return NSBaseItem(index)
    End Get
  End Property

#End Region

#Region " Parent "

  Public Overrides ReadOnly Property ParentCriteria As String
    Get
      ' With an ElementID of 7 this yields the mapped ElementID column followed by " = 7", which
      ' limits the collection to that element's isotopes. Without a parent element the base
      ' criteria apply.
      If ParentElement Is Nothing Then
        Return MyBase.ParentCriteria
      End If

      With ParentElement
        Return DataFieldName("ElementID") & " = " & .ElementID
      End With
    End Get
  End Property

  Friend Property ParentElement() As NS_Material.Element.Obj
    Get
      Return CType(ParentObject, Element.Obj)
    End Get
    Set(ByVal Value As NS_Material.Element.Obj)
      ParentObject = Value
    End Set
  End Property

  Public Overrides ReadOnly Property TableName As String
    Get
      Return "Isotope"
    End Get
  End Property

  Public Overrides ReadOnly Property TableNames As String
    Get
      Return "Isotope"
    End Get
  End Property

#End Region

#Region " Add "

  Protected Overrides Sub Add(ByVal row As DataRow)
    MyBase.Add(New Obj(row))
  End Sub

  Public Overrides Sub AddDefault()
    MyBase.AddDefault()

    ' Works on the item MyBase.AddDefault just appended. ParentElement must be set, or reading its
    ' ElementID throws. The empty MaterialType takes the setter's empty branch, which clears
    ' GenericMaterialType without a lookup.
    With NSBaseItem(Count - 1)
      .IsotopeID = BaseCollection.MaxID()
      .ElementID = ParentElement.ElementID
      .MaterialType = ""
      .IsotopeType = ""
      .IsotopeWeight = New NullableDouble(0.0)
    End With
  End Sub

  Public Overrides Sub AddNullEntry()
    MyBase.AddNullEntry()

    MyBase.Add(New Obj)
  End Sub

#End Region

#Region " Property mapping "

  Protected Overrides Sub InitPropertyMappings()
    MyBase.InitPropertyMappings()

    With PropertyMappings
      .Add("ElementID", "ElementID")
      .Add("IsotopeID", "IsotopeID")
      .Add("IsotopeType", "IsotopeType")
      .Add("MaterialType", "MaterialType")
      .Add("GenericMaterialType", "GenericMaterialType")
      .Add("IsotopeWeight", "IsotopeWeight")
    End With
  End Sub

#End Region

#Region " Lookup "

  Protected Shadows Function Lookup(ByVal whereClause As String) As Obj
    Return CType(GenericLookup(whereClause), Obj)
  End Function

  Public Function LookupIsotopeByID(ByVal IsotopeID As Integer) As Integer
    ' Returns the given IsotopeID if an isotope with that ID exists, else 0.
    Dim foundItem As Obj = Lookup(DataFieldName("IsotopeID") & " = " & IsotopeID)

    If foundItem Is Nothing Then
      Return 0
    Else
      Return foundItem.IsotopeID
    End If
  End Function

#End Region

  Public Overrides Sub Refresh()
    MyBase.Refresh(False)
  End Sub

End Class

End Namespace
