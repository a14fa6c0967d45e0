Imports ObvoTix.Base

Namespace Element

''' <summary>
''' One element of a material. Its isotopes take their errors, process data and data set from the
''' parent collection on every read; whether it can be edited follows the owning material.
''' </summary>
Public Class Obj
  Inherits NS_Base.NSBase.NSBaseObject

  ''' <summary>
  ''' Protected so that the audit element can seed it with its own isotope collection before the
  ''' getter below runs.
  ''' </summary>
  Protected mvarIsotopes As Isotope.Collection

  Public Sub New(ByVal row As DataRow)
    MyBase.New(row)
  End Sub

  Public Sub New()
    MyBase.New()
  End Sub

#Region " Data Access "

  Public Property MaterialID() As Integer
    Get
      Return Convert.ToInt32(GetValue("MaterialID"))
    End Get
    Set(ByVal Value As Integer)
      SetValue("MaterialID", Value)
    End Set
  End Property

  Public Property ElementID() As Integer
    Get
      Return Convert.ToInt32(GetValue("ElementID"))
    End Get
    Set(ByVal Value As Integer)
      SetValue("ElementID", Value)
    End Set
  End Property

  Public Property ElementType() As String
    Get
      Return Convert.ToString(GetValue("ElementType"))
    End Get
    Set(ByVal Value As String)
      ' Stored trimmed and upper-cased, so " u " is kept as "U". A Nothing value throws on Trim.
      SetValue("ElementType", Value.Trim.ToUpper)
    End Set
  End Property

  ''' <summary>
  ''' A null weight reads as 0 and writing null stores 0, like the isotope weights.
  ''' </summary>
  Public Property ElementWeight() As NullableDouble
    Get
      If GetValue("ElementWeight") Is DBNull.Value Then Return New NullableDouble(0.0)
      Return New NullableDouble(Convert.ToDouble(GetValue("ElementWeight")))
    End Get
    Set(ByVal Value As NullableDouble)
      If Value.IsNull Then
        SetValue("ElementWeight", 0)
      Else
        SetValue("ElementWeight", Value.Value)
      End If
    End Set
  End Property

  Public Property ElementLOE() As NullableDouble
    Get
      ' Same rule as ElementWeight: a null LOE reads as 0, and writing null stores 0.
      If GetValue("ElementLOE") Is DBNull.Value Then Return New NullableDouble(0.0)
      Return New NullableDouble(Convert.ToDouble(GetValue("ElementLOE")))
    End Get
    Set(ByVal Value As NullableDouble)
      If Value.IsNull Then
        SetValue("ElementLOE", 0)
      Else
        SetValue("ElementLOE", Value.Value)
      End If
    End Set
  End Property

#End Region

#Region " Isotopes "

  Public Overridable ReadOnly Property Isotopes() As Isotope.Collection
    Get
      ' Errors, process data, parent and data set are reapplied and the filter rerun on every
      ' read, so each access to Isotopes refilters the collection.
      If mvarIsotopes Is Nothing Then mvarIsotopes = New Isotope.Collection
      With mvarIsotopes
        .Errors = MyParent.Errors
        .ProcessData = MyParent.ProcessData
        .ParentObject = Me
        .AssignDataSet(MyParent.Data)
        If Not .ProcessData.ImportedData Then .Filter()
      End With
      Return mvarIsotopes
    End Get
  End Property

#End Region

#Region " Parent "

  Public Shadows ReadOnly Property MyParent() As Collection
    Get
      Return CType(Parent, Collection)
    End Get
  End Property

  Protected ReadOnly Property MyParentObj() As Material.Obj
    Get
      ' Casts the collection's parent object, which Material.Obj sets when it binds its elements.
      Return CType(Parent.ParentObject, Material.Obj)
    End Get
  End Property

  Public Overrides ReadOnly Property Editable As Boolean
    Get
      ' Asks the owning material; for audit materials, that in turn asks the period row.
      Return MyParentObj.Editable
    End Get
  End Property

#End Region

#Region " Status "

  Public Overrides Sub Delete()
    ' The element is marked first, then its isotopes, which the Isotopes getter rebinds before
    ' they are deleted.
    MyBase.Delete()
    Isotopes.Delete()
  End Sub

  Public Overrides Sub UnDelete()
    ' Mirrors Delete in the same order.
    MyBase.UnDelete()
    Isotopes.UnDelete()
  End Sub

#End Region

End Class

End Namespace
