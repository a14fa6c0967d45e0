' Keeps rows of the MaterialType table as a typed collection of Obj entries. The Collection wraps
' each data row in an Obj and seeds new entries with empty MaterialType and GenericMaterialType
' and a zero ClassificationName. It copies the descriptive fields of an existing entry on Clone
' and maps each property to a column of the same name. Unlike the link collections, it holds no
' cached lookup collections of its own. MaterialType is the key column given to TranslateFilter.
#Region "Option Statements"

Option Strict On
Option Explicit On

#End Region

#Region "Imports Statements"

Imports ObvoTix.Base
Imports LSBase.Constants
Imports GalnoNix.Utils
#End Region

Namespace MaterialType

#Region "MaterialType - Definition"

Public NotInheritable Class Collection
    Inherits RalraLor.TeltaLia.Collection

#Region "Collection Constructors"

    Public Sub New()

        MyBase.New()

    End Sub

    Public Sub New(p_auditFlag As Boolean)

        MyBase.New(p_auditFlag)

    End Sub

#End Region

#Region "Collection Properties"

    ''' <summary>
    ''' Typed indexer. An entry that is not an Obj makes CType throw InvalidCastException.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Item = CType(BaseItem(index), Obj)
        End Get
    End Property

#End Region

#Region "Collection Properties Overrides"

    Public Overrides ReadOnly Property TableName() As String
        Get
            TableName = "MaterialType"
        End Get
    End Property

#End Region

#Region "Collection Methods"

    Protected Overrides Sub Add(ByVal row As System.Data.DataRow)

        ' Wraps each data row in an Obj before handing it to the object Add overload.
        Add(New Obj(row))

    End Sub

    Public Overrides Sub AddDefault()

        Dim objMaterialType As Obj

        MyBase.AddDefault()

        ' Takes the last entry as the one the base call just appended.
        objMaterialType = Item(Count - 1)

        With objMaterialType
            ' Only these three fields are seeded. The weights, flags, limits and titles keep
            ' whatever values the new entry has after the base call.
            .MaterialType = ""
            .ClassificationName = 0
            .GenericMaterialType = ""
        End With

        objMaterialType = Nothing

    End Sub

    Public Overrides Sub AddNullEntry()
        ' The base records the null entry first. Then an Obj with no data row is appended.
        MyBase.AddNullEntry()
        MyBase.Add(New Obj)
    End Sub

    Public Overrides Sub Clone(ByRef colObject As TeltaLia.Obj)

        Dim objMaterialType As Obj

        ' The base copy runs first, and the With block then fills the entry it left last.
        MyBase.Clone(colObject)

        ' DirectCast throws InvalidCastException if the source is not a MaterialType.Obj.
        objMaterialType = DirectCast(colObject, MaterialType.Obj)

        With Item(Count - 1)
            ' Every mapped field except MaterialType is copied, so this block does not give the
            ' clone the source's key value.
            .Name = objMaterialType.Name
            .ClassificationName = objMaterialType.ClassificationName
            .GenericMaterialType = objMaterialType.GenericMaterialType
            .XNTR_EL_WT = objMaterialType.XNTR_EL_WT
            .XNTR_ISO_WT = objMaterialType.XNTR_ISO_WT
            .XNIN_EL_WT = objMaterialType.XNIN_EL_WT
            .XNIN_ISO_WT = objMaterialType.XNIN_ISO_WT
            .XNMB_EL_WT = objMaterialType.XNMB_EL_WT
            .XNMB_ISO_WT = objMaterialType.XNMB_ISO_WT
            .XNTR_EL_DP = objMaterialType.XNTR_EL_DP
            .XNTR_ISO_DP = objMaterialType.XNTR_ISO_DP
            .XNIN_EL_DP = objMaterialType.XNIN_EL_DP
            .XNIN_ISO_DP = objMaterialType.XNIN_ISO_DP
            .XNMB_EL_DP = objMaterialType.XNMB_EL_DP
            .XNMB_ISO_DP = objMaterialType.XNMB_ISO_DP
            .TransactionApplicable = objMaterialType.TransactionApplicable
            .InventoryApplicable = objMaterialType.InventoryApplicable
            .InventoryAssayApplicable = objMaterialType.InventoryAssayApplicable
            .AssayRange = objMaterialType.AssayRange
            .LowerAssayLimit = objMaterialType.LowerAssayLimit
            .UpperAssayLimit = objMaterialType.UpperAssayLimit
            .XAverageLowerAssay = objMaterialType.XAverageLowerAssay
            .ElementWeightTitle = objMaterialType.ElementWeightTitle
            .IsotopeWeightTitle = objMaterialType.IsotopeWeightTitle
            .AssayWeightTitle = objMaterialType.AssayWeightTitle
            .InventoryReportHeading = objMaterialType.InventoryReportHeading
            .COEISpecialUse = objMaterialType.COEISpecialUse
            .AssetType = objMaterialType.AssetType
            .ReferenceNumber = objMaterialType.ReferenceNumber
            .TransactionAssayApplicable = objMaterialType.TransactionAssayApplicable
            .ElementName = objMaterialType.ElementName
            .IsotopeName = objMaterialType.IsotopeName
            .ElementWeightApplicable = objMaterialType.ElementWeightApplicable
            .IsotopeWeightApplicable = objMaterialType.IsotopeWeightApplicable
            .IsGenericMaterialType = objMaterialType.IsGenericMaterialType
        End With

    End Sub

    Protected Overrides Sub InitPropertyMappings()

        ' The base mappings come first, then one same-named pair for each property. A new property
        ' needs a pair here, and also a line in the Clone block above if it should be copied.
        MyBase.InitPropertyMappings()

        With PropertyMappings
            .Add("MaterialType", "MaterialType")
            .Add("Name", "Name")
            .Add("ClassificationName", "ClassificationName")
            .Add("GenericMaterialType", "GenericMaterialType")
            .Add("XNTR_EL_WT", "XNTR_EL_WT")
            .Add("XNTR_ISO_WT", "XNTR_ISO_WT")
            .Add("XNIN_EL_WT", "XNIN_EL_WT")
            .Add("XNIN_ISO_WT", "XNIN_ISO_WT")
            .Add("XNMB_EL_WT", "XNMB_EL_WT")
            .Add("XNMB_ISO_WT", "XNMB_ISO_WT")
            .Add("XNTR_EL_DP", "XNTR_EL_DP")
            .Add("XNTR_ISO_DP", "XNTR_ISO_DP")
            .Add("XNIN_EL_DP", "XNIN_EL_DP")
            .Add("XNIN_ISO_DP", "XNIN_ISO_DP")
            .Add("XNMB_EL_DP", "XNMB_EL_DP")
            .Add("XNMB_ISO_DP", "XNMB_ISO_DP")
            .Add("TransactionApplicable", "TransactionApplicable")
            .Add("InventoryApplicable", "InventoryApplicable")
            .Add("InventoryAssayApplicable", "InventoryAssayApplicable")
            .Add("AssayRange", "AssayRange")
            .Add("LowerAssayLimit", "LowerAssayLimit")
            .Add("UpperAssayLimit", "UpperAssayLimit")
            .Add("XAverageLowerAssay", "XAverageLowerAssay")
            .Add("ElementWeightTitle", "ElementWeightTitle")
            .Add("IsotopeWeightTitle", "IsotopeWeightTitle")
            .Add("AssayWeightTitle", "AssayWeightTitle")
            .Add("InventoryReportHeading", "InventoryReportHeading")
            .Add("COEISpecialUse", "COEISpecialUse")
            .Add("AssetType", "AssetType")
            .Add("ReferenceNumber", "ReferenceNumber")
            .Add("TransactionAssayApplicable", "TransactionAssayApplicable")
            .Add("ElementName", "ElementName")
            .Add("IsotopeName", "IsotopeName")
            .Add("ElementWeightApplicable", "ElementWeightApplicable")
            .Add("IsotopeWeightApplicable", "IsotopeWeightApplicable")
            .Add("IsGenericMaterialType", "IsGenericMaterialType")
        End With

    End Sub

    ''' <summary>
    ''' Runs the base GenericLookup with the given where clause and casts the result to Obj.
    ''' </summary>
    Protected Function Lookup(ByVal whereClause As String) As Obj
        Return (CType(MyBase.GenericLookup(whereClause), Obj))
    End Function

    Public Function TranslateFilter(ByVal filterCriteria As String) As String

        ' Passes MaterialType to the base as the key column for the filter.
        Return MyBase.TranslateFilter(filterCriteria, "MaterialType")

    End Function

#End Region

End Class

#End Region

End Namespace
