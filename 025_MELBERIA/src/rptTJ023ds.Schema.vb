Option Strict Off
Option Explicit On

' Rebuilt part of the typed DataSet rptTJ023ds: its .xsd and the generated code below were
' missing from the first commit, so this file gives what the other pieces use: the DataSet's
' constructor, InitClass and table properties, and the table, row and event members they lack.
' Columns come from the pieces' own column lists; tables from what the report forms merge in.

Partial Public Class rptTJ023ds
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
        Me.DataSetName = "rptTJ023ds"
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
        Private columnVersionID As Global.System.Data.DataColumn
        Private columnMaterialID As Global.System.Data.DataColumn
        Private columnShipperRIS As Global.System.Data.DataColumn
        Private columnReceiverRIS As Global.System.Data.DataColumn
        Private columnTransferNumber As Global.System.Data.DataColumn
        Private columnCorrectionNumber As Global.System.Data.DataColumn
        Private columnProcessCode As Global.System.Data.DataColumn
        Private columnActionCode As Global.System.Data.DataColumn
        Private columnLCT As Global.System.Data.DataColumn
        Private columnForAccount As Global.System.Data.DataColumn
        Private columnTOAccount As Global.System.Data.DataColumn
        Private columnTransferAuthority As Global.System.Data.DataColumn
        Private columnTransferAuthorityTO As Global.System.Data.DataColumn
        Private columnActivityDate As Global.System.Data.DataColumn
        Private columnProcessPeriod As Global.System.Data.DataColumn
        Private columnCaptureDate As Global.System.Data.DataColumn
        Private columnMaterialType As Global.System.Data.DataColumn
        Private columnElementWeight As Global.System.Data.DataColumn
        Private columnIsotopeWeight As Global.System.Data.DataColumn
        Private columnIsotopeWeightPercent As Global.System.Data.DataColumn
        Private columnOwnerCode As Global.System.Data.DataColumn
        Private columnNumberOfItems As Global.System.Data.DataColumn
        Private columnProject As Global.System.Data.DataColumn
        Private columnCompCode As Global.System.Data.DataColumn
        Private columnCCN As Global.System.Data.DataColumn
        Private columnUseCode As Global.System.Data.DataColumn
        Private columnKeyMeasurementPoint As Global.System.Data.DataColumn
        Private columnMI As Global.System.Data.DataColumn
        Private columnVT As Global.System.Data.DataColumn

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
        Public ReadOnly Property CorrectionNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCorrectionNumber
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
        Public ReadOnly Property LCTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLCT
            End Get
        End Property
        Public ReadOnly Property ForAccountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnForAccount
            End Get
        End Property
        Public ReadOnly Property TOAccountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTOAccount
            End Get
        End Property
        Public ReadOnly Property TransferAuthorityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTransferAuthority
            End Get
        End Property
        Public ReadOnly Property TransferAuthorityTOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTransferAuthorityTO
            End Get
        End Property
        Public ReadOnly Property ActivityDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnActivityDate
            End Get
        End Property
        Public ReadOnly Property ProcessPeriodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProcessPeriod
            End Get
        End Property
        Public ReadOnly Property CaptureDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCaptureDate
            End Get
        End Property
        Public ReadOnly Property MaterialTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMaterialType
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
        Public ReadOnly Property IsotopeWeightPercentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIsotopeWeightPercent
            End Get
        End Property
        Public ReadOnly Property OwnerCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOwnerCode
            End Get
        End Property
        Public ReadOnly Property NumberOfItemsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNumberOfItems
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
        Public ReadOnly Property CCNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCCN
            End Get
        End Property
        Public ReadOnly Property UseCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUseCode
            End Get
        End Property
        Public ReadOnly Property KeyMeasurementPointColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnKeyMeasurementPoint
            End Get
        End Property
        Public ReadOnly Property MIColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMI
            End Get
        End Property
        Public ReadOnly Property VTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVT
            End Get
        End Property
        Private Sub InitClass()
            Me.columnTableName = New Global.System.Data.DataColumn("TableName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTableName)
            Me.columnNoData = New Global.System.Data.DataColumn("NoData", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNoData)
            Me.columnVersionID = New Global.System.Data.DataColumn("VersionID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVersionID)
            Me.columnMaterialID = New Global.System.Data.DataColumn("MaterialID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaterialID)
            Me.columnShipperRIS = New Global.System.Data.DataColumn("ShipperRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnShipperRIS)
            Me.columnReceiverRIS = New Global.System.Data.DataColumn("ReceiverRIS", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReceiverRIS)
            Me.columnTransferNumber = New Global.System.Data.DataColumn("TransferNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransferNumber)
            Me.columnCorrectionNumber = New Global.System.Data.DataColumn("CorrectionNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCorrectionNumber)
            Me.columnProcessCode = New Global.System.Data.DataColumn("ProcessCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProcessCode)
            Me.columnActionCode = New Global.System.Data.DataColumn("ActionCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActionCode)
            Me.columnLCT = New Global.System.Data.DataColumn("LCT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLCT)
            Me.columnForAccount = New Global.System.Data.DataColumn("ForAccount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnForAccount)
            Me.columnTOAccount = New Global.System.Data.DataColumn("TOAccount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTOAccount)
            Me.columnTransferAuthority = New Global.System.Data.DataColumn("TransferAuthority", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransferAuthority)
            Me.columnTransferAuthorityTO = New Global.System.Data.DataColumn("TransferAuthorityTO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTransferAuthorityTO)
            Me.columnActivityDate = New Global.System.Data.DataColumn("ActivityDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnActivityDate)
            Me.columnProcessPeriod = New Global.System.Data.DataColumn("ProcessPeriod", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProcessPeriod)
            Me.columnCaptureDate = New Global.System.Data.DataColumn("CaptureDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCaptureDate)
            Me.columnMaterialType = New Global.System.Data.DataColumn("MaterialType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMaterialType)
            Me.columnElementWeight = New Global.System.Data.DataColumn("ElementWeight", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnElementWeight)
            Me.columnIsotopeWeight = New Global.System.Data.DataColumn("IsotopeWeight", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotopeWeight)
            Me.columnIsotopeWeightPercent = New Global.System.Data.DataColumn("IsotopeWeightPercent", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIsotopeWeightPercent)
            Me.columnOwnerCode = New Global.System.Data.DataColumn("OwnerCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOwnerCode)
            Me.columnNumberOfItems = New Global.System.Data.DataColumn("NumberOfItems", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNumberOfItems)
            Me.columnProject = New Global.System.Data.DataColumn("Project", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProject)
            Me.columnCompCode = New Global.System.Data.DataColumn("CompCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCompCode)
            Me.columnCCN = New Global.System.Data.DataColumn("CCN", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCN)
            Me.columnUseCode = New Global.System.Data.DataColumn("UseCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUseCode)
            Me.columnKeyMeasurementPoint = New Global.System.Data.DataColumn("KeyMeasurementPoint", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnKeyMeasurementPoint)
            Me.columnMI = New Global.System.Data.DataColumn("MI", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMI)
            Me.columnVT = New Global.System.Data.DataColumn("VT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVT)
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
        Private columnTableName As Global.System.Data.DataColumn
        Private columnReportID As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New
            Me.TableName = "REPORTDATA"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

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
        Private Sub InitClass()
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
            Me.columnTableName = New Global.System.Data.DataColumn("TableName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTableName)
            Me.columnReportID = New Global.System.Data.DataColumn("ReportID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnReportID)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New REPORTDATARow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(REPORTDATARow)
        End Function

    End Class

    Partial Public Class REPORTDATARow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableREPORTDATA = CType(Me.Table, REPORTDATADataTable)
        End Sub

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
        Private Sub InitClass()
            Me.columnTableName = New Global.System.Data.DataColumn("TableName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTableName)
            Me.columnParameterName = New Global.System.Data.DataColumn("ParameterName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParameterName)
            Me.columnParameterValue = New Global.System.Data.DataColumn("ParameterValue", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnParameterValue)
        End Sub

    End Class

End Class
