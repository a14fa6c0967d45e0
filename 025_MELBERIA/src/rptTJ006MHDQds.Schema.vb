Option Strict Off
Option Explicit On

' Rebuilt part of the typed DataSet rptTJ006MHDQds: its .xsd and the generated code below were
' missing from the first commit, so this file gives what the other pieces use: the DataSet's
' constructor, InitClass and table properties, and the table, row and event members they lack.
' Columns come from the pieces' own column lists; tables from what the report forms merge in.

Partial Public Class rptTJ006MHDQds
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
        Me.DataSetName = "rptTJ006MHDQds"
        Me.tableMAINREPORT = New MAINREPORTDataTable()
        MyBase.Tables.Add(Me.tableMAINREPORT)
        Me.tableREPORTDATA = New REPORTDATADataTable()
        MyBase.Tables.Add(Me.tableREPORTDATA)
        Me.tableParameters = New ParametersDataTable()
        MyBase.Tables.Add(Me.tableParameters)
    End Sub

    Partial Public Class MAINREPORTDataTable

        Private columnTICode As Global.System.Data.DataColumn
        Private columnForAccount As Global.System.Data.DataColumn
        Private columnToAccount As Global.System.Data.DataColumn
        Private columnTransferAuthority As Global.System.Data.DataColumn
        Private columnTransferAuthorityTo As Global.System.Data.DataColumn
        Private columnSpecialIAEACode As Global.System.Data.DataColumn
        Private columnActivityDate As Global.System.Data.DataColumn
        Private columnCorrectionNumber As Global.System.Data.DataColumn
        Private columnProcessPeriod As Global.System.Data.DataColumn
        Private columnClassifyByRIS As Global.System.Data.DataColumn
        Private columnShortDescription As Global.System.Data.DataColumn
        Private columnDescription As Global.System.Data.DataColumn
        Private columnErrorID As Global.System.Data.DataColumn
        Private columnConciseNotesLineNumber As Global.System.Data.DataColumn
        Private columnObligationLineNumber As Global.System.Data.DataColumn
        Private columnErrorLineNumber As Global.System.Data.DataColumn
        Private columnGeneratedDetailLines As Global.System.Data.DataColumn
        Private columnNoData As Global.System.Data.DataColumn
        Private columnA As Global.System.Data.DataColumn
        Private columnB As Global.System.Data.DataColumn
        Private columnC As Global.System.Data.DataColumn
        Private columnD As Global.System.Data.DataColumn
        Private columnE As Global.System.Data.DataColumn
        Private columnF As Global.System.Data.DataColumn
        Private columnG As Global.System.Data.DataColumn
        Private columnH As Global.System.Data.DataColumn
        Private columnJ As Global.System.Data.DataColumn
        Private columnK As Global.System.Data.DataColumn
        Private columnM As Global.System.Data.DataColumn
        Private columnQ As Global.System.Data.DataColumn
        Private columnR As Global.System.Data.DataColumn
        Private columnS As Global.System.Data.DataColumn
        Private columnT As Global.System.Data.DataColumn
        Private columnU As Global.System.Data.DataColumn
        Private columnV As Global.System.Data.DataColumn
        Private columnW As Global.System.Data.DataColumn
        Private columnX As Global.System.Data.DataColumn
        Private columnY As Global.System.Data.DataColumn
        Private columnZ As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "MAINREPORT"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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
        Public ReadOnly Property ClassifyByRISColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnClassifyByRIS
            End Get
        End Property
        Public ReadOnly Property ShortDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnShortDescription
            End Get
        End Property
        Public ReadOnly Property DescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescription
            End Get
        End Property
        Public ReadOnly Property ErrorIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnErrorID
            End Get
        End Property
        Public ReadOnly Property ConciseNotesLineNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConciseNotesLineNumber
            End Get
        End Property
        Public ReadOnly Property ObligationLineNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnObligationLineNumber
            End Get
        End Property
        Public ReadOnly Property ErrorLineNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnErrorLineNumber
            End Get
        End Property
        Public ReadOnly Property GeneratedDetailLinesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGeneratedDetailLines
            End Get
        End Property
        Public ReadOnly Property NoDataColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNoData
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
        Public ReadOnly Property HColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnH
            End Get
        End Property
        Public ReadOnly Property JColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnJ
            End Get
        End Property
        Public ReadOnly Property KColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnK
            End Get
        End Property
        Public ReadOnly Property MColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnM
            End Get
        End Property
        Public ReadOnly Property QColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQ
            End Get
        End Property
        Public ReadOnly Property RColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnR
            End Get
        End Property
        Public ReadOnly Property SColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnS
            End Get
        End Property
        Public ReadOnly Property TColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnT
            End Get
        End Property
        Public ReadOnly Property UColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnU
            End Get
        End Property
        Public ReadOnly Property VColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnV
            End Get
        End Property
        Public ReadOnly Property WColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnW
            End Get
        End Property
        Public ReadOnly Property XColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnX
            End Get
        End Property
        Public ReadOnly Property YColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnY
            End Get
        End Property
        Public ReadOnly Property ZColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnZ
            End Get
        End Property
        Public Event MAINREPORTRowDeleting As MAINREPORTRowChangeEventHandler

        Private Sub InitClass()
            Me.columnTICode = New Global.System.Data.DataColumn("TICode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTICode)
            Me.columnForAccount = New Global.System.Data.DataColumn("ForAccount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnForAccount)
            Me.columnToAccount = New Global.System.Data.DataColumn("ToAccount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnToAccount)
            Me.columnTransferAuthority = New Global.System.Data.DataColumn("TransferAuthority", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransferAuthority)
            Me.columnTransferAuthorityTo = New Global.System.Data.DataColumn("TransferAuthorityTo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransferAuthorityTo)
            Me.columnSpecialIAEACode = New Global.System.Data.DataColumn("SpecialIAEACode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSpecialIAEACode)
            Me.columnActivityDate = New Global.System.Data.DataColumn("ActivityDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActivityDate)
            Me.columnCorrectionNumber = New Global.System.Data.DataColumn("CorrectionNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCorrectionNumber)
            Me.columnProcessPeriod = New Global.System.Data.DataColumn("ProcessPeriod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProcessPeriod)
            Me.columnClassifyByRIS = New Global.System.Data.DataColumn("ClassifyByRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnClassifyByRIS)
            Me.columnShortDescription = New Global.System.Data.DataColumn("ShortDescription", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShortDescription)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnErrorID = New Global.System.Data.DataColumn("ErrorID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErrorID)
            Me.columnConciseNotesLineNumber = New Global.System.Data.DataColumn("ConciseNotesLineNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConciseNotesLineNumber)
            Me.columnObligationLineNumber = New Global.System.Data.DataColumn("ObligationLineNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnObligationLineNumber)
            Me.columnErrorLineNumber = New Global.System.Data.DataColumn("ErrorLineNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnErrorLineNumber)
            Me.columnGeneratedDetailLines = New Global.System.Data.DataColumn("GeneratedDetailLines", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGeneratedDetailLines)
            Me.columnNoData = New Global.System.Data.DataColumn("NoData", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNoData)
            Me.columnA = New Global.System.Data.DataColumn("A", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnA)
            Me.columnB = New Global.System.Data.DataColumn("B", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnB)
            Me.columnC = New Global.System.Data.DataColumn("C", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnC)
            Me.columnD = New Global.System.Data.DataColumn("D", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnD)
            Me.columnE = New Global.System.Data.DataColumn("E", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnE)
            Me.columnF = New Global.System.Data.DataColumn("F", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnF)
            Me.columnG = New Global.System.Data.DataColumn("G", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnG)
            Me.columnH = New Global.System.Data.DataColumn("H", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnH)
            Me.columnJ = New Global.System.Data.DataColumn("J", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnJ)
            Me.columnK = New Global.System.Data.DataColumn("K", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnK)
            Me.columnM = New Global.System.Data.DataColumn("M", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnM)
            Me.columnQ = New Global.System.Data.DataColumn("Q", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQ)
            Me.columnR = New Global.System.Data.DataColumn("R", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnR)
            Me.columnS = New Global.System.Data.DataColumn("S", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnS)
            Me.columnT = New Global.System.Data.DataColumn("T", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnT)
            Me.columnU = New Global.System.Data.DataColumn("U", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnU)
            Me.columnV = New Global.System.Data.DataColumn("V", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnV)
            Me.columnW = New Global.System.Data.DataColumn("W", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnW)
            Me.columnX = New Global.System.Data.DataColumn("X", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnX)
            Me.columnY = New Global.System.Data.DataColumn("Y", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnY)
            Me.columnZ = New Global.System.Data.DataColumn("Z", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnZ)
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
