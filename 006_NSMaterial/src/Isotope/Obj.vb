' Wraps one isotope row: getters read columns through GetValue and setters write through SetValue.
' Setting MaterialType also derives GenericMaterialType from the MaterialTypes table, reached
' through the parent collection's ReferenceLookup, so the parent collection must be assigned
' first. The three weight-like values treat a null as zero in both directions. Editable follows
' the parent element.
Imports ObvoTix.Base

Namespace Isotope

Public Class Obj
  Inherits NS_Base.NSBase.NSBaseObject

  Public Sub New(ByVal row As DataRow)
    MyBase.New(row)
  End Sub

  Public Sub New()
    MyBase.New()
  End Sub

#Region " Data Access "


  Public Property ElementID() As Integer
    Get
      Return Convert.ToInt32(GetValue("ElementID"))
    End Get
    Set(ByVal Value As Integer)
      SetValue("ElementID", Value)
    End Set
  End Property

  Public Property IsotopeID() As Integer
    Get
      Return Convert.ToInt32(GetValue("IsotopeID"))
    End Get
    Set(ByVal Value As Integer)
      SetValue("IsotopeID", Value)
    End Set
  End Property



  Public Property IsotopeType() As String
    Get
      Return Convert.ToString(GetValue("IsotopeType"))
    End Get
    Set(ByVal Value As String)
      SetValue("IsotopeType", Value.Trim.ToUpper)
    End Set
  End Property


  Public Overridable Property MaterialType() As String
    Get
      Return Convert.ToString(GetValue("MaterialType"))
    End Get
    Set(ByVal Value As String)
      'set MaterialType
      SetValue("MaterialType", Value.Trim.ToUpper)
      'set GenericMaterialType
      If Value.Trim.Length = 0 Then
        ' A blank or all-space value clears GenericMaterialType to "" without consulting the
        ' lookup table.
        SetValue("GenericMaterialType", Value.Trim)
      Else
        ' Single quotes are doubled so the value stays inside the Select string literal. An
        ' unknown type stores the type itself, upper-cased like MaterialType, as its generic
        ' type.
        If Not MyParent.ReferenceLookup.MaterialTypes.Table.Select("MaterialType = '" & Value.Trim.Replace("'", "''") & "'").Length > 0 Then
          SetValue("GenericMaterialType", Value.Trim.ToUpper)
        Else
          ' A known type copies the GenericMaterialType of the first matching row as stored,
          ' without upper-casing. DataTable.Select compares strings case-insensitively unless the
          ' table's CaseSensitive is set, so " ab " can match a row holding "AB", while
          ' MaterialType itself is stored as "AB".
          SetValue("GenericMaterialType", MyParent.ReferenceLookup.MaterialTypes.Table.Select("MaterialType = '" & Value.Trim.Replace("'", "''") & "'")(0)("GenericMaterialType").ToString)
        End If
      End If
    End Set
  End Property

  Public ReadOnly Property GenericMaterialType() As String
    Get
      Return Convert.ToString(GetValue("GenericMaterialType"))
    End Get
  End Property

  Public Property IsotopeWeight() As NullableDouble
    Get
      ' A DBNull column reads as 0.0, never as a null NullableDouble. Together with the setter
      ' writing 0 for a null, this means a missing weight and a zero weight look the same to
      ' callers.
      If GetValue("IsotopeWeight") Is DBNull.Value Then
        Return New NullableDouble(0.0)
      Else
        Return New NullableDouble(Convert.ToDouble(GetValue("IsotopeWeight")))
      End If
    End Get
    Set(ByVal Value As NullableDouble)
      If Value.IsNull Then
        SetValue("IsotopeWeight", 0)
      Else
        SetValue("IsotopeWeight", Value.Value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Follows the same null-as-zero rule as IsotopeWeight. Unlike IsotopeWeight, this column and
  ''' IsotopeLOE have no entry in Collection's property mappings.
  ''' </summary>
  Public Property IsotopeWeightPercent() As NullableDouble
    Get
      If GetValue("IsotopeWeightPercent") Is DBNull.Value Then
        Return New NullableDouble(0.0)
      Else
        Return New NullableDouble(Convert.ToDouble(GetValue("IsotopeWeightPercent")))
      End If
    End Get
    Set(ByVal Value As NullableDouble)
      If Value.IsNull Then
        SetValue("IsotopeWeightPercent", 0)
      Else
        SetValue("IsotopeWeightPercent", Value.Value)
      End If
    End Set
  End Property

  Public Property IsotopeLOE() As NullableDouble
    Get
      If GetValue("IsotopeLOE") Is DBNull.Value Then
        Return New NullableDouble(0.0)
      Else
        Return New NullableDouble(Convert.ToDouble(GetValue("IsotopeLOE")))
      End If
    End Get
    Set(ByVal Value As NullableDouble)
      If Value.IsNull Then
        SetValue("IsotopeLOE", 0)
      Else
        SetValue("IsotopeLOE", Value.Value)
      End If
    End Set
  End Property

#End Region

#Region " Parent "

  Protected Shadows ReadOnly Property MyParent() As Collection
    Get
      Return CType(Parent, Collection)
    End Get
  End Property

  Protected ReadOnly Property MyParentObj() As NS_Material.Element.Obj
    Get
      ' Casts the owner of the parent collection to an element; this isotope's Editable is
      ' whatever that element reports.
      Return CType(Parent.ParentObject, NS_Material.Element.Obj)
    End Get
  End Property

  'Returns True if the Parent Obj is editable
  Public Overrides ReadOnly Property Editable As Boolean
    Get
      Return MyParentObj.Editable
    End Get
  End Property

#End Region

#Region " Authority Reference Collections "

  Public ReadOnly Property MaterialTypeList As RalraLor.MaterialType.Collection
    Get
      ' Exposes the same MaterialTypes collection that the MaterialType setter searches.
      Return MyParent.ReferenceLookup.MaterialTypes
    End Get
  End Property

#End Region

#Region " Status "

  Public Overrides Sub Delete()
    MyBase.Delete()

  End Sub

  Public Overrides Sub UnDelete()
    MyBase.UnDelete()
  End Sub

#End Region

End Class

End Namespace
