Option Strict Off
Option Explicit On

' Rebuilt part of the typed DataSet rptTJ002Ads: its .xsd and the generated code below were
' missing from the first commit, so this file gives what the other pieces use: the DataSet's
' constructor, InitClass and table properties, and the table, row and event members they lack.
' Columns come from the pieces' own column lists; tables from what the report forms merge in.

Partial Public Class rptTJ002Ads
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
        Me.DataSetName = "rptTJ002Ads"
        Me.tableMAINREPORT = New MAINREPORTDataTable()
        MyBase.Tables.Add(Me.tableMAINREPORT)
        Me.tableREPORTDATA = New REPORTDATADataTable()
        MyBase.Tables.Add(Me.tableREPORTDATA)
        Me.tableParameters = New ParametersDataTable()
        MyBase.Tables.Add(Me.tableParameters)
    End Sub

    Partial Public Class MAINREPORTDataTable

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
        Public ReadOnly Property ProcessIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProcessID
            End Get
        End Property
        Public ReadOnly Property ReportedByRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReportedByRIS
            End Get
        End Property
        Public ReadOnly Property RcvShpOrderColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRcvShpOrder
            End Get
        End Property
        Public ReadOnly Property ForeignRISOrderColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnForeignRISOrder
            End Get
        End Property
        Public ReadOnly Property RISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRIS
            End Get
        End Property
        Public ReadOnly Property WorkDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWorkDate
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
        Public ReadOnly Property ProcessCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProcessCode
            End Get
        End Property
        Public ReadOnly Property ActionCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActionCode
            End Get
        End Property
        Public ReadOnly Property TransactionTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTransactionType
            End Get
        End Property
        Public ReadOnly Property NumberOfLinesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNumberOfLines
            End Get
        End Property
        Public ReadOnly Property LineNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLineNumber
            End Get
        End Property
        Public ReadOnly Property TICodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTICode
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
        Public ReadOnly Property TransferAuthorityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTransferAuthority
            End Get
        End Property
        Public ReadOnly Property TransferAuthorityToColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTransferAuthorityTo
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
        Public ReadOnly Property CorrectionNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCorrectionNumber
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
        Public ReadOnly Property CompCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCompCode
            End Get
        End Property
        Public ReadOnly Property ToProjectColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnToProject
            End Get
        End Property
        Public ReadOnly Property ToCompCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnToCompCode
            End Get
        End Property
        Public ReadOnly Property MaterialTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaterialType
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
        Public ReadOnly Property ElementLOEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnElementLOE
            End Get
        End Property
        Public ReadOnly Property IsotopeWeightPercentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsotopeWeightPercent
            End Get
        End Property
        Public ReadOnly Property IsotopeWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsotopeWeight
            End Get
        End Property
        Public ReadOnly Property IsotopeLOEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsotopeLOE
            End Get
        End Property
        Public ReadOnly Property UseCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUseCode
            End Get
        End Property
        Public ReadOnly Property BatchNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBatchNumber
            End Get
        End Property
        Public ReadOnly Property NumberOfItemsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNumberOfItems
            End Get
        End Property
        Public ReadOnly Property xcccnColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnxcccn
            End Get
        End Property
        Public ReadOnly Property KeyMeasurementPointColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKeyMeasurementPoint
            End Get
        End Property
        Public ReadOnly Property OtherKeyMeasurementPointColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOtherKeyMeasurementPoint
            End Get
        End Property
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
