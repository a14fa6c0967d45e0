Imports NS_Base.NSBase
Imports NS_Material.ConciseNote

Namespace ConciseNote
''' <summary>
''' Concise notes of an inventory material.
''' </summary>
Public Class Collection
    Inherits NS_Material.ConciseNote.Collection

#Region " Class Level Variables "

#End Region

#Region " Private Properties "

    ''' <summary>
    ''' When no parent material is set, the base class criteria is used. Otherwise the filter is
    ''' built from the parent's own IDs, with column names resolved through DataFieldName, so a note
    ''' matches only if both its material and its inventory period equal the parent's.
    ''' </summary>
    Public Overrides ReadOnly Property ParentCriteria() As String

        Get
            Dim workParentCriteria As String

            ' This branch covers only the case where ParentObject is Nothing. A ParentObject of
            ' another type makes the ParentMaterial cast throw instead of reaching here.
            If ParentMaterial Is Nothing Then
                workParentCriteria = MyBase.ParentCriteria
            Else
                With ParentMaterial
                    ' Filters on the parent material's MaterialID and InventoryPeriodID, e.g.
                    ' "MaterialID = 5 AND InventoryPeriodID = 12".
                    workParentCriteria = DataFieldName("MaterialID") & " = " & .MaterialID & " AND " & DataFieldName("InventoryPeriodID") & " = " & .InventoryPeriodID

                End With
            End If

            Return workParentCriteria

        End Get

    End Property

    ''' <summary>
    ''' Typed view over the inherited ParentObject. The getter uses CType, so a parent of any other
    ''' type raises InvalidCastException.
    ''' </summary>
    Friend Property ParentMaterial() As Material.Obj

        Get
            Return CType(ParentObject, Material.Obj)
        End Get

        Set(ByVal Value As Material.Obj)
            ParentObject = Value
        End Set

    End Property

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Shadows the base indexer to return the inventory Obj. The cast holds for entries created
    ''' through this class's Add and AddNullEntry.
    ''' </summary>
    Default Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return CType(NSBaseItem(index), Obj)
        End Get
    End Property

#End Region

#Region " Public Methods "

    Public Overrides ReadOnly Property TableName() As String

        Get
            Return "InventoryConciseNotes"
        End Get

    End Property

    ''' <summary>
    ''' Names the same single table as TableName.
    ''' </summary>
    Public Overrides ReadOnly Property TableNames() As String

        Get
            Return "InventoryConciseNotes"
        End Get

    End Property


    ''' <summary>
    ''' Wraps each loaded row in the inventory Obj so the typed Item cast succeeds.
    ''' </summary>
    Protected Overrides Sub Add(ByVal row As DataRow)

        MyBase.Add(New Obj(row))

    End Sub


    Public Overrides Sub AddDefault()

        MyBase.AddDefault()

        ' ParentObject must be a Material.Obj. The new note takes its period and material IDs.
        With CType(ParentObject, Material.Obj)
            ' Count - 1 is the entry the base call just appended. For example, with 3 notes before
            ' the call, index 3 is the new one.
            Me.Item(Me.Count - 1).InventoryPeriodID = .InventoryPeriodID
            Me.Item(Me.Count - 1).MaterialID = .MaterialID
        End With

    End Sub

    ''' <summary>
    ''' Appends an Obj with no backing DataRow, built by the parameterless constructor.
    ''' </summary>
    Public Overrides Sub AddNullEntry()

        Call MyBase.Add(New Obj())

    End Sub

    Protected Overrides Sub InitPropertyMappings()

        ' Base mappings are added first; this class then adds only the period column.
        MyBase.InitPropertyMappings()

        With PropertyMappings
            .Add("InventoryPeriodID", "InventoryPeriodID")
        End With

    End Sub

#End Region

End Class
End Namespace
