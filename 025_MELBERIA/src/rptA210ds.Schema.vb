Option Strict Off
Option Explicit On

' Rebuilt part of the typed DataSet rptA210ds: its .xsd and the generated code below were
' missing from the first commit, so this file gives what the other pieces use: the DataSet's
' constructor, InitClass and table properties, and the table, row and event members they lack.
' Columns come from the pieces' own column lists; tables from what the report forms merge in.

Partial Public Class rptA210ds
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
        Me.DataSetName = "rptA210ds"
        Me.tableMAINREPORT = New MAINREPORTDataTable()
        MyBase.Tables.Add(Me.tableMAINREPORT)
        Me.tableREPORTDATA = New REPORTDATADataTable()
        MyBase.Tables.Add(Me.tableREPORTDATA)
        Me.tableParameters = New ParametersDataTable()
        MyBase.Tables.Add(Me.tableParameters)
    End Sub

    Partial Public Class MAINREPORTDataTable

        Private columnTableName As Global.System.Data.DataColumn
        Private columnNoData As Global.System.Data.DataColumn
        Private columnClassifyByRIS As Global.System.Data.DataColumn
        Private columnShipperRIS As Global.System.Data.DataColumn
        Private columnReceiverRIS As Global.System.Data.DataColumn
        Private columnTransferNumber As Global.System.Data.DataColumn
        Private columnActionCode As Global.System.Data.DataColumn
        Private columnProcessPeriod As Global.System.Data.DataColumn
        Private columnProject As Global.System.Data.DataColumn
        Private columnOtherProject As Global.System.Data.DataColumn
        Private columnDOEProject As Global.System.Data.DataColumn
        Private columnLineNumber As Global.System.Data.DataColumn
        Private columnCompCode As Global.System.Data.DataColumn
        Private columnUseCode As Global.System.Data.DataColumn
        Private columnUseCodeName As Global.System.Data.DataColumn
        Private columnMaterialType As Global.System.Data.DataColumn
        Private columnMaterialTypeName As Global.System.Data.DataColumn
        Private columnIsotopeWeight As Global.System.Data.DataColumn
        Private columnElementWeight As Global.System.Data.DataColumn
        Private columnPeriodIsotopeWeight As Global.System.Data.DataColumn
        Private columnPeriodElementWeight As Global.System.Data.DataColumn
        Private columnFYTDIsotopeWeight As Global.System.Data.DataColumn
        Private columnFYTDElementWeight As Global.System.Data.DataColumn
        Private columnOrderBy As Global.System.Data.DataColumn
        Private columnUnits As Global.System.Data.DataColumn
        Private columnPrecision As Global.System.Data.DataColumn
        Private columnPeriodHeading As Global.System.Data.DataColumn
        Private columnName As Global.System.Data.DataColumn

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
        Public ReadOnly Property ClassifyByRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnClassifyByRIS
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
        Public ReadOnly Property TransferNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTransferNumber
            End Get
        End Property
        Public ReadOnly Property ActionCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActionCode
            End Get
        End Property
        Public ReadOnly Property ProcessPeriodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProcessPeriod
            End Get
        End Property
        Public ReadOnly Property ProjectColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProject
            End Get
        End Property
        Public ReadOnly Property OtherProjectColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherProject
            End Get
        End Property
        Public ReadOnly Property DOEProjectColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDOEProject
            End Get
        End Property
        Public ReadOnly Property LineNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLineNumber
            End Get
        End Property
        Public ReadOnly Property CompCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompCode
            End Get
        End Property
        Public ReadOnly Property UseCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUseCode
            End Get
        End Property
        Public ReadOnly Property UseCodeNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUseCodeName
            End Get
        End Property
        Public ReadOnly Property MaterialTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaterialType
            End Get
        End Property
        Public ReadOnly Property MaterialTypeNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaterialTypeName
            End Get
        End Property
        Public ReadOnly Property IsotopeWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsotopeWeight
            End Get
        End Property
        Public ReadOnly Property ElementWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnElementWeight
            End Get
        End Property
        Public ReadOnly Property PeriodIsotopeWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeriodIsotopeWeight
            End Get
        End Property
        Public ReadOnly Property PeriodElementWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeriodElementWeight
            End Get
        End Property
        Public ReadOnly Property FYTDIsotopeWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFYTDIsotopeWeight
            End Get
        End Property
        Public ReadOnly Property FYTDElementWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFYTDElementWeight
            End Get
        End Property
        Public ReadOnly Property OrderByColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOrderBy
            End Get
        End Property
        Public ReadOnly Property UnitsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUnits
            End Get
        End Property
        Public ReadOnly Property PrecisionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPrecision
            End Get
        End Property
        Public ReadOnly Property PeriodHeadingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPeriodHeading
            End Get
        End Property
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        Public Event MAINREPORTRowChanging As MAINREPORTRowChangeEventHandler

        Public Event MAINREPORTRowChanged As MAINREPORTRowChangeEventHandler

        Public Event MAINREPORTRowDeleting As MAINREPORTRowChangeEventHandler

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

End Class
