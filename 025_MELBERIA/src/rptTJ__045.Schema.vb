Option Strict Off
Option Explicit On

' Rebuilt part of the typed DataSet rptTJ__045: its .xsd and the generated code below were
' missing from the first commit, so this file gives what the other pieces use: the DataSet's
' constructor, InitClass and table properties, and the table, row and event members they lack.
' Columns come from the pieces' own column lists; tables from what the report forms merge in.

Partial Public Class rptTJ__045
    Inherits Global.System.Data.DataSet

    Private tableMAINREPORT As MAINREPORTDataTable
    Private tableSummary As SummaryDataTable
    Private tablePrelimData As PrelimDataDataTable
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

    Public ReadOnly Property Summary() As SummaryDataTable
        Get
            Return Me.tableSummary
        End Get
    End Property

    Public ReadOnly Property PrelimData() As PrelimDataDataTable
        Get
            Return Me.tablePrelimData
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
        Me.DataSetName = "rptTJ__045"
        Me.tableMAINREPORT = New MAINREPORTDataTable()
        MyBase.Tables.Add(Me.tableMAINREPORT)
        Me.tableSummary = New SummaryDataTable()
        MyBase.Tables.Add(Me.tableSummary)
        Me.tablePrelimData = New PrelimDataDataTable()
        MyBase.Tables.Add(Me.tablePrelimData)
        Me.tableREPORTDATA = New REPORTDATADataTable()
        MyBase.Tables.Add(Me.tableREPORTDATA)
        Me.tableParameters = New ParametersDataTable()
        MyBase.Tables.Add(Me.tableParameters)
    End Sub

    Partial Public Class MAINREPORTDataTable

        Private columnTableName As Global.System.Data.DataColumn
        Private columnSeriesID As Global.System.Data.DataColumn
        Private columnVersionID As Global.System.Data.DataColumn
        Private columnRecRem As Global.System.Data.DataColumn
        Private columnMaterialID As Global.System.Data.DataColumn
        Private columnTICode As Global.System.Data.DataColumn
        Private columnDescription As Global.System.Data.DataColumn
        Private columnProcessCode As Global.System.Data.DataColumn
        Private columnUseCode As Global.System.Data.DataColumn
        Private columnActionCode As Global.System.Data.DataColumn
        Private columnCorrectionNumber As Global.System.Data.DataColumn
        Private columnGeneratedData As Global.System.Data.DataColumn
        Private columnPairKey As Global.System.Data.DataColumn
        Private columnReportedByRI As Global.System.Data.DataColumn
        Private columnLineNumbe As Global.System.Data.DataColumn
        Private columnName As Global.System.Data.DataColumn
        Private columnRIS As Global.System.Data.DataColumn
        Private columnOtherRIS As Global.System.Data.DataColumn
        Private columnMaterialType As Global.System.Data.DataColumn
        Private columnMaterial As Global.System.Data.DataColumn
        Private columnTransferNumber As Global.System.Data.DataColumn
        Private columnBatchNumber As Global.System.Data.DataColumn
        Private columnUnits As Global.System.Data.DataColumn
        Private columnSpecialIAEACode As Global.System.Data.DataColumn
        Private columnActivityDate As Global.System.Data.DataColumn
        Private columnElementWeight As Global.System.Data.DataColumn
        Private columnIsotopeWeight As Global.System.Data.DataColumn
        Private columnForAccount As Global.System.Data.DataColumn
        Private columnToAccount As Global.System.Data.DataColumn
        Private columnProject As Global.System.Data.DataColumn
        Private columnCompCode As Global.System.Data.DataColumn
        Private columnShipperRIS As Global.System.Data.DataColumn
        Private columnReceiverRIS As Global.System.Data.DataColumn
        Private columnOwnerCode As Global.System.Data.DataColumn
        Private columnXReceiptCode As Global.System.Data.DataColumn
        Private columnXRemovalCode As Global.System.Data.DataColumn
        Private columnMBRLine As Global.System.Data.DataColumn
        Private columnLine742 As Global.System.Data.DataColumn
        Private columnTitle As Global.System.Data.DataColumn
        Private columnTransferElement As Global.System.Data.DataColumn
        Private columnTransferIsotope As Global.System.Data.DataColumn
        Private columnSubElementContract As Global.System.Data.DataColumn
        Private columnSubIsotopeContract As Global.System.Data.DataColumn
        Private columnSubElementPrivate As Global.System.Data.DataColumn
        Private columnSubIsotopePrivate As Global.System.Data.DataColumn
        Private columnSubElementLease As Global.System.Data.DataColumn
        Private columnSubIsotopeLease As Global.System.Data.DataColumn
        Private columnRecTotalElementPrivate As Global.System.Data.DataColumn
        Private columnRecTotalIsotopePrivate As Global.System.Data.DataColumn
        Private columnClassifyByRIS As Global.System.Data.DataColumn
        Private columnFacilityCompCode As Global.System.Data.DataColumn
        Private columnIAEACompCode As Global.System.Data.DataColumn
        Private columnContractFlag As Global.System.Data.DataColumn
        Private columnPrivateFlag As Global.System.Data.DataColumn
        Private columnLeaseFlag As Global.System.Data.DataColumn
        Private columnLineCount As Global.System.Data.DataColumn
        Private columnElementDecimalPlace As Global.System.Data.DataColumn
        Private columnIsotopeDecimalPlace As Global.System.Data.DataColumn
        Private columnNoData As Global.System.Data.DataColumn
        Private columnRemTotalElementPrivate As Global.System.Data.DataColumn
        Private columnRemTotalIsotopePrivate As Global.System.Data.DataColumn
        Private columnRecTotalElementContract As Global.System.Data.DataColumn
        Private columnRecTotalIsotopeContract As Global.System.Data.DataColumn
        Private columnRemTotalIsotopeContract As Global.System.Data.DataColumn
        Private columnRemTotalElementContract As Global.System.Data.DataColumn
        Private columnRecTotalElementLease As Global.System.Data.DataColumn
        Private columnRecTotalIsotopeLease As Global.System.Data.DataColumn
        Private columnRemTotalElementLease As Global.System.Data.DataColumn
        Private columnRemTotalIsotopeLease As Global.System.Data.DataColumn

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
        Public ReadOnly Property LineNumbeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLineNumbe
            End Get
        End Property
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        Public ReadOnly Property RISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRIS
            End Get
        End Property
        Public ReadOnly Property OtherRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherRIS
            End Get
        End Property
        Public ReadOnly Property MaterialTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaterialType
            End Get
        End Property
        Public ReadOnly Property MaterialColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaterial
            End Get
        End Property
        Public ReadOnly Property TransferNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTransferNumber
            End Get
        End Property
        Public ReadOnly Property BatchNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBatchNumber
            End Get
        End Property
        Public ReadOnly Property UnitsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUnits
            End Get
        End Property
        Public ReadOnly Property SpecialIAEACodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSpecialIAEACode
            End Get
        End Property
        Public ReadOnly Property ActivityDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActivityDate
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
        Public ReadOnly Property ForAccountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnForAccount
            End Get
        End Property
        Public ReadOnly Property ToAccountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnToAccount
            End Get
        End Property
        Public ReadOnly Property ProjectColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProject
            End Get
        End Property
        Public ReadOnly Property CompCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompCode
            End Get
        End Property
        Public ReadOnly Property ShipperRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShipperRIS
            End Get
        End Property
        Public ReadOnly Property ReceiverRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReceiverRIS
            End Get
        End Property
        Public ReadOnly Property OwnerCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOwnerCode
            End Get
        End Property
        Public ReadOnly Property XReceiptCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnXReceiptCode
            End Get
        End Property
        Public ReadOnly Property XRemovalCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnXRemovalCode
            End Get
        End Property
        Public ReadOnly Property MBRLineColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMBRLine
            End Get
        End Property
        Public ReadOnly Property Line742Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnLine742
            End Get
        End Property
        Public ReadOnly Property TitleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTitle
            End Get
        End Property
        Public ReadOnly Property TransferElementColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTransferElement
            End Get
        End Property
        Public ReadOnly Property TransferIsotopeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTransferIsotope
            End Get
        End Property
        Public ReadOnly Property SubElementContractColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubElementContract
            End Get
        End Property
        Public ReadOnly Property SubIsotopeContractColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubIsotopeContract
            End Get
        End Property
        Public ReadOnly Property SubElementPrivateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubElementPrivate
            End Get
        End Property
        Public ReadOnly Property SubIsotopePrivateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubIsotopePrivate
            End Get
        End Property
        Public ReadOnly Property SubElementLeaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubElementLease
            End Get
        End Property
        Public ReadOnly Property SubIsotopeLeaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubIsotopeLease
            End Get
        End Property
        Public ReadOnly Property RecTotalElementPrivateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRecTotalElementPrivate
            End Get
        End Property
        Public ReadOnly Property RecTotalIsotopePrivateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRecTotalIsotopePrivate
            End Get
        End Property
        Public ReadOnly Property ClassifyByRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnClassifyByRIS
            End Get
        End Property
        Public ReadOnly Property FacilityCompCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFacilityCompCode
            End Get
        End Property
        Public ReadOnly Property IAEACompCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIAEACompCode
            End Get
        End Property
        Public ReadOnly Property ElementDecimalPlaceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnElementDecimalPlace
            End Get
        End Property
        Public ReadOnly Property IsotopeDecimalPlaceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsotopeDecimalPlace
            End Get
        End Property
    End Class

    Partial Public Class MAINREPORTRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMAINREPORT = CType(Me.Table, MAINREPORTDataTable)
        End Sub

        Public Function IsTableNameNull() As Boolean
            Return Me.IsNull(Me.tableMAINREPORT.TableNameColumn)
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

    Partial Public Class SummaryRow
        Inherits Global.System.Data.DataRow

        Private tableSummary As SummaryDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSummary = CType(Me.Table, SummaryDataTable)
        End Sub

    End Class

    Public Class SummaryRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As SummaryRow
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As SummaryRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As SummaryRow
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

    Public Delegate Sub SummaryRowChangeEventHandler(ByVal sender As Object, ByVal e As SummaryRowChangeEvent)

    Partial Public Class PrelimDataRow
        Inherits Global.System.Data.DataRow

        Private tablePrelimData As PrelimDataDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablePrelimData = CType(Me.Table, PrelimDataDataTable)
        End Sub

        Public Function IsTableNameNull() As Boolean
            Return Me.IsNull(Me.tablePrelimData.TableNameColumn)
        End Function

    End Class

    Public Class PrelimDataRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As PrelimDataRow
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As PrelimDataRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As PrelimDataRow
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

    Public Delegate Sub PrelimDataRowChangeEventHandler(ByVal sender As Object, ByVal e As PrelimDataRowChangeEvent)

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
        Public Event ParametersRowChanging As ParametersRowChangeEventHandler

        Public Event ParametersRowChanged As ParametersRowChangeEventHandler

    End Class

    Partial Public Class ParametersRow
        Inherits Global.System.Data.DataRow

        Private tableParameters As ParametersDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableParameters = CType(Me.Table, ParametersDataTable)
        End Sub

        Public Function IsTableNameNull() As Boolean
            Return Me.IsNull(Me.tableParameters.TableNameColumn)
        End Function

    End Class

    Public Class ParametersRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As ParametersRow
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As ParametersRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As ParametersRow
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

    Public Delegate Sub ParametersRowChangeEventHandler(ByVal sender As Object, ByVal e As ParametersRowChangeEvent)

End Class
