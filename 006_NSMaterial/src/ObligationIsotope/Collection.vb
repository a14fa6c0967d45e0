' Loads and manages the rows of the Isotope table that belong to one obligation element, wrapping
' each row as an isotope Obj. ParentCriteria ties the collection to its element by ElementID.
' AddDefault seeds new rows from that element. ReferenceLookup is borrowed from the element's own
' collection when that chain is reachable.
Imports NS_Base.NSBase
Imports ObvoTix.Base
Imports RalraLor

Namespace ObligationIsotope
Public Class Collection
    Inherits NSBaseCollection

    Private mvarReferenceLookup As ReferenceLookup

    Public Overrides ReadOnly Property DerivedFields() As String
        Get
            ' Appends to the base list rather than replacing it.
            Return MyBase.DerivedFields & "MaterialType"
        End Get
    End Property
    Public ReadOnly Property ReferenceLookup As ReferenceLookup
        Get
            ' Reuses the lookup held by the element's collection. Without that chain, each call
            ' builds a fresh lookup that shares this collection's Errors.
            If ParentObligationElement IsNot Nothing AndAlso ParentObligationElement.MyParent IsNot Nothing Then
                Return ParentObligationElement.MyParent.ReferenceLookup
            Else
                Dim rl As New ReferenceLookup
                With rl
                    .Errors = Errors
                End With
                Return rl
            End If
        End Get
    End Property

    Default Public Shadows ReadOnly Property NSBaseItem(ByVal index As Integer) As Obj
        Get
            ' Casts the base item to the isotope Obj, so callers get typed items when indexing.
            Return CType(BaseItem(index), Obj)
        End Get
    End Property

    ' Callers also reach the items by name, as .Item(i).
    Public Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return NSBaseItem(index)
        End Get
    End Property

    Public Overrides ReadOnly Property ParentCriteria As String
        Get
            If Me.ParentObligationElement Is Nothing Then
                ' Without an element the base criteria apply. Otherwise the criteria pair the
                ' mapped ElementID field with the element's id; for element 7 the text ends in " =
                ' 7".
                Return MyBase.ParentCriteria
            Else
                With Me.ParentObligationElement
                    Return DataFieldName("ElementID") & " = " & .ElementID
                End With
            End If
        End Get
    End Property

    Friend Property ParentObligationElement As ObligationElement.Obj
        Get
            Return Me.ParentObject
        End Get
        Set(vValue As ObligationElement.Obj)
            Me.ParentObject = vValue
        End Set
    End Property

    Public Overrides ReadOnly Property TableName As String
        Get
            Return "Isotope"
        End Get
    End Property


    Public Overrides ReadOnly Property TableNames As String
        Get
            Return "Isotope"
        End Get
    End Property


    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)
        MyBase.Add(New ObligationIsotope.Obj(row))

    End Sub
    Public Overrides Sub AddDefault()
        ' The base call adds the row, so the new item is the last one, at Count - 1. It takes its
        ' id from BaseCollection.MaxID and the element's id, so ParentObligationElement must be
        ' set before calling.
        MyBase.AddDefault()
        With NSBaseItem(Count - 1)
            .IsotopeID = BaseCollection.MaxID
            .ElementID = ParentObligationElement.ElementID
            .MaterialType = ""
            .IsotopeType = ""
            .IsotopeWeight = New NullableDouble(0)
        End With

    End Sub
    Public Overrides Sub AddNullEntry()
        MyBase.AddNullEntry()
        ' After the base step, a blank isotope Obj with no row is appended.
        MyBase.Add(New ObligationIsotope.Obj)
    End Sub
    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()
        With PropertyMappings
            ' Each property maps to a column of the same name.
            .Add("ElementID", "ElementID")
            .Add("IsotopeID", "IsotopeID")
            .Add("IsotopeType", "IsotopeType")
            .Add("MaterialType", "MaterialType")
            .Add("IsotopeWeight", "IsotopeWeight")
            .Add("IsotopeWeightPercent", "IsotopeWeightPercent")
        End With

    End Sub
    Protected Shadows Function Lookup(whereClause As String) As Obj
        Return GenericLookup(whereClause)
    End Function
    Public Function LookupIsotopeByID(IsotopeID As Integer) As Integer
        ' Returns the matching isotope's id, or 0 when none matches, so 0 means not found; asking
        ' for 12 yields 12 or 0.
        Dim isotope As Obj = Lookup(DataFieldName("IsotopeID") & " = " & IsotopeID)
        If isotope Is Nothing Then
            Return 0
        Else
            Return isotope.IsotopeID
        End If
    End Function
    Public Overrides Sub Refresh()
        Me.Refresh(False)
    End Sub
End Class
End Namespace
