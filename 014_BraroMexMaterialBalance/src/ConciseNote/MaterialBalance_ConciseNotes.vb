' Ties concise notes to a single material balance entry. The collection keeps its parent material
' in the inherited parent object slot, builds its load filter from that material's MaterialID and
' MaterialBalancePeriodID, and wraps each loaded row in the local Obj type. New default entries
' copy both keys from the parent, so the parent must be assigned before AddDefault is called. The
' MaterialBalancePeriodID column is added to the inherited mappings and exposed on Obj as an
' integer.
Imports ObvoTix.Base
Imports NS_Base.NSBase
Imports NS_Utility.Utility

Namespace ConciseNote

    ''' <summary>
    ''' Concise notes of a material balance, filtered by the parent material and its reporting
    ''' period.
    ''' </summary>
    Public Class Collection
        Inherits NS_Material.ConciseNote.Collection

        Public Sub New()
            MyBase.new()
        End Sub

#Region "Public Functions"

        Public Overrides ReadOnly Property ParentCriteria As String
            Get

                ' Without a parent material the base criteria apply. Otherwise the filter is the
                ' material and its period, e.g. "MaterialID = 5 AND MaterialBalancePeriodID = 42".
                If ParentMaterial Is Nothing Then
                    Return MyBase.ParentCriteria
                Else
                    With ParentMaterial
                        Return DataFieldName("MaterialID") & " = " & .MaterialID & " AND " & DataFieldName("MaterialBalancePeriodID") & " = " & .MaterialBalancePeriodID
                    End With
                End If

            End Get
        End Property

        ''' <summary>
        ''' Typed view over the inherited ParentObject. The getter's CType fails if that object is
        ''' not a Material.Obj. When no parent was set it returns Nothing, and ParentCriteria then
        ''' falls back to the base filter.
        ''' </summary>
        Friend Property ParentMaterial() As Material.Obj
            Get
                Return CType(ParentObject, Material.Obj)
            End Get
            Set(ByVal value As Material.Obj)
                ParentObject = value
            End Set
        End Property

        ''' <summary>
        ''' Shadows the base indexer so callers get the local Obj without casting. The cast relies
        ''' on Add(row) and AddNullEntry having stored Obj instances.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Return CType(MyBase.NSBaseItem(index), Obj)
            End Get
        End Property

#End Region

#Region "Protected Functions"

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "MaterialBalanceConciseNotes"
            End Get
        End Property

        Public Overrides ReadOnly Property TableNames() As String
            Get
                Return "MaterialBalanceConciseNotes"
            End Get
        End Property

        Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
            Add(New Obj(row))
        End Sub

        ''' <summary>
        ''' Lets the base add its default entry, then stamps the last item with the parent's period
        ''' and material keys so it matches ParentCriteria when reloaded. The parent must be set
        ''' beforehand, or the key lookups fail.
        ''' </summary>
        Public Overrides Sub AddDefault()
            Dim mbMaterial As Material.Obj
            MyBase.AddDefault()
            mbMaterial = CType(ParentObject, Material.Obj)
            Item(Count - 1).MaterialBalancePeriodID = mbMaterial.MaterialBalancePeriodID
            Item(Count - 1).MaterialID = mbMaterial.MaterialID
        End Sub

        Public Overrides Sub AddNullEntry()
            Add(New Obj())
        End Sub

        ''' <summary>
        ''' Adds the MaterialBalancePeriodID column to the base mappings; Obj reads and writes it by
        ''' that same name.
        ''' </summary>
        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()
            With PropertyMappings
                .Add("MaterialBalancePeriodID", "MaterialBalancePeriodID")
            End With
        End Sub

#End Region

    End Class

    Public Class Obj
        Inherits NS_Material.ConciseNote.Obj

        Public Sub New(ByVal row As DataRow)
            MyBase.New(row)
        End Sub

        Public Sub New()
        End Sub

#Region "Public Properties"

        ''' <summary>
        ''' Kept in the row through the inherited value accessors under the name mapped in the
        ''' collection, so the period follows the row on save and reload.
        ''' </summary>
        Public Property MaterialBalancePeriodID() As Integer
            Get
                Return Convert.ToInt32(GetValue("MaterialBalancePeriodID"))
            End Get
            Set(ByVal Value As Integer)
                SetValue("MaterialBalancePeriodID", Value)
            End Set
        End Property

#End Region

    End Class

End Namespace
