' Represents one authorization that pairs a RIS with a material type, and stores both values
' unchanged. Its material-type list depends on the purpose of the owning collection, so an
' instance must belong to a RISAuthorizedMaterialType.Collection before MaterialTypeList is read.
Imports LSBase
Imports CyviLioHandler
Imports RalraLor.TeltaLia

Namespace RISAuthorizedMaterialType
    Public NotInheritable Class Obj
        Inherits TeltaLia.Obj

        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub

#Region "Properties"
        Public Property RIS() As String
            Get
                ' CType returns Nothing for a missing value and throws InvalidCastException for
                ' DBNull, unlike the Convert.ToString getters in RIS.Obj. The setter stores the
                ' value without trimming or upper-casing.
                Return CType(GetValue("RIS"), String)
            End Get
            Set(ByVal Value As String)
                SetValue("RIS", Value)
            End Set
        End Property
        Public Property MaterialType() As String
            Get
                Return CType(GetValue("MaterialType"), String)
            End Get
            Set(ByVal Value As String)
                SetValue("MaterialType", Value)
            End Set
        End Property
#End Region

#Region "Objects, Collections, and enumerators"
#Region "Collections"

#Region "Code Collections"

        ''' <summary>
        ''' DirectCast throws if the parent is any other collection type. Inventory uses the full
        ''' MaterialTypes, while MaterialBalance and Transaction use GenericMaterialTypes; the Else
        ''' branch is reached only for a value outside the enum.
        ''' </summary>
        Public ReadOnly Property MaterialTypeList() As RalraLor.MaterialType.Collection
            Get
                Select Case DirectCast(MyParent, Collection).CollectionType
                    Case Collection.MaterialTypeAuthorizedFor_Enum.Inventory
                        Return MyParent.ReferenceLookup.MaterialTypes
                    Case Collection.MaterialTypeAuthorizedFor_Enum.MaterialBalance
                        Return MyParent.ReferenceLookup.GenericMaterialTypes
                    Case Collection.MaterialTypeAuthorizedFor_Enum.Transaction
                        Return MyParent.ReferenceLookup.GenericMaterialTypes
                    Case Else
                        Return MyParent.ReferenceLookup.MaterialTypes
                End Select

            End Get
        End Property

#End Region

#Region "Other Object Collections"

#End Region

#Region "Other Objects"



#End Region

#End Region
#End Region

    End Class
End Namespace
