Imports ObvoTix.Base

Namespace Element

''' <summary>
''' Elements of one material, limited by MaterialID when a parent is set. A new element comes with
''' one isotope.
''' </summary>
Public Class Collection
  Inherits NS_Base.NSBase.NSBaseCollection

#Region " Type Safe Item "

  Default Public Shadows ReadOnly Property NSBaseItem(ByVal index As Integer) As Obj
    Get
      ' The audit element collection's Item casts this result again, to its own Obj type.
      Return CType(MyBase.BaseItem(index), Obj)
    End Get
  End Property

#End Region

#Region " Authority Reference Collections "

  Public ReadOnly Property ReferenceLookup() As RalraLor.ReferenceLookup
    Get
      ' Shares the owning material collection's lookup when the chain exists.
      If ParentMaterial IsNot Nothing AndAlso ParentMaterial.MyParent IsNot Nothing Then
        ' In the audit tree this chain ends at the report date collection, which builds a new
        ' lookup on each read.
        Return ParentMaterial.MyParent.ReferenceLookup
      Else
        Return New RalraLor.ReferenceLookup With {
          .Errors = Errors
        }
      End If
    End Get
  End Property

#End Region

#Region " Parent "

  Public Overrides ReadOnly Property ParentCriteria As String
    Get
      If ParentMaterial Is Nothing Then
        Return MyBase.ParentCriteria
      End If

      With ParentMaterial
        ' Only MaterialID narrows the rows here: a parent with MaterialID 10 gives MaterialID =
        ' 10. The audit collection adds a ParentID term.
        Return DataFieldName("MaterialID") & " = " & .MaterialID
      End With
    End Get
  End Property

  ''' <summary>
  ''' Material.Obj sets this through ParentObject when it binds its elements.
  ''' </summary>
  Friend Property ParentMaterial() As Material.Obj
    Get
      Return CType(ParentObject, Material.Obj)
    End Get
    Set(ByVal Value As Material.Obj)
      ParentObject = Value
    End Set
  End Property

  Public Overrides ReadOnly Property TableName As String
    Get
      Return "Element"
    End Get
  End Property

  Public Overrides ReadOnly Property TableNames As String
    Get
      Return "Element, Isotope"
    End Get
  End Property

#End Region

#Region " Add "

  Protected Overrides Sub Add(ByVal row As DataRow)
    MyBase.Add(New Obj(row))
  End Sub

  Public Overrides Sub AddDefault()
    MyBase.AddDefault()

    With NSBaseItem(Count - 1)
      ' The new element takes its id from MaxID before anything reads its isotopes.
      .ElementID = MaxID()
      ' ParentMaterial must be set; its id makes the new element match ParentCriteria.
      .MaterialID = ParentMaterial.MaterialID
      .ElementWeight = New NullableDouble(0.0)
      ' Reading Isotopes binds and filters the isotope collection to this new element before its
      ' default isotope is added.
      .Isotopes.AddDefault()
    End With
  End Sub

  Public Overrides Sub AddNullEntry()
    MyBase.AddNullEntry()
    ' After the base null entry, an Obj built without a row is added.
    MyBase.Add(New Obj)
  End Sub

#End Region

#Region " Property mapping "

  Protected Overrides Sub InitPropertyMappings()
    MyBase.InitPropertyMappings()

    With PropertyMappings
      .Add("MaterialID", "MaterialID")
      .Add("ElementID", "ElementID")
      .Add("ElementWeight", "ElementWeight")
    End With
  End Sub

#End Region

#Region " Lookup "

  Protected Shadows Function Lookup(ByVal whereClause As String) As Obj
    ' Casts whatever GenericLookup returns for the where clause to this collection's Obj.
    Return CType(GenericLookup(whereClause), Obj)
  End Function

#End Region

  Public Overrides Sub Refresh()
    MyBase.Refresh(False)
  End Sub

End Class

End Namespace
