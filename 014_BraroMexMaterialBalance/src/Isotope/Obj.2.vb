' Isotope entries whose material type setter also derives a generic material type from the
' reference lookup table held by the owning collection, and whose editability simply follows the
' parent object.
Imports NS_BusinessLogic.NSBusinessLogic
Imports LSBusinessLogic.BusinessLogic
Imports GalnoNix.Utility
Imports NS_Utility.Utility
Imports System.Xml.Serialization


Namespace Isotope
Public Class Obj
    Inherits NS_Material.Isotope.Obj

#Region "Constructors"

    Public Sub New(row As DataRow)
        MyBase.New(row)
    End Sub

    Public Sub New()
    End Sub

#End Region

#Region "Public Properties"

    Public Overrides Property MaterialType As String
        Get
            Return Convert.ToString(GetValue("MaterialType"))
        End Get
        Set(value As String)
            ' The type is stored trimmed and upper-cased. GenericMaterialType is then set to one
            ' of four values. A blank type gives an empty value. A type that the lookup flags as
            ' generic with 'T' gives the type itself. A type whose flag is null gives the lookup
            ' row's own GenericMaterialType. Any other type gives the type itself. For example, '
            ' ab ' is stored as 'AB', and with a null flag it takes the GenericMaterialType of the
            ' 'AB' lookup row.
            SetValue("MaterialType", value.Trim.ToUpper)
            If value.Trim.Length = 0 Then
                SetValue("GenericMaterialType", value.Trim)
            Else
                If MyParent.ReferenceLookup.MaterialTypes.Table.Select("MaterialType = '" & value.Trim.ToUpper & "' And IsGenericMaterialType = 'T'").Length > 0 Then
                    SetValue("GenericMaterialType", value.Trim.ToUpper)
                ElseIf MyParent.ReferenceLookup.MaterialTypes.Table.Select("MaterialType = '" & value.Trim.ToUpper & "' And IsGenericMaterialType is Null").Length > 0 Then
                    SetValue("GenericMaterialType", MyParent.ReferenceLookup.MaterialTypes.Table.Select("MaterialType = '" & value.Trim.ToUpper & "'")(0)("GenericMaterialType").ToString)
                Else
                    SetValue("GenericMaterialType", value.Trim.ToUpper)
                End If
            End If

        End Set
    End Property

    Public Overrides ReadOnly Property Editable() As Boolean
        Get
            If MyParentObj.Editable Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public ReadOnly Property MyParent() As Collection
        Get
            Return CType(Parent, Collection)
        End Get
    End Property

#End Region


End Class
End Namespace
