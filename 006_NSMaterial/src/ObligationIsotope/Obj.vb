' Wraps one isotope row of an obligation element, exposing its ids, type codes and weight as typed
' properties. It reaches up through its collection for the shared reference lookup, and up to the
' element for editability.
Imports ObvoTix.Base
Imports NS_Base.NSBase

Namespace ObligationIsotope
Public Class Obj
    Inherits NSBaseObject


    Public Sub New(ByVal row As System.Data.DataRow)
        MyBase.New(row)
    End Sub
    Public Sub New()
        MyBase.New()

    End Sub
    Public Property ElementID() As Integer
        Get
            Return Convert.ToInt32(GetValue("ElementID"))
        End Get
        Set(ByVal value As Integer)
            SetValue("ElementID", value)
        End Set
    End Property

    Public Property IsotopeID() As Integer
        Get
            Return Convert.ToInt32(GetValue("IsotopeID"))
        End Get
        Set(ByVal value As Integer)
            SetValue("IsotopeID", value)
        End Set
    End Property

    Public Property IsotopeType() As String
        Get
            Return Convert.ToString(GetValue("IsotopeType"))
        End Get
        Set(ByVal value As String)
            ' Trimmed and upper-cased on write; MaterialType below follows the same rule.
            SetValue("IsotopeType", value.Trim.ToUpper)
        End Set
    End Property
 
    Public Property MaterialType As String
        Get
            Return Convert.ToString(GetValue("MaterialType"))
        End Get
        Set(ByVal value As String)
            SetValue("MaterialType", value.Trim.ToUpper)
        End Set
    End Property

    Public Property IsotopeWeight As NullableDouble
        Get
            ' A database null reads as weight 0, and a null value is written as 0, so empty and
            ' zero weights are stored alike.
            If GetValue("IsotopeWeight") Is DBNull.Value Then
                Return New NullableDouble(0)
            Else
                Return New NullableDouble(Convert.ToDouble(GetValue("IsotopeWeight")))
            End If
        End Get
        Set(ByVal value As NullableDouble)
            If value.IsNull Then
                SetValue("IsotopeWeight", 0)
            Else
                SetValue("IsotopeWeight", value.Value)
            End If
        End Set
    End Property

    Protected ReadOnly Property MyParent As Collection
        Get
            Return Me.Parent
        End Get
    End Property

    Protected ReadOnly Property MyParentObj As ObligationElement.Obj
        Get
            ' Parent is the isotope collection, whose ParentObject is the owning obligation
            ' element. That element's Editable in turn comes from the obligation material.
            Return Parent.ParentObject
        End Get
    End Property

    Public Overrides ReadOnly Property Editable As Boolean
        Get
            Return MyParentObj.Editable
        End Get
    End Property

    Public ReadOnly Property MaterialTypeList As RalraLor.MaterialType.Collection
        Get
            ' Material types come from the collection's ReferenceLookup. When the parent chain is
            ' present, that is the element collection's shared lookup.
            Return MyParent.ReferenceLookup.MaterialTypes
        End Get
    End Property

    Public Overrides Sub Delete()
        ' Only the base behaviour runs; unlike the element, an isotope holds no child collection
        ' to cascade to.
        MyBase.Delete()
    End Sub
    Public Overrides Sub UnDelete()
        MyBase.UnDelete()
    End Sub
   
End Class
End Namespace
