' Wraps one obligation element row, exposing its ids, type and weight as typed properties, and
' owns that element's isotope collection. The collection is built lazily and rewired to this
' element's parent collection on every read. Editability comes from the owning obligation
' material, and Delete and UnDelete cascade from the element to its isotopes.
Imports ObvoTix.Base
Imports NS_Base.NSBase
Imports ni = NS_Material.ObligationIsotope

Namespace ObligationElement
Public Class Obj
    Inherits NSBaseObject

    Protected mvarObligationIsotopes As ni.Collection

    Public Sub New(row As DataRow)
        MyBase.New(row)
    End Sub

    Public Sub New()
    End Sub

    Public Property ObligationID As Integer
        Get
            Return Convert.ToInt32(GetValue("ObligationID"))
        End Get
        Set(value As Integer)
            SetValue("ObligationID", value)
        End Set
    End Property

    Public Property ElementID As Integer
        Get
            Return Convert.ToInt32(GetValue("ElementID"))
        End Get
        Set(value As Integer)
            SetValue("ElementID", value)
        End Set
    End Property

    Public Property ElementType As String
        Get
            Return Convert.ToString(GetValue("ElementType"))
        End Get
        Set(value As String)
            ' Stored trimmed and upper-cased, so " fe " is saved as "FE".
            SetValue("ElementType", value.Trim.ToUpper)
        End Set
    End Property

    Public Property ElementWeight As NullableDouble
        Get
            ' A database null reads as weight 0, and the setter writes 0 for a null value, so a
            ' missing weight and a zero weight look the same.
            If GetValue("ElementWeight") Is DBNull.Value Then
                Return New NullableDouble(0)
            Else
                Return New NullableDouble(Convert.ToDouble(GetValue("ElementWeight")))
            End If
        End Get
        Set(value As NullableDouble)
            If value.IsNull Then
                SetValue("ElementWeight", 0)
            Else
                SetValue("ElementWeight", value.Value)
            End If
        End Set
    End Property

    Public Overridable ReadOnly Property ObligationIsotopes As ni.Collection
        Get
            If mvarObligationIsotopes Is Nothing Then
                mvarObligationIsotopes = New ni.Collection
            End If
            ' These assignments run on every access, not only on creation, so the collection
            ' always follows the parent's current Errors, ProcessData and data set. Filtering is
            ' skipped for imported data.
            With mvarObligationIsotopes
                .Errors = MyParent.Errors
                .ProcessData = MyParent.ProcessData
                .ParentObject = Me
                .AssignDataSet(MyParent.Data)
                If Not (.ProcessData.ImportedData) Then
                    .Filter()
                End If
            End With
            Return mvarObligationIsotopes
        End Get
    End Property

    Public ReadOnly Property MyParent As Collection
        Get
            Return Parent
        End Get
    End Property

    Protected ReadOnly Property MyParentObj As ObligationMaterial.Obj
        Get
            ' Parent is this element's collection; its ParentObject is the obligation material
            ' that owns it.
            Return Parent.ParentObject
        End Get
    End Property

    Public Overrides ReadOnly Property Editable As Boolean
        Get
            Return MyParentObj.Editable
        End Get
    End Property

    Public Overrides Sub Delete()
        ' The element is marked first, then its isotopes. UnDelete restores them in the same
        ' order.
        MyBase.Delete()
        ObligationIsotopes.Delete()
    End Sub

    Public Overrides Sub UnDelete()
        MyBase.UnDelete()
        ObligationIsotopes.UnDelete()
    End Sub

End Class
End Namespace
