' Binds inventory material rows to a parent report date. ParentCriteria and ReferenceLookup both
' go through ParentInventoryReportDate, so the report date must be set as ParentObject before
' filtering or adding. AddDefault stamps each new material with that date's period. For imported
' data or an add-button action, AddDefault also seeds a first process that carries the date's RIS.
' InitPropertyMappings pairs each inventory property with its column.
Imports NS_Base.NSBase
Imports NS_Material.Material
Imports RalraLor

Namespace Material

Public Class Collection
    Inherits NS_Material.Material.Collection

#Region " Class Level Variables "

#End Region

#Region " Private Properties "

    Public Overrides ReadOnly Property ParentCriteria() As String

        Get
            Dim workParentCriteria As String

            ' Without a parent report date the base criteria apply. With one, rows are limited to
            ' that date's period: period 42 gives the mapped column name followed by " = 42".
            If ParentInventoryReportDate Is Nothing Then
                workParentCriteria = MyBase.ParentCriteria
            Else
                With ParentInventoryReportDate
                    workParentCriteria = DataFieldName("InventoryPeriodID") & " = " & .InventoryPeriodID
                End With
            End If

            Return workParentCriteria

        End Get

    End Property


    ''' <summary>
    ''' Kept in the inherited ParentObject, so the getter's cast fails if ParentObject holds any
    ''' other type.
    ''' </summary>
    Friend Property ParentInventoryReportDate() As ReportDate.Obj

        Get
            Return CType(ParentObject, ReportDate.Obj)
        End Get

        Set(ByVal Value As ReportDate.Obj)
            ParentObject = Value
        End Set

    End Property

#End Region

#Region " Public Properties "

    Public Overrides ReadOnly Property ReferenceLookup() As ReferenceLookup
        Get
            ' Shares the lookup of the report date's parent collection when there is one.
            ' Otherwise a fresh lookup is built on each call and reports into this collection's
            ' Errors.
            If ParentInventoryReportDate IsNot Nothing AndAlso ParentInventoryReportDate.MyParent IsNot Nothing Then
                Return ParentInventoryReportDate.MyParent.ReferenceLookup
            Else
                Dim refLookup As New ReferenceLookup
                With refLookup
                    .Errors = Errors
                End With
                Return refLookup
            End If
        End Get
    End Property

    Default Shadows ReadOnly Property Item(ByVal index As Integer) As Obj
        Get
            Return CType(NSBaseItem(index), Obj)
        End Get
    End Property

#End Region

#Region " Public Methods "

    Public Overrides ReadOnly Property TableName() As String

        Get
            Return "InventoryMaterial"
        End Get

    End Property

    Public Overrides ReadOnly Property TableNames() As String

        Get
            ' The material table together with its element and isotope child tables.
            Return "InventoryMaterial, InventoryElement, InventoryIsotope"
        End Get

    End Property

    Protected Overrides Sub Add(ByVal row As DataRow)

        MyBase.Add(New Obj(row))

    End Sub


    Public Overrides Sub AddDefault()

        MyBase.AddDefault()

        ' The base call appends the new row, so the last item is the one just added.
        With Me.Item(MyBase.Count - 1)
            ' Throws if no parent report date has been set.
            .InventoryPeriodID = ParentInventoryReportDate.InventoryPeriodID

            ' Only for imported rows or an add-button action does a new material get a default
            ' process, the report date's RIS on that process, zero items, and a sequence number
            ' equal to its 1-based position; the third material gets 3.
            If ProcessData.ImportedData Or ProcessData.AddButton Then
                .InventoryProcesses.AddDefault()
                .SetProcessRis()
                .NumberOfItems = New ObvoTix.Base.NullableInt32(0)
                .SequenceNumber = New ObvoTix.Base.NullableInt32(MyBase.Count)

            End If

        End With

    End Sub

    Protected Overrides Sub InitPropertyMappings()

        ' Base mappings are added first; each pair then maps a property to the column of the same
        ' name.
        MyBase.InitPropertyMappings()

        With PropertyMappings
            .Add("InventoryPeriodID", "InventoryPeriodID")
            .Add("cccn", "cccn")
            .Add("Scrap", "Scrap")
            .Add("ANSIScrapCode", "ANSIScrapCode")
            .Add("cuea_prod", "cuea_prod")
            .Add("cuea_cat", "cuea_cat")
            .Add("SequenceNumber", "SequenceNumber")
            .Add("BatchNumber", "BatchNumber")
            .Add("NumberOfItems", "NumberOfItems")
            .Add("KeyMeasurementPoint", "KeyMeasurementPoint")
            .Add("MeasurementBasis", "MeasurementBasis")
            .Add("OtherKeyMeasurementPoint", "OtherKeyMeasurementPoint")
            .Add("MeasurementMethod", "MeasurementMethod")
            .Add("CompCode", "CompCode")
            .Add("FacilityCompCode", "FacilityCompCode")
            .Add("IAEACompCode", "IAEACompCode")
            .Add("crpt_ccn", "crpt_ccn")
            .Add("ProcessCode", "ProcessCode")
            .Add("Location", "Location")
            .Add("SiteMBA", "SiteMBA")
            .Add("HasErrors", "HasErrors")
        End With

    End Sub

#End Region

End Class
End Namespace
