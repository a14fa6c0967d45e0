' A typed collection of Contract objects built on TeltaLia.Collection. The overrides give the base
' its table names, a way to wrap each data row, and the property-to-column mappings. New entries
' get an ID from MaxID. Clone copies a contract's fields and each of its detail lines into the
' entry the base appends.
Option Explicit On
Option Strict On

Imports LSBase
Imports ObvoTix.Base
Imports NS_Utility.Utility
Imports CyviLio.CyviLio
Imports System.Reflection.MethodBase
Imports System.Reflection.Assembly

Namespace Contract
Public NotInheritable Class Collection : Inherits TeltaLia.Collection

    ''' <summary>
    ''' DirectCast throws if the base holds an item that is not a Contract Obj.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return DirectCast(BaseItem(index), Obj)
        End Get
    End Property

    Public Overrides ReadOnly Property TableName() As String
        Get
            Return "Contract"
        End Get
    End Property

    ''' <summary>
    ''' Lists the detail table alongside the main one, while TableName names only the main table.
    ''' </summary>
    Public Overrides ReadOnly Property TableNames() As String
        Get
            Return "Contract,ContractDetailLines"
        End Get
    End Property

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal p_auditFlag As Boolean)
        MyBase.New(p_auditFlag)
    End Sub

    ''' <summary>
    ''' Wraps each data row in a Contract Obj.
    ''' </summary>
    Protected Overloads Overrides Sub Add(ByVal row As System.Data.DataRow)
        AddBase(New Obj(row))
    End Sub

    Public Overrides Sub AddDefault()
        MyBase.AddDefault()
        With Item(Count - 1)
            ' The base call appends the new entry, so it is last; it gets MaxID and an empty name.
            .ContractID = MaxID
            .Contract = ""
        End With
    End Sub

    Public Overrides Sub AddNullEntry()
        MyBase.AddNullEntry()
        AddBase(New Obj)
    End Sub

    ''' <summary>
    ''' The base Clone must append the copy, so Item(Count - 1) is the new entry. colObject must be
    ''' a Contract Obj or DirectCast throws.
    ''' </summary>
    Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)

        Dim inObj As Obj = DirectCast(colObject, Obj)

        MyBase.Clone(colObject)

        With Item(Count - 1)
            .PowerCeiling = inObj.PowerCeiling
            .AuthorizedDate = inObj.AuthorizedDate
            .ExpirationDate = inObj.ExpirationDate
            .Status = inObj.Status
            .Comments = inObj.Comments

            ' Each detail line is appended with AddDefault, then filled by the detail collection's
            ' Clone. The loop is skipped when there are no lines.
            For i As Integer = 0 To inObj.ContractDetailLines.Count - 1
                .ContractDetailLines.AddDefault()
                .ContractDetailLines.Clone(inObj.ContractDetailLines(i))
            Next
        End With
    End Sub

    Protected Overrides Sub InitPropertyMappings()
        MyBase.InitPropertyMappings()
        With PropertyMappings
            ' Each property maps to a column of the same name.
            .Add("ContractID", "ContractID")
            .Add("Contract", "Contract")
            .Add("PowerCeiling", "PowerCeiling")
            .Add("AuthorizedDate", "AuthorizedDate")
            .Add("ExpirationDate", "ExpirationDate")
            .Add("Status", "Status")
            .Add("Comments", "Comments")
        End With
    End Sub

    Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
        Return DirectCast(GenericLookup(whereClause), Obj)
    End Function

    Public Function TranslateFilter(ByVal filterCriteria As String) As String
        ' Passes "Contract" as the table for the base translation.
        Return MyBase.TranslateFilter(filterCriteria, "Contract")
    End Function
End Class

End Namespace
