Option Strict Off
Option Explicit On

' Rebuilt part of the typed DataSet rptM742Rds: its .xsd and the generated code below were
' missing from the first commit, so this file gives what the other pieces use: the DataSet's
' constructor, InitClass and table properties, and the table, row and event members they lack.
' Columns come from the pieces' own column lists; tables from what the report forms merge in.

Partial Public Class rptM742Rds
    Inherits Global.System.Data.DataSet

    Private tableMAINREPORT As MAINREPORTDataTable
    Private tableREPORTDATA As REPORTDATADataTable
    Private tableParameters As ParametersDataTable

    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    Public ReadOnly Property MAINREPORT() As MAINREPORTDataTable
        Get
            Return Me.tableMAINREPORT
        End Get
    End Property

    Public ReadOnly Property REPORTDATA() As REPORTDATADataTable
        Get
            Return Me.tableREPORTDATA
        End Get
    End Property

    Public ReadOnly Property Parameters() As ParametersDataTable
        Get
            Return Me.tableParameters
        End Get
    End Property

    Private Sub InitClass()
        Me.DataSetName = "rptM742Rds"
        Me.tableMAINREPORT = New MAINREPORTDataTable()
        MyBase.Tables.Add(Me.tableMAINREPORT)
        Me.tableREPORTDATA = New REPORTDATADataTable()
        MyBase.Tables.Add(Me.tableREPORTDATA)
        Me.tableParameters = New ParametersDataTable()
        MyBase.Tables.Add(Me.tableParameters)
    End Sub

    Partial Public Class MAINREPORTDataTable
        Inherits Global.System.Data.DataTable

        Private columnTableName As Global.System.Data.DataColumn
        Private columnNoData As Global.System.Data.DataColumn
        Private columnRIS As Global.System.Data.DataColumn
        Private columnClassifyByRIS As Global.System.Data.DataColumn
        Private columnMaterialType As Global.System.Data.DataColumn
        Private columnMaterialBalanceCategory As Global.System.Data.DataColumn
        Private columnOtherRIS As Global.System.Data.DataColumn
        Private columnOwnerCode As Global.System.Data.DataColumn
        Private columnElementWeight As Global.System.Data.DataColumn
        Private columnIsotopeWeight As Global.System.Data.DataColumn
        Private columnCostEx As Global.System.Data.DataColumn
        Private columnCostTotal As Global.System.Data.DataColumn
        Private columnOther_RIS_Name As Global.System.Data.DataColumn
        Private columnCategoryTitle As Global.System.Data.DataColumn
        Private columnXAssociatedFieldOffice As Global.System.Data.DataColumn
        Private columnFieldOfficeName As Global.System.Data.DataColumn
        Private columnFieldOfficeClass As Global.System.Data.DataColumn
        Private columnRIS_Name As Global.System.Data.DataColumn
        Private columnFieldOfficeClass2 As Global.System.Data.DataColumn
        Private columnReceiptCode As Global.System.Data.DataColumn
        Private columnRemovalCode As Global.System.Data.DataColumn
        Private columnXNMB_EL_WT As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "MAINREPORT"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public ReadOnly Property TableNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTableName
            End Get
        End Property
        Public ReadOnly Property NoDataColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNoData
            End Get
        End Property
        Public ReadOnly Property RISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRIS
            End Get
        End Property
        Public ReadOnly Property ClassifyByRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnClassifyByRIS
            End Get
        End Property
        Public ReadOnly Property MaterialTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaterialType
            End Get
        End Property
        Public ReadOnly Property MaterialBalanceCategoryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaterialBalanceCategory
            End Get
        End Property
        Public ReadOnly Property OtherRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherRIS
            End Get
        End Property
        Public ReadOnly Property OwnerCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOwnerCode
            End Get
        End Property
        Public ReadOnly Property ElementWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnElementWeight
            End Get
        End Property
        Public ReadOnly Property IsotopeWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsotopeWeight
            End Get
        End Property
        Public ReadOnly Property CostExColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCostEx
            End Get
        End Property
        Public ReadOnly Property CostTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCostTotal
            End Get
        End Property
        Public ReadOnly Property Other_RIS_NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOther_RIS_Name
            End Get
        End Property
        Public ReadOnly Property CategoryTitleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCategoryTitle
            End Get
        End Property
        Public ReadOnly Property XAssociatedFieldOfficeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnXAssociatedFieldOffice
            End Get
        End Property
        Public ReadOnly Property FieldOfficeNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldOfficeName
            End Get
        End Property
        Public ReadOnly Property FieldOfficeClassColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldOfficeClass
            End Get
        End Property
        Public ReadOnly Property RIS_NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRIS_Name
            End Get
        End Property
        Public ReadOnly Property FieldOfficeClass2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldOfficeClass2
            End Get
        End Property
        Public ReadOnly Property ReceiptCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceiptCode
            End Get
        End Property
        Public ReadOnly Property RemovalCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRemovalCode
            End Get
        End Property
        Public ReadOnly Property XNMB_EL_WTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnXNMB_EL_WT
            End Get
        End Property
        Private Sub InitClass()
            Me.columnTableName = New Global.System.Data.DataColumn("TableName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTableName)
            Me.columnNoData = New Global.System.Data.DataColumn("NoData", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNoData)
            Me.columnRIS = New Global.System.Data.DataColumn("RIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRIS)
            Me.columnClassifyByRIS = New Global.System.Data.DataColumn("ClassifyByRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClassifyByRIS)
            Me.columnMaterialType = New Global.System.Data.DataColumn("MaterialType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaterialType)
            Me.columnMaterialBalanceCategory = New Global.System.Data.DataColumn("MaterialBalanceCategory", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaterialBalanceCategory)
            Me.columnOtherRIS = New Global.System.Data.DataColumn("OtherRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOtherRIS)
            Me.columnOwnerCode = New Global.System.Data.DataColumn("OwnerCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOwnerCode)
            Me.columnElementWeight = New Global.System.Data.DataColumn("ElementWeight", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElementWeight)
            Me.columnIsotopeWeight = New Global.System.Data.DataColumn("IsotopeWeight", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotopeWeight)
            Me.columnCostEx = New Global.System.Data.DataColumn("CostEx", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCostEx)
            Me.columnCostTotal = New Global.System.Data.DataColumn("CostTotal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCostTotal)
            Me.columnOther_RIS_Name = New Global.System.Data.DataColumn("Other_RIS_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOther_RIS_Name)
            Me.columnCategoryTitle = New Global.System.Data.DataColumn("CategoryTitle", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCategoryTitle)
            Me.columnXAssociatedFieldOffice = New Global.System.Data.DataColumn("XAssociatedFieldOffice", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnXAssociatedFieldOffice)
            Me.columnFieldOfficeName = New Global.System.Data.DataColumn("FieldOfficeName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldOfficeName)
            Me.columnFieldOfficeClass = New Global.System.Data.DataColumn("FieldOfficeClass", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldOfficeClass)
            Me.columnRIS_Name = New Global.System.Data.DataColumn("RIS_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRIS_Name)
            Me.columnFieldOfficeClass2 = New Global.System.Data.DataColumn("FieldOfficeClass2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldOfficeClass2)
            Me.columnReceiptCode = New Global.System.Data.DataColumn("ReceiptCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReceiptCode)
            Me.columnRemovalCode = New Global.System.Data.DataColumn("RemovalCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemovalCode)
            Me.columnXNMB_EL_WT = New Global.System.Data.DataColumn("XNMB_EL_WT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnXNMB_EL_WT)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MAINREPORTRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MAINREPORTRow)
        End Function

    End Class

    Partial Public Class MAINREPORTRow

        Public Function IsTableNameNull() As Boolean
            Return Me.IsNull(Me.tableMAINREPORT.TableNameColumn)
        End Function

    End Class

    Partial Public Class REPORTDATADataTable
        Inherits Global.System.Data.DataTable

        Private columnTableName As Global.System.Data.DataColumn
        Private columnReportID As Global.System.Data.DataColumn
        Private columnReportParams As Global.System.Data.DataColumn
        Private columnReportFileName As Global.System.Data.DataColumn
        Private columnReportTitle1 As Global.System.Data.DataColumn
        Private columnReportTitle2 As Global.System.Data.DataColumn
        Private columnReportTitle3 As Global.System.Data.DataColumn
        Private columnReportTitle4 As Global.System.Data.DataColumn
        Private columnPageTitle1 As Global.System.Data.DataColumn
        Private columnPageTitle2 As Global.System.Data.DataColumn
        Private columnPageTitle3 As Global.System.Data.DataColumn
        Private columnPageTitle4 As Global.System.Data.DataColumn
        Private columnReportCat As Global.System.Data.DataColumn
        Private columnReportClassification As Global.System.Data.DataColumn
        Private columnClassificationLevel As Global.System.Data.DataColumn
        Private columnRunDate As Global.System.Data.DataColumn
        Private columnReportDate As Global.System.Data.DataColumn
        Private columnTransactionProcessPeriod As Global.System.Data.DataColumn
        Private columnOperatorName As Global.System.Data.DataColumn
        Private columnOperatorContractLine As Global.System.Data.DataColumn
        Private columnClassificationGuidanceLine As Global.System.Data.DataColumn
        Private columnADCName As Global.System.Data.DataColumn
        Private columnADCJobTitle As Global.System.Data.DataColumn
        Private columnADCDate As Global.System.Data.DataColumn
        Private columnPreliminaryRows As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "REPORTDATA"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public ReadOnly Property TableNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTableName
            End Get
        End Property
        Public ReadOnly Property ReportIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportID
            End Get
        End Property
        Public ReadOnly Property ReportParamsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportParams
            End Get
        End Property
        Public ReadOnly Property ReportFileNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportFileName
            End Get
        End Property
        Public ReadOnly Property ReportTitle1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportTitle1
            End Get
        End Property
        Public ReadOnly Property ReportTitle2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportTitle2
            End Get
        End Property
        Public ReadOnly Property ReportTitle3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportTitle3
            End Get
        End Property
        Public ReadOnly Property ReportTitle4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportTitle4
            End Get
        End Property
        Public ReadOnly Property PageTitle1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPageTitle1
            End Get
        End Property
        Public ReadOnly Property PageTitle2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPageTitle2
            End Get
        End Property
        Public ReadOnly Property PageTitle3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPageTitle3
            End Get
        End Property
        Public ReadOnly Property PageTitle4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnPageTitle4
            End Get
        End Property
        Public ReadOnly Property ReportCatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportCat
            End Get
        End Property
        Public ReadOnly Property ReportClassificationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportClassification
            End Get
        End Property
        Public ReadOnly Property ClassificationLevelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnClassificationLevel
            End Get
        End Property
        Public ReadOnly Property RunDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRunDate
            End Get
        End Property
        Public ReadOnly Property ReportDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportDate
            End Get
        End Property
        Public ReadOnly Property TransactionProcessPeriodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTransactionProcessPeriod
            End Get
        End Property
        Public ReadOnly Property OperatorNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatorName
            End Get
        End Property
        Public ReadOnly Property OperatorContractLineColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOperatorContractLine
            End Get
        End Property
        Public ReadOnly Property ClassificationGuidanceLineColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnClassificationGuidanceLine
            End Get
        End Property
        Public ReadOnly Property ADCNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnADCName
            End Get
        End Property
        Public ReadOnly Property ADCJobTitleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnADCJobTitle
            End Get
        End Property
        Public ReadOnly Property ADCDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnADCDate
            End Get
        End Property
        Public ReadOnly Property PreliminaryRowsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPreliminaryRows
            End Get
        End Property
        Private Sub InitClass()
            Me.columnTableName = New Global.System.Data.DataColumn("TableName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTableName)
            Me.columnReportID = New Global.System.Data.DataColumn("ReportID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportID)
            Me.columnReportParams = New Global.System.Data.DataColumn("ReportParams", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportParams)
            Me.columnReportFileName = New Global.System.Data.DataColumn("ReportFileName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportFileName)
            Me.columnReportTitle1 = New Global.System.Data.DataColumn("ReportTitle1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportTitle1)
            Me.columnReportTitle2 = New Global.System.Data.DataColumn("ReportTitle2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportTitle2)
            Me.columnReportTitle3 = New Global.System.Data.DataColumn("ReportTitle3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportTitle3)
            Me.columnReportTitle4 = New Global.System.Data.DataColumn("ReportTitle4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportTitle4)
            Me.columnPageTitle1 = New Global.System.Data.DataColumn("PageTitle1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPageTitle1)
            Me.columnPageTitle2 = New Global.System.Data.DataColumn("PageTitle2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPageTitle2)
            Me.columnPageTitle3 = New Global.System.Data.DataColumn("PageTitle3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPageTitle3)
            Me.columnPageTitle4 = New Global.System.Data.DataColumn("PageTitle4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPageTitle4)
            Me.columnReportCat = New Global.System.Data.DataColumn("ReportCat", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportCat)
            Me.columnReportClassification = New Global.System.Data.DataColumn("ReportClassification", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportClassification)
            Me.columnClassificationLevel = New Global.System.Data.DataColumn("ClassificationLevel", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClassificationLevel)
            Me.columnRunDate = New Global.System.Data.DataColumn("RunDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRunDate)
            Me.columnReportDate = New Global.System.Data.DataColumn("ReportDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportDate)
            Me.columnTransactionProcessPeriod = New Global.System.Data.DataColumn("TransactionProcessPeriod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransactionProcessPeriod)
            Me.columnOperatorName = New Global.System.Data.DataColumn("OperatorName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatorName)
            Me.columnOperatorContractLine = New Global.System.Data.DataColumn("OperatorContractLine", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOperatorContractLine)
            Me.columnClassificationGuidanceLine = New Global.System.Data.DataColumn("ClassificationGuidanceLine", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClassificationGuidanceLine)
            Me.columnADCName = New Global.System.Data.DataColumn("ADCName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnADCName)
            Me.columnADCJobTitle = New Global.System.Data.DataColumn("ADCJobTitle", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnADCJobTitle)
            Me.columnADCDate = New Global.System.Data.DataColumn("ADCDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnADCDate)
            Me.columnPreliminaryRows = New Global.System.Data.DataColumn("PreliminaryRows", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPreliminaryRows)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New REPORTDATARow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(REPORTDATARow)
        End Function

    End Class

    Partial Public Class ParametersDataTable
        Inherits Global.System.Data.DataTable

        Private columnTableName As Global.System.Data.DataColumn
        Private columnParameterName As Global.System.Data.DataColumn
        Private columnParameterValue As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "Parameters"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public ReadOnly Property TableNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTableName
            End Get
        End Property
        Public ReadOnly Property ParameterNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParameterName
            End Get
        End Property
        Public ReadOnly Property ParameterValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnParameterValue
            End Get
        End Property
        Private Sub InitClass()
            Me.columnTableName = New Global.System.Data.DataColumn("TableName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTableName)
            Me.columnParameterName = New Global.System.Data.DataColumn("ParameterName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParameterName)
            Me.columnParameterValue = New Global.System.Data.DataColumn("ParameterValue", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParameterValue)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ParametersRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ParametersRow)
        End Function

    End Class

End Class
