Option Strict Off
Option Explicit On

' Rebuilt part of the typed DataSet m_rptTJ_006: its .xsd and the generated code below were
' missing from the first commit, so this file gives what the other pieces use: the DataSet's
' constructor, InitClass and table properties, and the table, row and event members they lack.
' Columns come from the pieces' own column lists; tables from what the report forms merge in.

Partial Public Class m_rptTJ_006
    Inherits Global.System.Data.DataSet

    Private tableMAINREPORT As MAINREPORTDataTable
    Private tableTable1 As Table1DataTable
    Private tableTable2 As Table2DataTable
    Private tableReportData As ReportDataDataTable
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

    Public ReadOnly Property Table1() As Table1DataTable
        Get
            Return Me.tableTable1
        End Get
    End Property

    Public ReadOnly Property Table2() As Table2DataTable
        Get
            Return Me.tableTable2
        End Get
    End Property

    Public ReadOnly Property ReportData() As ReportDataDataTable
        Get
            Return Me.tableReportData
        End Get
    End Property

    Public ReadOnly Property Parameters() As ParametersDataTable
        Get
            Return Me.tableParameters
        End Get
    End Property

    Private Sub InitClass()
        Me.DataSetName = "m_rptTJ_006"
        Me.tableMAINREPORT = New MAINREPORTDataTable()
        MyBase.Tables.Add(Me.tableMAINREPORT)
        Me.tableTable1 = New Table1DataTable()
        MyBase.Tables.Add(Me.tableTable1)
        Me.tableTable2 = New Table2DataTable()
        MyBase.Tables.Add(Me.tableTable2)
        Me.tableReportData = New ReportDataDataTable()
        MyBase.Tables.Add(Me.tableReportData)
        Me.tableParameters = New ParametersDataTable()
        MyBase.Tables.Add(Me.tableParameters)
    End Sub

    Partial Public Class MAINREPORTDataTable

        Private columnTableName As Global.System.Data.DataColumn
        Private columnRIS As Global.System.Data.DataColumn
        Private columnA As Global.System.Data.DataColumn
        Private columnB As Global.System.Data.DataColumn
        Private columnC As Global.System.Data.DataColumn
        Private columndups As Global.System.Data.DataColumn
        Private columnD As Global.System.Data.DataColumn
        Private columnE As Global.System.Data.DataColumn
        Private columnF As Global.System.Data.DataColumn
        Private columnG As Global.System.Data.DataColumn
        Private columnClassifyByRIS As Global.System.Data.DataColumn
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
        Public ReadOnly Property RISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRIS
            End Get
        End Property
        Public ReadOnly Property AColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnA
            End Get
        End Property
        Public ReadOnly Property BColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnB
            End Get
        End Property
        Public ReadOnly Property CColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnC
            End Get
        End Property
        Public ReadOnly Property dupsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndups
            End Get
        End Property
        Public ReadOnly Property DColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnD
            End Get
        End Property
        Public ReadOnly Property EColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnE
            End Get
        End Property
        Public ReadOnly Property FColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnF
            End Get
        End Property
        Public ReadOnly Property GColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnG
            End Get
        End Property
        Public ReadOnly Property ClassifyByRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnClassifyByRIS
            End Get
        End Property
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        Private Sub InitClass()
            Me.columnTableName = New Global.System.Data.DataColumn("TableName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTableName)
            Me.columnRIS = New Global.System.Data.DataColumn("RIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRIS)
            Me.columnA = New Global.System.Data.DataColumn("A", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnA)
            Me.columnB = New Global.System.Data.DataColumn("B", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnB)
            Me.columnC = New Global.System.Data.DataColumn("C", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC)
            Me.columndups = New Global.System.Data.DataColumn("dups", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndups)
            Me.columnD = New Global.System.Data.DataColumn("D", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnD)
            Me.columnE = New Global.System.Data.DataColumn("E", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnE)
            Me.columnF = New Global.System.Data.DataColumn("F", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnF)
            Me.columnG = New Global.System.Data.DataColumn("G", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnG)
            Me.columnClassifyByRIS = New Global.System.Data.DataColumn("ClassifyByRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClassifyByRIS)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
        End Sub

        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New MAINREPORTRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(MAINREPORTRow)
        End Function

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

    Partial Public Class Table2Row

        Public Function IsRISNull() As Boolean
            Return Me.IsNull(Me.tableTable2.RISColumn)
        End Function

        Public Function IsFieldCodeNull() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldCodeColumn)
        End Function

        Public Function IsFieldNumberNull() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldNumberColumn)
        End Function

        Public Function IsFieldNumberCountNull() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldNumberCountColumn)
        End Function

        Public Function IsFieldPlace0Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace0Column)
        End Function

        Public Function IsFieldPlace1Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace1Column)
        End Function

        Public Function IsFieldPlace2Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace2Column)
        End Function

        Public Function IsFieldPlace3Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace3Column)
        End Function

        Public Function IsFieldPlace4Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace4Column)
        End Function

        Public Function IsFieldPlace5Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace5Column)
        End Function

        Public Function IsFieldPlace6Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace6Column)
        End Function

        Public Function IsFieldPlace7Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace7Column)
        End Function

        Public Function IsFieldPlace8Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace8Column)
        End Function

        Public Function IsFieldPlace9Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace9Column)
        End Function

        Public Function IsFieldPlace10Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace10Column)
        End Function

        Public Function IsFieldPlace11Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace11Column)
        End Function

        Public Function IsFieldPlace12Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace12Column)
        End Function

        Public Function IsFieldPlace13Null() As Boolean
            Return Me.IsNull(Me.tableTable2.FieldPlace13Column)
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

    Partial Public Class ReportDataDataTable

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

        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ReportDataRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ReportDataRow)
        End Function

    End Class

    Partial Public Class ReportDataRow

        Public Function IsTableNameNull() As Boolean
            Return Me.IsNull(Me.tableReportData.TableNameColumn)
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
