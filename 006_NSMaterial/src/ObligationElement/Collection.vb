' Holds the elements of one obligation material as typed Obj items over "ObligationElement", with
' the Isotope table named alongside it in TableNames. ParentObligationMaterial provides the
' ObligationID used both to filter rows and to stamp new ones. ReferenceLookup defers to that
' material's collection. Each default element is created together with one default obligation
' isotope.
Imports ObvoTix.Base

Namespace ObligationElement

Public Class Collection
  Inherits NS_Base.NSBase.NSBaseCollection

  Private mvarReferenceLookup As RalraLor.ReferenceLookup

#Region " Type Safe Item "

  ''' <summary>
  ''' Casts the base item to this namespace's Obj, throwing InvalidCastException if the base list
  ''' holds any other type.
  ''' </summary>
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


  Public ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
    Get
      ' Borrows the reference data of the collection that holds the parent obligation material.
      ' Otherwise it builds a new ReferenceLookup carrying this collection's Errors on each call.
      If ParentObligationMaterial IsNot Nothing AndAlso ParentObligationMaterial.MyParent IsNot Nothing Then
        Return ParentObligationMaterial.MyParent.ReferenceLookup
      Else
        Return New RalraLor.ReferenceLookup With {
          .Errors = Errors
        }
      End If
    End Get
  End Property

  Public Overrides ReadOnly Property ParentCriteria As String
    Get
      If ParentObligationMaterial Is Nothing Then
        Return MyBase.ParentCriteria
      End If

      With ParentObligationMaterial
        ' For an ObligationID of 40 this yields the mapped ObligationID column followed by " =
        ' 40". Without a parent the base criteria apply.
        Return DataFieldName("ObligationID") & " = " & .ObligationID
      End With
    End Get
  End Property

  Friend Property ParentObligationMaterial() As ObligationMaterial.Obj
    Get
      Return CType(ParentObject, ObligationMaterial.Obj)
    End Get
    Set(ByVal Value As ObligationMaterial.Obj)
      ParentObject = Value
    End Set
  End Property
#End Region

#Region " Table "

  Public Overrides ReadOnly Property TableName As String
    Get
      Return "ObligationElement"
    End Get
  End Property

  Public Overrides ReadOnly Property TableNames As String
    Get
      Return "ObligationElement, Isotope"
    End Get
  End Property

#End Region

#Region " Add "

  Protected Overrides Sub Add(ByVal row As DataRow)
    MyBase.Add(New Obj(row))
  End Sub

  Public Overrides Sub AddDefault()
    MyBase.AddDefault()

    ' Fills the element MyBase.AddDefault just appended. ParentObligationMaterial must already be
    ' set, or reading its ObligationID throws.
    With NSBaseItem(Count - 1)
      .ElementID = MaxID()
      .ElementWeight = New NullableDouble(0.0)
      .ElementType = ""
      .ObligationID = ParentObligationMaterial.ObligationID
      .ObligationIsotopes.AddDefault()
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
      .Add("ObligationID", "ObligationID")
      .Add("ElementID", "ElementID")
      .Add("ElementType", "ElementType")
      .Add("ElementWeight", "ElementWeight")
    End With
  End Sub

#End Region

#Region " Lookup "

  Protected Shadows Function Lookup(ByVal whereClause As String) As Obj
    Return CType(GenericLookup(whereClause), Obj)
  End Function

#End Region


  Public Overrides Sub Refresh()
    MyBase.Refresh(False)

  End Sub

End Class

End Namespace
