Option Strict Off
Option Explicit On

' Rebuilt part of the typed DataSet rptM__742: its .xsd and the generated code below were
' missing from the first commit, so this file gives what the other pieces use: the DataSet's
' constructor, InitClass and table properties, and the table, row and event members they lack.
' Columns come from the pieces' own column lists; tables from what the report forms merge in.

Partial Public Class rptM__742
    Inherits Global.System.Data.DataSet

    Private tableMAINREPORT As MAINREPORTDataTable
    Private tableREPORTDATA As REPORTDATADataTable
    Private tableParameters As ParametersDataTable
    Private tablePreliminaryData As PreliminaryDataDataTable
    Private tableGeneratedData As GeneratedDataDataTable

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

    Public ReadOnly Property PreliminaryData() As PreliminaryDataDataTable
        Get
            Return Me.tablePreliminaryData
        End Get
    End Property

    Public ReadOnly Property GeneratedData() As GeneratedDataDataTable
        Get
            Return Me.tableGeneratedData
        End Get
    End Property

    Private Sub InitClass()
        Me.DataSetName = "rptM__742"
        Me.tableMAINREPORT = New MAINREPORTDataTable()
        MyBase.Tables.Add(Me.tableMAINREPORT)
        Me.tableREPORTDATA = New REPORTDATADataTable()
        MyBase.Tables.Add(Me.tableREPORTDATA)
        Me.tableParameters = New ParametersDataTable()
        MyBase.Tables.Add(Me.tableParameters)
        Me.tablePreliminaryData = New PreliminaryDataDataTable()
        MyBase.Tables.Add(Me.tablePreliminaryData)
        Me.tableGeneratedData = New GeneratedDataDataTable()
        MyBase.Tables.Add(Me.tableGeneratedData)
    End Sub

    Partial Public Class MAINREPORTDataTable

        Public ReadOnly Property ConciseNoteFlagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConciseNoteFlag
            End Get
        End Property
        Public ReadOnly Property ProjectColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProject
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
        Public ReadOnly Property Element_AstrickColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnElement_Astrick
            End Get
        End Property
        Public ReadOnly Property Isotope_AstrickColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsotope_Astrick
            End Get
        End Property
        Public ReadOnly Property ProductionCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductionCode
            End Get
        End Property
        Public ReadOnly Property RIS_NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRIS_Name
            End Get
        End Property
        Public ReadOnly Property Other_RIS_NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOther_RIS_Name
            End Get
        End Property
        Public ReadOnly Property OtherFieldOfficeClassColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherFieldOfficeClass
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
        Public Event MAINREPORTRowChanging As MAINREPORTRowChangeEventHandler

        Public Event MAINREPORTRowChanged As MAINREPORTRowChangeEventHandler

        Public Event MAINREPORTRowDeleting As MAINREPORTRowChangeEventHandler

        Public Event MAINREPORTRowDeleted As MAINREPORTRowChangeEventHandler

        Friend Sub InitVars()
            Me.columnTypeCode = MyBase.Columns("TypeCode")
            Me.columnFirstCode = MyBase.Columns("FirstCode")
            Me.columnRIS = MyBase.Columns("RIS")
            Me.columnMaterialType = MyBase.Columns("MaterialType")
            Me.columnStartDate = MyBase.Columns("StartDate")
            Me.columnEndDate = MyBase.Columns("EndDate")
            Me.columnMaterialBalanceCategory = MyBase.Columns("MaterialBalanceCategory")
            Me.columnOtherRIS = MyBase.Columns("OtherRIS")
            Me.columnInventoryChangeType = MyBase.Columns("InventoryChangeType")
            Me.columnInternalLineNumber = MyBase.Columns("InternalLineNumber")
            Me.columnInternalTransfer = MyBase.Columns("InternalTransfer")
            Me.columnES = MyBase.Columns("ES")
            Me.columnConciseNoteFlag = MyBase.Columns("ConciseNoteFlag")
            Me.columnProject = MyBase.Columns("Project")
            Me.columnOwnerCode = MyBase.Columns("OwnerCode")
            Me.columnElementWeight = MyBase.Columns("ElementWeight")
            Me.columnIsotopeWeight = MyBase.Columns("IsotopeWeight")
            Me.columnXAssociatedFieldOffice = MyBase.Columns("XAssociatedFieldOffice")
            Me.columnFieldOfficeName = MyBase.Columns("FieldOfficeName")
            Me.columnFieldOfficeClass = MyBase.Columns("FieldOfficeClass")
            Me.columnElement_Astrick = MyBase.Columns("Element_Astrick")
            Me.columnIsotope_Astrick = MyBase.Columns("Isotope_Astrick")
            Me.columnProductionCode = MyBase.Columns("ProductionCode")
            Me.columnRIS_Name = MyBase.Columns("RIS_Name")
            Me.columnOther_RIS_Name = MyBase.Columns("Other_RIS_Name")
            Me.columnOtherFieldOfficeClass = MyBase.Columns("OtherFieldOfficeClass")
            Me.columnFieldOfficeClass2 = MyBase.Columns("FieldOfficeClass2")
            Me.columnReceiptCode = MyBase.Columns("ReceiptCode")
            Me.columnRemovalCode = MyBase.Columns("RemovalCode")
            Me.columnDetail = MyBase.Columns("Detail")
            Me.columnApplicationCode = MyBase.Columns("ApplicationCode")
            Me.columnXNMB_EL_WT = MyBase.Columns("XNMB_EL_WT")
            Me.columnXNMB_ISO_WT = MyBase.Columns("XNMB_ISO_WT")
            Me.columnMaterialName = MyBase.Columns("MaterialName")
            Me.columnClassificationName = MyBase.Columns("ClassificationName")
            Me.columnUnits = MyBase.Columns("Units")
            Me.columnElementDecimalPlace = MyBase.Columns("ElementDecimalPlace")
            Me.columnIsotopeDecimalPlace = MyBase.Columns("IsotopeDecimalPlace")
            Me.columnAverageAssay = MyBase.Columns("AverageAssay")
            Me.columnLine742 = MyBase.Columns("Line742")
            Me.columnCategoryTitle = MyBase.Columns("CategoryTitle")
            Me.columnClassifyByRIS = MyBase.Columns("ClassifyByRIS")
            Me.columnMQSYtoDate = MyBase.Columns("MQSYtoDate")
            Me.columnDateRange = MyBase.Columns("DateRange")
        End Sub

        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

    End Class

    Public Class MAINREPORTRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As MAINREPORTRow
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As MAINREPORTRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As MAINREPORTRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Public Delegate Sub MAINREPORTRowChangeEventHandler(ByVal sender As Object, ByVal e As MAINREPORTRowChangeEvent)

    Partial Public Class REPORTDATADataTable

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
    End Class

    Public Class REPORTDATARowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As REPORTDATARow
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As REPORTDATARow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As REPORTDATARow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    Public Delegate Sub REPORTDATARowChangeEventHandler(ByVal sender As Object, ByVal e As REPORTDATARowChangeEvent)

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

    Partial Public Class PreliminaryDataDataTable
        Inherits Global.System.Data.DataTable

        Private columnTableName As Global.System.Data.DataColumn
        Private columnPreliminaryRows As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "PreliminaryData"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public ReadOnly Property TableNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTableName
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
            Me.columnPreliminaryRows = New Global.System.Data.DataColumn("PreliminaryRows", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPreliminaryRows)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New PreliminaryDataRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(PreliminaryDataRow)
        End Function

    End Class

    Partial Public Class GeneratedDataDataTable
        Inherits Global.System.Data.DataTable

        Private columnTableName As Global.System.Data.DataColumn
        Private columnGeneratedRows As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "GeneratedData"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public ReadOnly Property TableNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTableName
            End Get
        End Property
        Public ReadOnly Property GeneratedRowsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGeneratedRows
            End Get
        End Property
        Private Sub InitClass()
            Me.columnTableName = New Global.System.Data.DataColumn("TableName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTableName)
            Me.columnGeneratedRows = New Global.System.Data.DataColumn("GeneratedRows", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeneratedRows)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New GeneratedDataRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(GeneratedDataRow)
        End Function

    End Class

End Class
