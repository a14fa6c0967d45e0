Imports NS_Base.NSBase
Imports NS_Material.Isotope
Imports GalnoNix


Namespace Isotope
Public Class Obj
    Inherits NS_Material.Isotope.Obj

#Region " Class Level Variables "

#End Region

#Region " Constructors "

    Public Sub New(ByVal row As DataRow)
        MyBase.New(row)
    End Sub

    Public Sub New()
    End Sub

#End Region

#Region " Private Properties "

#End Region

#Region " Public Properties "

    Public Overrides Property MaterialType() As String
        Get
            Return Convert.ToString(GetValue("MaterialType"))

        End Get

        Set(ByVal Value As String)
            ' Nothing throws. Empty input clears GenericMaterialType. A type flagged 'T' is its
            ' own generic type. A type with a null flag takes the GenericMaterialType of its first
            ' match. Anything else is used as is, upper-cased.
            SetValue("MaterialType", Value.Trim.ToUpper)
            If Value.Trim.Length = 0 Then
                SetValue("GenericMaterialType", Value.Trim)
            ElseIf MyParent.ReferenceLookup.MaterialTypes.Table.Select("MaterialType = '" & Value.Trim.Replace("'", "''") & "' And IsGenericMaterialType = 'T'").Length > 0 Then
                SetValue("GenericMaterialType", Value.Trim.ToUpper)
            ElseIf MyParent.ReferenceLookup.MaterialTypes.Table.Select("MaterialType = '" & Value.Trim.Replace("'", "''") & "' And IsGenericMaterialType is Null").Length > 0 Then
                SetValue("GenericMaterialType", MyParent.ReferenceLookup.MaterialTypes.Table.Select("MaterialType = '" & Value.Trim.Replace("'", "''") & "'")(0)("GenericMaterialType").ToString)
            Else
                SetValue("GenericMaterialType", Value.Trim.ToUpper)
            End If

        End Set
    End Property


#End Region

End Class
End Namespace
