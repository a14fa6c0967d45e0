Option Strict Off
Option Explicit On

' Rebuilt part of the typed DataSet rptTJ045Cds: its .xsd and the generated code below were
' missing from the first commit, so this file gives what the other pieces use: the DataSet's
' constructor, InitClass and table properties, and the table, row and event members they lack.
' Columns come from the pieces' own column lists; tables from what the report forms merge in.

Partial Public Class rptTJ045Cds
    Inherits Global.System.Data.DataSet

    Private tableMAINREPORT As MAINREPORTDataTable
    Private tableREPORTDATA As REPORTDATADataTable
    Private tableParameters As ParametersDataTable
    Private tableTable2 As Table2DataTable
    Private tableTable1 As Table1DataTable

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

    Public ReadOnly Property Table2() As Table2DataTable
        Get
            Return Me.tableTable2
        End Get
    End Property

    Public ReadOnly Property Table1() As Table1DataTable
        Get
            Return Me.tableTable1
        End Get
    End Property

    Private Sub InitClass()
        Me.DataSetName = "rptTJ045Cds"
        Me.tableMAINREPORT = New MAINREPORTDataTable()
        MyBase.Tables.Add(Me.tableMAINREPORT)
        Me.tableREPORTDATA = New REPORTDATADataTable()
        MyBase.Tables.Add(Me.tableREPORTDATA)
        Me.tableParameters = New ParametersDataTable()
        MyBase.Tables.Add(Me.tableParameters)
        Me.tableTable2 = New Table2DataTable()
        MyBase.Tables.Add(Me.tableTable2)
        Me.tableTable1 = New Table1DataTable()
        MyBase.Tables.Add(Me.tableTable1)
    End Sub

    Partial Public Class MAINREPORTDataTable

        Private columnTableName As Global.System.Data.DataColumn
        Private columnNoData As Global.System.Data.DataColumn
        Private columnRIS As Global.System.Data.DataColumn
        Private columnOtherRIS As Global.System.Data.DataColumn
        Private columnTransferNumber As Global.System.Data.DataColumn
        Private columnCorrectionNumber As Global.System.Data.DataColumn
        Private columnActionCode As Global.System.Data.DataColumn
        Private columnUseCode As Global.System.Data.DataColumn
        Private columnMaterialType As Global.System.Data.DataColumn
        Private columnElementWeight As Global.System.Data.DataColumn
        Private columnIsotopeWeight As Global.System.Data.DataColumn
        Private columnCostEx As Global.System.Data.DataColumn
        Private columnCostTotal As Global.System.Data.DataColumn
        Private columnSubCostEx As Global.System.Data.DataColumn
        Private columnSubCostTotal As Global.System.Data.DataColumn
        Private columnRecTotalCostEx As Global.System.Data.DataColumn
        Private columnRecTotalCostTotal As Global.System.Data.DataColumn
        Private columnRemTotalCostEx As Global.System.Data.DataColumn
        Private columnRemTotalCostTotal As Global.System.Data.DataColumn
        Private columnRecRem As Global.System.Data.DataColumn
        Private columnSeriesID As Global.System.Data.DataColumn
        Private columnVersionID As Global.System.Data.DataColumn
        Private columnMaterialID As Global.System.Data.DataColumn
        Private columnTICode As Global.System.Data.DataColumn
        Private columnDescription As Global.System.Data.DataColumn
        Private columnProcessCode As Global.System.Data.DataColumn
        Private columnGeneratedData As Global.System.Data.DataColumn
        Private columnPairKey As Global.System.Data.DataColumn
        Private columnLineNumber As Global.System.Data.DataColumn
        Private columnName As Global.System.Data.DataColumn
        Private columnMaterial As Global.System.Data.DataColumn
        Private columnUnits As Global.System.Data.DataColumn
        Private columnActivityDate As Global.System.Data.DataColumn
        Private columnCostDate As Global.System.Data.DataColumn
        Private columnIsotopeWeightPercent As Global.System.Data.DataColumn
        Private columnGenericMaterialType As Global.System.Data.DataColumn
        Private columnTails As Global.System.Data.DataColumn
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
        Private columnTransferIsotope As Global.System.Data.DataColumn
        Private columnSubElementContract As Global.System.Data.DataColumn
        Private columnSubIsotopeContract As Global.System.Data.DataColumn
        Private columnSubElementPrivate As Global.System.Data.DataColumn
        Private columnSubIsotopePrivate As Global.System.Data.DataColumn
        Private columnSubElementLease As Global.System.Data.DataColumn
        Private columnSubIsotopeLease As Global.System.Data.DataColumn
        Private columnRecTotalElementContract As Global.System.Data.DataColumn
        Private columnRecTotalIsotopeContract As Global.System.Data.DataColumn
        Private columnRecTotalElementPrivate As Global.System.Data.DataColumn
        Private columnRecTotalIsotopePrivate As Global.System.Data.DataColumn
        Private columnRecTotalElementLease As Global.System.Data.DataColumn
        Private columnRecTotalIsotopeLease As Global.System.Data.DataColumn
        Private columnRemTotalElementContract As Global.System.Data.DataColumn
        Private columnRemTotalIsotopeContract As Global.System.Data.DataColumn
        Private columnRemTotalElementPrivate As Global.System.Data.DataColumn
        Private columnRemTotalIsotopePrivate As Global.System.Data.DataColumn
        Private columnRemTotalElementLease As Global.System.Data.DataColumn
        Private columnRemTotalIsotopeLease As Global.System.Data.DataColumn
        Private columnClassifyByRIS As Global.System.Data.DataColumn
        Private columnContractFlag As Global.System.Data.DataColumn
        Private columnPrivateFlag As Global.System.Data.DataColumn
        Private columnLeaseFlag As Global.System.Data.DataColumn
        Private columnLineCount As Global.System.Data.DataColumn
        Private columnCostEx1 As Global.System.Data.DataColumn
        Private columnCostTotal1 As Global.System.Data.DataColumn
        Private columnBalanceSheet As Global.System.Data.DataColumn
        Private columnScrapCode As Global.System.Data.DataColumn
        Private columnElementDecimalPlace As Global.System.Data.DataColumn
        Private columnIsotopeDecimalPlace As Global.System.Data.DataColumn
        Private columnInternal_ID As Global.System.Data.DataColumn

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
        Public ReadOnly Property OtherRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherRIS
            End Get
        End Property
        Public ReadOnly Property TransferNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTransferNumber
            End Get
        End Property
        Public ReadOnly Property CorrectionNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCorrectionNumber
            End Get
        End Property
        Public ReadOnly Property ActionCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActionCode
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
        Public ReadOnly Property SubCostExColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubCostEx
            End Get
        End Property
        Public ReadOnly Property SubCostTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubCostTotal
            End Get
        End Property
        Public ReadOnly Property RecTotalCostExColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRecTotalCostEx
            End Get
        End Property
        Public ReadOnly Property RecTotalCostTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRecTotalCostTotal
            End Get
        End Property
        Public ReadOnly Property RemTotalCostExColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRemTotalCostEx
            End Get
        End Property
        Public ReadOnly Property RemTotalCostTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRemTotalCostTotal
            End Get
        End Property
        Public ReadOnly Property RecRemColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRecRem
            End Get
        End Property
        Public ReadOnly Property SeriesIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSeriesID
            End Get
        End Property
        Public ReadOnly Property VersionIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVersionID
            End Get
        End Property
        Public ReadOnly Property MaterialIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaterialID
            End Get
        End Property
        Public ReadOnly Property TICodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTICode
            End Get
        End Property
        Public ReadOnly Property DescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescription
            End Get
        End Property
        Public ReadOnly Property ProcessCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProcessCode
            End Get
        End Property
        Public ReadOnly Property GeneratedDataColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGeneratedData
            End Get
        End Property
        Public ReadOnly Property PairKeyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPairKey
            End Get
        End Property
        Public ReadOnly Property LineNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLineNumber
            End Get
        End Property
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        Public ReadOnly Property MaterialColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaterial
            End Get
        End Property
        Public ReadOnly Property UnitsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUnits
            End Get
        End Property
        Public ReadOnly Property ActivityDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActivityDate
            End Get
        End Property
        Public ReadOnly Property CostDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCostDate
            End Get
        End Property
        Public ReadOnly Property IsotopeWeightPercentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsotopeWeightPercent
            End Get
        End Property
        Public ReadOnly Property GenericMaterialTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGenericMaterialType
            End Get
        End Property
        Public ReadOnly Property TailsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTails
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
        Public ReadOnly Property RecTotalElementContractColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRecTotalElementContract
            End Get
        End Property
        Public ReadOnly Property RecTotalIsotopeContractColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRecTotalIsotopeContract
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
        Public ReadOnly Property RecTotalElementLeaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRecTotalElementLease
            End Get
        End Property
        Public ReadOnly Property RecTotalIsotopeLeaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRecTotalIsotopeLease
            End Get
        End Property
        Public ReadOnly Property RemTotalElementContractColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRemTotalElementContract
            End Get
        End Property
        Public ReadOnly Property RemTotalIsotopeContractColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRemTotalIsotopeContract
            End Get
        End Property
        Public ReadOnly Property RemTotalElementPrivateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRemTotalElementPrivate
            End Get
        End Property
        Public ReadOnly Property RemTotalIsotopePrivateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRemTotalIsotopePrivate
            End Get
        End Property
        Public ReadOnly Property RemTotalElementLeaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRemTotalElementLease
            End Get
        End Property
        Public ReadOnly Property RemTotalIsotopeLeaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRemTotalIsotopeLease
            End Get
        End Property
        Public ReadOnly Property ClassifyByRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnClassifyByRIS
            End Get
        End Property
        Public ReadOnly Property ContractFlagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnContractFlag
            End Get
        End Property
        Public ReadOnly Property PrivateFlagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrivateFlag
            End Get
        End Property
        Public ReadOnly Property LeaseFlagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLeaseFlag
            End Get
        End Property
        Public ReadOnly Property LineCountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLineCount
            End Get
        End Property
        Public ReadOnly Property CostEx1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCostEx1
            End Get
        End Property
        Public ReadOnly Property CostTotal1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnCostTotal1
            End Get
        End Property
        Public ReadOnly Property BalanceSheetColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBalanceSheet
            End Get
        End Property
        Public ReadOnly Property ScrapCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnScrapCode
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
        Public ReadOnly Property Internal_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInternal_ID
            End Get
        End Property
        Public Event MAINREPORTRowChanging As MAINREPORTRowChangeEventHandler

        Public Event MAINREPORTRowChanged As MAINREPORTRowChangeEventHandler

        Public Event MAINREPORTRowDeleting As MAINREPORTRowChangeEventHandler

        Public Event MAINREPORTRowDeleted As MAINREPORTRowChangeEventHandler

        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

    End Class

    Partial Public Class MAINREPORTRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMAINREPORT = CType(Me.Table, MAINREPORTDataTable)
        End Sub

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
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New REPORTDATARow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(REPORTDATARow)
        End Function

    End Class

    Partial Public Class REPORTDATARow

        Public Function IsTableNameNull() As Boolean
            Return Me.IsNull(Me.tableREPORTDATA.TableNameColumn)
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

    Partial Public Class Table2DataTable

        Public Sub New()
            MyBase.New
            Me.TableName = "Table2"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Public ReadOnly Property TableNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTableName
            End Get
        End Property
    End Class

    Partial Public Class Table2Row
        Inherits Global.System.Data.DataRow

        Private tableTable2 As Table2DataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTable2 = CType(Me.Table, Table2DataTable)
        End Sub

        Public Function IsTableNameNull() As Boolean
            Return Me.IsNull(Me.tableTable2.TableNameColumn)
        End Function

    End Class

    Public Class Table2RowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As Table2Row
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As Table2Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As Table2Row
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

    Public Delegate Sub Table2RowChangeEventHandler(ByVal sender As Object, ByVal e As Table2RowChangeEvent)

    Partial Public Class Table1DataTable

        Private Sub InitClass()
            Me.columnElementContract = New Global.System.Data.DataColumn("ElementContract", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElementContract)
            Me.columnIsotopeContract = New Global.System.Data.DataColumn("IsotopeContract", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotopeContract)
            Me.columnElementPrivate = New Global.System.Data.DataColumn("ElementPrivate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElementPrivate)
            Me.columnIsotopePrivate = New Global.System.Data.DataColumn("IsotopePrivate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotopePrivate)
            Me.columnElementLease = New Global.System.Data.DataColumn("ElementLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElementLease)
            Me.columnIsotopeLease = New Global.System.Data.DataColumn("IsotopeLease", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotopeLease)
            Me.columnrecrem = New Global.System.Data.DataColumn("recrem", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnrecrem)
            Me.columnotherris = New Global.System.Data.DataColumn("otherris", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnotherris)
            Me.columnmaterialtype = New Global.System.Data.DataColumn("materialtype", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmaterialtype)
            Me.columnType = New Global.System.Data.DataColumn("Type", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnType)
        End Sub

        Friend Sub InitVars()
            Me.columnElementContract = MyBase.Columns("ElementContract")
            Me.columnIsotopeContract = MyBase.Columns("IsotopeContract")
            Me.columnElementPrivate = MyBase.Columns("ElementPrivate")
            Me.columnIsotopePrivate = MyBase.Columns("IsotopePrivate")
            Me.columnElementLease = MyBase.Columns("ElementLease")
            Me.columnIsotopeLease = MyBase.Columns("IsotopeLease")
            Me.columnrecrem = MyBase.Columns("recrem")
            Me.columnotherris = MyBase.Columns("otherris")
            Me.columnmaterialtype = MyBase.Columns("materialtype")
            Me.columnType = MyBase.Columns("Type")
        End Sub

        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New Table1Row(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(Table1Row)
        End Function

    End Class

    Partial Public Class Table1Row
        Inherits Global.System.Data.DataRow

        Private tableTable1 As Table1DataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTable1 = CType(Me.Table, Table1DataTable)
        End Sub

    End Class

    Public Class Table1RowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As Table1Row
        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As Table1Row, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As Table1Row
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

    Public Delegate Sub Table1RowChangeEventHandler(ByVal sender As Object, ByVal e As Table1RowChangeEvent)

End Class
