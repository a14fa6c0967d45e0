' Loads and edits rows of the RISReportingUnits table. Each row holds a RIS, a material type and a
' reporting unit, plus six Boolean flags and a start and end date. Loaded rows are wrapped in Obj,
' and AddDefault and Clone fill in the entry that the base call appended as the last item.
' InitPropertyMappings ties all eleven properties to columns of the same name, and filter
' translation keys on RIS.
Imports LSBase
Imports RalraLor.TeltaLia
Imports LSUtility

Namespace RISReportingUnits
    Public NotInheritable Class Collection
        Inherits TeltaLia.Collection
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal p_auditFlag As Boolean)
            MyBase.New(p_auditFlag)
        End Sub
        Default Public ReadOnly Property Item(ByVal index As Integer) As Obj
            Get
                Item = CType(BaseItem(index), Obj)
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return "RISReportingUnits"
            End Get
        End Property

        ''' <summary>
        ''' TableNames, like TableName, names only this one table.
        ''' </summary>
        Public Overrides ReadOnly Property TableNames() As String
            Get
                Return "RISReportingUnits"
            End Get
        End Property

#Region "Collection Overrides"
        Protected Overrides Sub Add(ByVal row As DataRow)
            MyBase.Add(New Obj(row))
        End Sub

        ''' <summary>
        ''' Sets the three codes to "" and all six flags to False. StartDate and EndDate are not
        ''' touched, so a new entry keeps whatever dates the base gives it.
        ''' </summary>
        Public Overrides Sub AddDefault()
            MyBase.AddDefault()

            With Item(Count - 1)
                .RIS = ""
                .MaterialType = ""
                .ReportingUnit = ""
                .ApplicableToElementWt = False
                .ApplicableToIsotopeWt = False
                .AllowWtPercent = False
                .TransactionApplicability = False
                .InventoryApplicability = False
                .MaterialApplicability = False
            End With
        End Sub
        ''' <summary>
        ''' The base entry is added first, then an empty Obj with no row is appended.
        ''' </summary>
        Public Overrides Sub AddNullEntry()
            MyBase.AddNullEntry()
            MyBase.Add(New Obj)

        End Sub

        ''' <summary>
        ''' Unlike AddDefault, Clone also copies StartDate and EndDate, so all eleven mapped values
        ''' carry over. A colObject of any other type makes the cast throw.
        ''' </summary>
        Public Overrides Sub Clone(ByRef colObject As RalraLor.TeltaLia.Obj)
            MyBase.Clone(colObject)

            Dim aRISReportingUnit As Obj = CType(colObject, Obj)
            With Item(Count - 1)
                .RIS = aRISReportingUnit.RIS
                .MaterialType = aRISReportingUnit.MaterialType
                .ReportingUnit = aRISReportingUnit.ReportingUnit
                .ApplicableToElementWt = aRISReportingUnit.ApplicableToElementWt
                .ApplicableToIsotopeWt = aRISReportingUnit.ApplicableToIsotopeWt
                .AllowWtPercent = aRISReportingUnit.AllowWtPercent
                .TransactionApplicability = aRISReportingUnit.TransactionApplicability
                .InventoryApplicability = aRISReportingUnit.InventoryApplicability
                .MaterialApplicability = aRISReportingUnit.MaterialApplicability
                .StartDate = aRISReportingUnit.StartDate
                .EndDate = aRISReportingUnit.EndDate
            End With
        End Sub

        ''' <summary>
        ''' Property and column names are identical. A new column needs a mapping here, a line in
        ''' Clone and, if it should start blank, a default in AddDefault.
        ''' </summary>
        Protected Overrides Sub InitPropertyMappings()
            MyBase.InitPropertyMappings()

            With PropertyMappings
                .Add("RIS", "RIS")
                .Add("MaterialType", "MaterialType")
                .Add("ReportingUnit", "ReportingUnit")
                .Add("ApplicableToElementWt", "ApplicableToElementWt")
                .Add("ApplicableToIsotopeWt", "ApplicableToIsotopeWt")
                .Add("AllowWtPercent", "AllowWtPercent")
                .Add("TransactionApplicability", "TransactionApplicability")
                .Add("InventoryApplicability", "InventoryApplicability")
                .Add("MaterialApplicability", "MaterialApplicability")
                .Add("StartDate", "StartDate")
                .Add("EndDate", "EndDate")
            End With
        End Sub

        Protected Overloads Function Lookup(ByVal whereClause As String) As Obj
            Lookup = CType(GenericLookup(whereClause), Obj)
        End Function
        ''' <summary>
        ''' Translates filter criteria against the RIS column.
        ''' </summary>
        Public Function TranslateFilter(ByVal filterCriteria As String) As String
            TranslateFilter = MyBase.TranslateFilter(filterCriteria, "RIS")
        End Function

#End Region

    End Class
End Namespace
